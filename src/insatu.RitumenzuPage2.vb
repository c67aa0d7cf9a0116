' Renders one print page onto a Graphics surface: centred header text, a small grid of X and Y
' values, then two scaled drawings of the line, circle and text rows held in mh.DxfDataX and
' mh.DxfDataY, one placed above the other. The header and grid are laid out from mh.PLeft and
' mh.PTop before those two are recomputed from the printable offsets, so only the drawings use the
' new margins. One drawing scale is chosen from both the X and Y extents, so the two plots match.
' Each plot pass pushes a translation and a y-flipping scale onto g and pops them again, with the
' field brj telling the passes apart. When Radio精算面積 is checked and neither entity list has rows,
' only one header string is drawn and the method returns before any transform is applied.
Imports System.Drawing.Drawing2D
Imports System.Math

Partial Public Class insatu
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Layout numbers assume g's page units match a page about 180 units wide: the header is
    ''' centred in 180 and the grid spans PLeft+2 to PLeft+168. Besides drawing, it overwrites the
    ''' shared fields brj, bqx, bqy, btv, ColumnLineTopY, PlanScale, PlanFrameHalfWidth,
    ''' PlanFrameHalfHeight, PlanExtentOverflow, mh.PLeft and mh.PTop.
    ''' </summary>
    Private Sub 立面図描画2(ByVal g As Graphics)

        Dim p As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myBrush As New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim fontsz As Single = 9
        Dim f As New Font(mh.InsatuFont, fontsz, FontStyle.Regular)
        Dim sf As New StringFormat()
        Dim ii As Integer
        Dim jj As Integer
        Dim paraP(2) As Point
        Dim paraP0 As New Point(-3000, -3000)
        Dim paraP1 As New Point(-1000, -3000)
        Dim paraP2 As New Point(-2500, -500)
        paraP(0) = paraP0
        paraP(1) = paraP1
        paraP(2) = paraP2
        ' Only slots 1 to 4 are used, so the indices line up with entity columns 1 to 4.
        Dim dxfXY() As Single = New Single(4) {}
        Dim s As String = ""

        p.Width = 0.1
        p.DashStyle = DashStyle.Solid

        ' brj starts at 1 so the grid below is drawn and the first loop pass plots the X rows; the
        ' loop raises it to 2 for the Y rows.
        brj = 1
        fontsz = 12
        ' The face is ml.フリー枠明朝 when mh.InsatuFont equals ml.フリー枠全般, otherwise ml.フリーポラリス; the
        ' plot label and entity text repeat this choice.
        If (mh.InsatuFont = ml.フリー枠全般) Then
            f = New Font(ml.フリー枠明朝, fontsz, FontStyle.Regular)
        Else
            f = New Font(ml.フリーポラリス, fontsz, FontStyle.Regular)
        End If
        Dim msz As SizeF
        Dim pleft As Single
        Dim ptop As Single
        ' The early exit leaves g's transform and brj as they were.
        If (maincad.Radio精算面積.Checked = True) And (mh.DxfDataXcount = 0) And (mh.DxfDataYcount = 0) Then
            btv = ml.求積寸法印刷()
            msz = g.MeasureString(btv, f, 3000, sf)
            ' Centres the text in a 180-unit band: a string 100 units wide gets pleft = PLeft +
            ' 40.
            pleft = mh.PLeft + (180 - msz.Width) / 2
            ptop = mh.PTop + 2
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)
            Exit Sub
        Else
            btv = ml.総壁開口面積印刷()
            msz = g.MeasureString(btv, f, 3000, sf)
            pleft = mh.PLeft + (180 - msz.Width) / 2
            ptop = mh.PTop + 2
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)

            btv = ml.開口寸法印刷()
            msz = g.MeasureString(btv, f, 3000, sf)
            pleft = mh.PLeft + (180 - msz.Width) / 2
            ptop = mh.PTop + 111
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)
        End If

        fontsz = 9
        f = New Font(mh.InsatuFont, fontsz, FontStyle.Regular)
        ' Always true here, since brj was set to 1 above and nothing changes it before this point.
        If (brj = 1) Then
            ' bqy keeps the grid's top edge for the vertical rules drawn last. Rows are 6 units
            ' tall, 3 each side of the text centre: with PTop 0 the rules fall at 220, 226, 232
            ' and 238 and the text centres at 223, 229 and 235.
            bqx = mh.PTop + 220
            bqy = bqx
            g.DrawLine(p, mh.PLeft + 2, bqx, mh.PLeft + 168, bqx)

            bqx = bqx + 3
            ' Headings are centred on 65, 106 and 147, the midpoints of the cells between the
            ' rules at 45, 86, 127 and 168.
            btv = ml.開口名称一覧() : msz = g.MeasureString(btv, f, 2000, sf) : pleft = mh.PLeft + 65 - msz.Width / 2 : ptop = bqx - msz.Height / 2
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)
            ' mh.Kaidate limits how many columns receive text: 0 fills only the first, 1 the first
            ' two, any other value all three; the grid lines are drawn for all three regardless.
            If (mh.Kaidate = 0) Then GoTo 寸法印刷20

            btv = ml.開口位置寸法一覧() : msz = g.MeasureString(btv, f, 2000, sf) : pleft = mh.PLeft + 106 - msz.Width / 2 : ptop = bqx - msz.Height / 2
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)
            If (mh.Kaidate = 1) Then GoTo 寸法印刷20

            btv = ml.開口面積一覧() : msz = g.MeasureString(btv, f, 2000, sf) : pleft = mh.PLeft + 147 - msz.Width / 2 : ptop = bqx - msz.Height / 2
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)


寸法印刷20:
            bqx = bqx + 3
            ' Kept so the short rule at PLeft+35 starts under the heading row rather than at the
            ' grid top.
            ColumnLineTopY = bqx
            g.DrawLine(p, mh.PLeft + 2, bqx, mh.PLeft + 168, bqx)
            ' Diagonal through the top-left heading cell, from its top-left corner to the foot of
            ' the rule at 45.
            g.DrawLine(p, mh.PLeft + 2, bqy, mh.PLeft + 45, bqx)

            bqx = bqx + 3

            btv = ml.座標 : msz = g.MeasureString(btv, f, 2000, sf) : pleft = mh.PLeft + 10 : ptop = bqx - msz.Height / 2
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)

            btv = ml.Ｘ() : msz = g.MeasureString(btv, f, 2000, sf) : pleft = mh.PLeft + 40 - msz.Width / 2 : ptop = bqx - msz.Height / 2
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)

            ' Values are right-aligned at 70, 111 and 152, each 16 units left of its column's
            ' right rule.
            btv = Format(mh.MitukeMensekiX(1), ml.行幅付寸と誤差の数値形式())
            ' Left-pads to 10 characters so figures of equal format line up in the column.
            btv = Space(10 - Len(btv)) + btv
            msz = g.MeasureString(btv, f, 2000, sf) : pleft = mh.PLeft + 70 - msz.Width : ptop = bqx - msz.Height / 2
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)
            If (mh.Kaidate = 0) Then GoTo 寸法印刷21

            btv = Format(mh.MitukeMensekiX(2), ml.行幅付寸と誤差の数値形式())
            btv = Space(10 - Len(btv)) + btv
            msz = g.MeasureString(btv, f, 2000, sf) : pleft = mh.PLeft + 111 - msz.Width : ptop = bqx - msz.Height / 2
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)
            If (mh.Kaidate = 1) Then GoTo 寸法印刷21

            btv = Format(mh.MitukeMensekiX(3), ml.行幅付寸と誤差の数値形式())
            btv = Space(10 - Len(btv)) + btv
            msz = g.MeasureString(btv, f, 2000, sf) : pleft = mh.PLeft + 152 - msz.Width : ptop = bqx - msz.Height / 2
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)
寸法印刷21:
            bqx = bqx + 3
            ' Starts at 35 rather than 2 so the leftmost cell stays merged across the X and Y
            ' rows.
            g.DrawLine(p, mh.PLeft + 35, bqx, mh.PLeft + 168, bqx)

            bqx = bqx + 3

            btv = ml.Ｙ() : msz = g.MeasureString(btv, f, 2000, sf) : pleft = mh.PLeft + 40 - msz.Width / 2 : ptop = bqx - msz.Height / 2
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)

            btv = Format(mh.MitukeMensekiY(1), ml.行幅付寸と誤差の数値形式())
            btv = Space(10 - Len(btv)) + btv
            msz = g.MeasureString(btv, f, 2000, sf) : pleft = mh.PLeft + 70 - msz.Width : ptop = bqx - msz.Height / 2
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)
            If (mh.Kaidate = 0) Then GoTo 寸法印刷22

            btv = Format(mh.MitukeMensekiY(2), ml.行幅付寸と誤差の数値形式())
            btv = Space(10 - Len(btv)) + btv
            msz = g.MeasureString(btv, f, 2000, sf) : pleft = mh.PLeft + 111 - msz.Width : ptop = bqx - msz.Height / 2
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)
            If (mh.Kaidate = 1) Then GoTo 寸法印刷22

            btv = Format(mh.MitukeMensekiY(3), ml.行幅付寸と誤差の数値形式())
            btv = Space(10 - Len(btv)) + btv
            msz = g.MeasureString(btv, f, 2000, sf) : pleft = mh.PLeft + 152 - msz.Width : ptop = bqx - msz.Height / 2
            g.DrawString(btv, f, Brushes.Black, pleft, ptop)
寸法印刷22:

            bqx = bqx + 3
            g.DrawLine(p, mh.PLeft + 2, bqx, mh.PLeft + 168, bqx)
            ' Vertical rules run from bqy, the grid top, to the bottom rule; the one at 35 starts
            ' from ColumnLineTopY instead.
            g.DrawLine(p, mh.PLeft + 2, bqy, mh.PLeft + 2, bqx)
            g.DrawLine(p, mh.PLeft + 45, bqy, mh.PLeft + 45, bqx)
            g.DrawLine(p, mh.PLeft + 86, bqy, mh.PLeft + 86, bqx)
            g.DrawLine(p, mh.PLeft + 127, bqy, mh.PLeft + 127, bqx)
            g.DrawLine(p, mh.PLeft + 168, bqy, mh.PLeft + 168, bqx)
            g.DrawLine(p, mh.PLeft + 35, ColumnLineTopY, mh.PLeft + 35, bqx)

        End If

        PlanScale = 1
        ' Drawings within ±9000 use a frame half-width of 10000. Otherwise the overflow rounds
        ' down to thousands and adds 1000: a largest extent of 12500 gives 3500, then 14000, and
        ' PlanScale = 10000 / 14000.
        If (mh.DxfWidthX(0) > -9000) And (mh.DxfWidthX(1) < 9000) And (mh.DxfHeightX(1) < 9000) Then
            PlanFrameHalfWidth = 10000
            PlanFrameHalfHeight = 10000
        Else
            PlanExtentOverflow = Math.Abs(mh.DxfWidthX(0)) - 9000
            If (PlanExtentOverflow < Math.Abs(mh.DxfWidthX(1)) - 9000) Then PlanExtentOverflow = Math.Abs(mh.DxfWidthX(1)) - 9000
            If (PlanExtentOverflow < Math.Abs(mh.DxfHeightX(1)) - 9000) Then PlanExtentOverflow = Math.Abs(mh.DxfHeightX(1)) - 9000
            ' Fix truncates toward zero, so an overflow of 3999 still gives 3000 and a frame of
            ' 14000.
            PlanFrameHalfWidth = 10000 + Fix(PlanExtentOverflow / 1000) * 1000 + 1000
            PlanFrameHalfHeight = 10000 + Fix(PlanExtentOverflow / 1000) * 1000 + 1000
            ' A frame of 14000 gives 0.714..., which the 0.0085 factor below turns into about
            ' 0.00607.
            PlanScale = 10000 / PlanFrameHalfWidth
        End If
        ' The Y extents widen the frame only when they need more than the X extents did, so both
        ' plots share one frame size and one scale.
        If (mh.DxfWidthY(0) > -9000) And (mh.DxfWidthY(1) < 9000) And (mh.DxfHeightY(1) < 9000) Then
        Else
            PlanExtentOverflow = Math.Abs(mh.DxfWidthY(0)) - 9000
            If (PlanExtentOverflow < Math.Abs(mh.DxfWidthY(1)) - 9000) Then PlanExtentOverflow = Math.Abs(mh.DxfWidthY(1)) - 9000
            If (PlanExtentOverflow < Math.Abs(mh.DxfHeightY(1)) - 9000) Then PlanExtentOverflow = Math.Abs(mh.DxfHeightY(1)) - 9000
            If (PlanFrameHalfWidth < 10000 + Fix(PlanExtentOverflow / 1000) * 1000 + 1000) Then
                PlanFrameHalfWidth = 10000 + Fix(PlanExtentOverflow / 1000) * 1000 + 1000
                PlanFrameHalfHeight = 10000 + Fix(PlanExtentOverflow / 1000) * 1000 + 1000
                PlanScale = 10000 / PlanFrameHalfWidth
            End If
        End If

        ' At PlanScale 1, the 20000-unit frame spans 170 page units.
        PlanScale = PlanScale * 0.0085
        ' PLeft and PTop are reset only after the tables, so they move the elevations alone; a PrintableOffsetX
        ' of 3 gives PLeft 2.
        If (PrintableOffsetX <= 5) Then
            ' Offsets above 5 clamp the margin to 0.
            mh.PLeft = 5 - PrintableOffsetX
        Else
            mh.PLeft = 0
        End If
        If (PrintableOffsetY <= 5) Then
            mh.PTop = 5 - PrintableOffsetY
        Else
            mh.PTop = 0
        End If

        ' The body runs twice: the pass with brj 1 plots the X rows, the pass with brj 2 the Y
        ' rows below it.
        Do
            '印刷原点を画用紙の中央(横)上部(縦)にシフトする
            If (brj = 1) Then
                ' The first plot's baseline sits 100 units down and the second's 209, both from
                ' the recomputed mh.PTop.
                g.TranslateTransform(PrintableWidth / 2, 100 + mh.PTop)
            Else
                g.TranslateTransform(PrintableWidth / 2, 209 + mh.PTop)
            End If

            ' GDI+ prepends this to the translation, so drawing coordinates are scaled by
            ' PlanScale, y is flipped upward, then moved to the baseline origin; positive entity y
            ' prints above the baseline.
            g.ScaleTransform(PlanScale, -PlanScale)
            ' Blocks the calling thread 100 ms and pumps pending window messages before plotting.
            System.Threading.Thread.Sleep(100)
            Application.DoEvents()
            dxfXY(1) = Int(PlanFrameHalfWidth)
            ' Dividing by PlanScale keeps the frame 10 page units below and 80 above the baseline at any
            ' scale.
            dxfXY(2) = Int(10 / PlanScale)
            ' At PlanScale 0.0085, Int gives 1176 below the baseline and 9411 above.
            dxfXY(3) = Int(80 / PlanScale)

            ' Replaces the pen made at the top; in colour mode orange carries on to entity rows
            ' until a colour index from 1 to 6 swaps it.
            If (Checkカラー印刷.Checked = True) Then p = New Pen(Brushes.Orange) Else p = New Pen(Brushes.Black)

            ' Widths are in drawing units and shrink with PlanScale: 30 prints 0.255 wide at
            ' PlanScale 0.0085.
            p.Width = 30
            p.DashStyle = DashStyle.Solid
            g.DrawLine(p, -dxfXY(1), -dxfXY(2), -dxfXY(1), dxfXY(3))
            g.DrawLine(p, dxfXY(1), -dxfXY(2), dxfXY(1), dxfXY(3))
            g.DrawLine(p, -dxfXY(1), -dxfXY(2), dxfXY(1), -dxfXY(2))
            g.DrawLine(p, -dxfXY(1), dxfXY(3), dxfXY(1), dxfXY(3))

            p.Width = 20
            p.DashStyle = DashStyle.DashDot
            ' Dash-dot baseline at drawing y 0 across the whole frame width.
            g.DrawLine(p, -dxfXY(1), 0, dxfXY(1), 0)

            ' Flips y back so the label glyphs are upright; the matching flip follows the label.
            g.ScaleTransform(1, -1)

            ' The size is in the scaled drawing space, so its printed size shrinks with PlanScale
            ' like the geometry.
            fontsz = 1000
            If (mh.InsatuFont = ml.フリー枠全般) Then
                f = New Font(ml.フリー枠明朝, fontsz, FontStyle.Regular)
            Else
                f = New Font(ml.フリーポラリス, fontsz, FontStyle.Regular)
            End If

            If (Checkカラー印刷.Checked = True) Then myBrush = New SolidBrush(Color.Red) Else myBrush = New SolidBrush(Color.Black)

            ' Placed 100 drawing units right of the frame's right edge and centred vertically on
            ' the baseline.
            btv = ml.倍率50000下余白() : msz = g.MeasureString(btv, f, 2000, sf) : pleft = Int(PlanFrameHalfWidth) + 100 : ptop = -msz.Height / 2
            g.DrawString(btv, f, myBrush, pleft, ptop)

            g.ScaleTransform(1, -1)
            ' Rows are 1-based; column 0 picks the kind, columns 1 to 4 hold coordinates, column 5
            ' the colour index, and column 6 the line style name or, for text rows, the string
            ' itself.
            If (brj = 1) And (mh.DxfDataXcount > 0) Then
                For ii = 1 To mh.DxfDataXcount
                    If (Checkカラー印刷.Checked = True) Then
                        ' Only indices 1 to 6 swap in a fresh pen and brush; other indices keep
                        ' the pen in use, including a dash style left by an earlier row.
                        If (mh.DxfDataX(ii, 5) = 1) Then p.Dispose() : myBrush.Dispose() : p = New Pen(Brushes.Blue) : myBrush = New SolidBrush(Color.Blue)
                        If (mh.DxfDataX(ii, 5) = 2) Then p.Dispose() : myBrush.Dispose() : p = New Pen(Brushes.Green) : myBrush = New SolidBrush(Color.Green)
                        If (mh.DxfDataX(ii, 5) = 3) Then p.Dispose() : myBrush.Dispose() : p = New Pen(Brushes.Cyan) : myBrush = New SolidBrush(Color.Cyan)
                        If (mh.DxfDataX(ii, 5) = 4) Then p.Dispose() : myBrush.Dispose() : p = New Pen(Brushes.Red) : myBrush = New SolidBrush(Color.Red)
                        If (mh.DxfDataX(ii, 5) = 5) Then p.Dispose() : myBrush.Dispose() : p = New Pen(Brushes.Magenta) : myBrush = New SolidBrush(Color.Magenta)
                        If (mh.DxfDataX(ii, 5) = 6) Then p.Dispose() : myBrush.Dispose() : p = New Pen(Brushes.Yellow) : myBrush = New SolidBrush(Color.Yellow)
                    Else
                        ' In monochrome each row gets a new pen, so its dash style starts as
                        ' Solid.
                        p.Dispose() : myBrush.Dispose()
                        p = New Pen(Brushes.Black) : myBrush = New SolidBrush(Color.Black)
                    End If
                    s = ""
                    s = mh.DxfDataX(ii, 6)
                    ' A column 6 value matching none of these names leaves the dash style
                    ' unchanged.
                    If (s = ml.実線) Then p.DashStyle = DashStyle.Solid
                    If (s = ml.破線) Then p.DashStyle = DashStyle.Dash
                    If (s = ml.点線) Then p.DashStyle = DashStyle.Dot
                    If (s = ml.一点鎖線) Then p.DashStyle = DashStyle.DashDot
                    If (s = ml.二点鎖線) Then p.DashStyle = DashStyle.DashDotDot
                    ' The colour index selects the DxfLineHaba entry one below it; an index below 1
                    ' gives the thin pen.
                    If (mh.DxfDataX(ii, 5) >= 1 AndAlso mh.DxfLineHaba(CInt(mh.DxfDataX(ii, 5) - 1)) = 1) Then p.Width = 40 Else p.Width = 10
                    ' Int(Val(...)) reads the leading number and rounds down, so "12.7" gives 12,
                    ' "-2.5" gives -3, and non-numeric text gives 0.
                    If (mh.DxfDataX(ii, 0) = 1) Then
                        For jj = 1 To 4
                            dxfXY(jj) = Int(Val(mh.DxfDataX(ii, jj)))
                        Next
                        g.DrawLine(p, dxfXY(1), dxfXY(2), dxfXY(3), dxfXY(4))
                    ElseIf (mh.DxfDataX(ii, 0) = 2) Then
                        For jj = 1 To 3
                            dxfXY(jj) = Int(Val(mh.DxfDataX(ii, jj)))
                        Next
                        ' Column 3 is the radius, turned into a bounding square: centre (500, 200)
                        ' and radius 50 give a 100 by 100 box from (450, 150).
                        g.DrawEllipse(p, dxfXY(1) - dxfXY(3), dxfXY(2) - dxfXY(3), dxfXY(3) * 2.0!, dxfXY(3) * 2.0!)
                    ElseIf (mh.DxfDataX(ii, 0) = 3) Then
                        ' Text gets its own flip so glyphs read upright; the closing flip restores
                        ' the y-up space for the next row.
                        g.ScaleTransform(1, -1)
                        ' Column 3 times 3, at least 1, gives the size in the same scaled space as
                        ' the geometry.
                        fontsz = Max(CSng(mh.DxfDataX(ii, 3) * 3), 1)
                        ' The outgoing font is disposed before the next one is built.
                        f.Dispose()
                        If (mh.InsatuFont = ml.フリー枠全般) Then
                            f = New Font(ml.フリー枠明朝, fontsz, FontStyle.Regular)
                        Else
                            f = New Font(ml.フリーポラリス, fontsz, FontStyle.Regular)
                        End If
                        s = mh.DxfDataX(ii, 6)
                        msz = g.MeasureString(s, f, 10000, sf)
                        pleft = Int(Val(mh.DxfDataX(ii, 1)))
                        ' In the flipped space up is negative y, so subtracting the measured
                        ' height puts the bottom of the text box at drawing height column 2, with
                        ' column 1 as its left edge.
                        ptop = -msz.Height - Int(Val(mh.DxfDataX(ii, 2)))
                        ' Strings of mh.DxfMojiSu characters or more are measured but not drawn.
                        If (Len(s) < mh.DxfMojiSu) Then g.DrawString(s, f, myBrush, pleft, ptop)
                        g.ScaleTransform(1, -1)
                    End If
                Next
            ElseIf (brj = 2) And (mh.DxfDataYcount > 0) Then
                ' Same handling as the X rows, for the second plot.
                For ii = 1 To mh.DxfDataYcount
                    If (Checkカラー印刷.Checked = True) Then
                        If (mh.DxfDataY(ii, 5) = 1) Then p.Dispose() : myBrush.Dispose() : p = New Pen(Brushes.Blue) : myBrush = New SolidBrush(Color.Blue)
                        If (mh.DxfDataY(ii, 5) = 2) Then p.Dispose() : myBrush.Dispose() : p = New Pen(Brushes.Green) : myBrush = New SolidBrush(Color.Green)
                        If (mh.DxfDataY(ii, 5) = 3) Then p.Dispose() : myBrush.Dispose() : p = New Pen(Brushes.Cyan) : myBrush = New SolidBrush(Color.Cyan)
                        If (mh.DxfDataY(ii, 5) = 4) Then p.Dispose() : myBrush.Dispose() : p = New Pen(Brushes.Red) : myBrush = New SolidBrush(Color.Red)
                        If (mh.DxfDataY(ii, 5) = 5) Then p.Dispose() : myBrush.Dispose() : p = New Pen(Brushes.Magenta) : myBrush = New SolidBrush(Color.Magenta)
                        If (mh.DxfDataY(ii, 5) = 6) Then p.Dispose() : myBrush.Dispose() : p = New Pen(Brushes.Yellow) : myBrush = New SolidBrush(Color.Yellow)
                    Else
                        p.Dispose() : myBrush.Dispose()
                        p = New Pen(Brushes.Black) : myBrush = New SolidBrush(Color.Black)
                    End If
                    s = ""
                    s = mh.DxfDataY(ii, 6)
                    If (s = ml.実線) Then p.DashStyle = DashStyle.Solid
                    If (s = ml.破線) Then p.DashStyle = DashStyle.Dash
                    If (s = ml.点線) Then p.DashStyle = DashStyle.Dot
                    If (s = ml.一点鎖線) Then p.DashStyle = DashStyle.DashDot
                    If (s = ml.二点鎖線) Then p.DashStyle = DashStyle.DashDotDot
                    If (mh.DxfDataY(ii, 5) >= 1 AndAlso mh.DxfLineHaba(CInt(mh.DxfDataY(ii, 5) - 1)) = 1) Then p.Width = 40 Else p.Width = 10
                    If (mh.DxfDataY(ii, 0) = 1) Then
                        For jj = 1 To 4
                            dxfXY(jj) = Int(Val(mh.DxfDataY(ii, jj)))
                        Next
                        g.DrawLine(p, dxfXY(1), dxfXY(2), dxfXY(3), dxfXY(4))
                    ElseIf (mh.DxfDataY(ii, 0) = 2) Then
                        For jj = 1 To 3
                            dxfXY(jj) = Int(Val(mh.DxfDataY(ii, jj)))
                        Next
                        g.DrawEllipse(p, dxfXY(1) - dxfXY(3), dxfXY(2) - dxfXY(3), dxfXY(3) * 2.0!, dxfXY(3) * 2.0!)
                    ElseIf (mh.DxfDataY(ii, 0) = 3) Then
                        g.ScaleTransform(1, -1)
                        fontsz = Max(CSng(mh.DxfDataY(ii, 3) * 3), 1)
                        f.Dispose()
                        If (mh.InsatuFont = ml.フリー枠全般) Then
                            f = New Font(ml.フリー枠明朝, fontsz, FontStyle.Regular)
                        Else
                            f = New Font(ml.フリーポラリス, fontsz, FontStyle.Regular)
                        End If
                        s = mh.DxfDataY(ii, 6)
                        msz = g.MeasureString(s, f, 10000, sf)
                        pleft = Int(Val(mh.DxfDataY(ii, 1)))
                        ptop = -msz.Height - Int(Val(mh.DxfDataY(ii, 2)))
                        If (Len(s) < mh.DxfMojiSu) Then g.DrawString(s, f, myBrush, pleft, ptop)
                        g.ScaleTransform(1, -1)
                    End If
                Next
            End If
            ' Pops the first pass in reverse order, scale then translation, so the second pass
            ' starts from the caller's transform.
            If (brj = 1) Then
                g.ScaleTransform(1 / PlanScale, -1 / PlanScale)
                g.TranslateTransform(-PrintableWidth / 2, -100 - mh.PTop)
                brj = 2
                System.Threading.Thread.Sleep(100)
                Application.DoEvents()
            Else
                ' The second pass's transform is still on g here and is popped after the loop.
                Exit Do
            End If
        Loop

        ' Resets brj so the next call draws the grid and starts with the X rows again.
        brj = 1
        g.ScaleTransform(1 / PlanScale, -1 / PlanScale)
        ' The 209 must match the second pass's translation, or g stays shifted for whatever the
        ' caller draws next.
        g.TranslateTransform(-PrintableWidth / 2, -209 - mh.PTop)
        System.Threading.Thread.Sleep(100)
        Application.DoEvents()
    End Sub

End Class
