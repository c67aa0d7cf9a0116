' Draws a titled, scaled frame diagram onto a supplied Graphics for the form. The title is placed
' first in plain page units. The routine then sizes the frame from the extents in ma.mh, stores
' the results in PlanScale, PlanFrameHalfWidth, PlanFrameHalfHeight and PlanExtentOverflow, and
' sets a world transform centred on the printable width with Y pointing up. Frame, centre lines
' and dotted reference lines are drawn in those drawing units, and Y is flipped back around text
' so captions and grid labels read upright. Because each ScaleTransform multiplies onto the
' previous one, the flips must stay paired in order.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form


    Private Sub 軸組図斜め描画(ByVal grp As System.Drawing.Graphics)

        Dim pos() As Single
        Dim fnt As Font
        Dim fntSize As Single

        ' Both are disposed and replaced before any drawing uses them.
        Dim pn As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim brs As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))


        fntSize = 9
        fnt = New Font(ma.mh.InsatuFont, fntSize, FontStyle.Regular)

        Dim arrowPts As Point() = {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)}
        Dim tx As Single, ty As Single
        Dim sf As New StringFormat
        Dim sz As SizeF, pt As Point


        ReDim pos(4)

        ' With a printable offset of 3 the left margin is 17, so margin plus offset is 20. Offsets
        ' above 5 get a fixed 15.
        If PrintableOffsetX <= 5 Then
            ma.mh.PLeft = 20 - PrintableOffsetX
        Else
            ma.mh.PLeft = 15
        End If

        If PrintableOffsetY <= 5 Then
            ma.mh.PTop = 16 - PrintableOffsetY
        Else
            ma.mh.PTop = 11
        End If
        btv = ma.ml.sqh & ma.mh.NTori & ma.ml.sqi
        fntSize = 12
        fnt.Dispose()
        fnt = New Font(ma.mh.InsatuFont, fntSize, FontStyle.Regular)
        sz = grp.MeasureString(btv, fnt, 4000, sf)
        ' Centres the title in a band 170 wide: a measured width of 50 gives tx = PLeft + 60.
        tx = ma.mh.PLeft + Math.Round(((170 - sz.Width) / 2), 0)
        ' Moves the title down by 135, the same distance between the two origin positions used
        ' when 縮小印刷Flg = 1.
        If 縮小印刷Flg = 1 And brj = 2 Then
            ty = ma.mh.PTop + 135
        Else
            ty = ma.mh.PTop
        End If
        grp.DrawString(btv, fnt, Brushes.Black, tx, ty)


        PlanScale = 1  '倍率

        ' When every extent stays within ±9000, the half-width is 10000 at scale 1. Otherwise the
        ' largest overflow past 9000 is rounded down to whole thousands and 1000 is added. For
        ' example, an extent of 11500 gives PlanExtentOverflow 2500, PlanFrameHalfWidth 13000 and PlanScale 10000/13000, about 0.77.
        If ma.mh.MaxWidthX1(1) > -9000 And ma.mh.MaxWidthX2(1) < 9000 And ma.mh.MaxWidthY1(1) > -9000 And ma.mh.MaxWidthY2(1) < 9000 Then     '3:1 / 2 ################ 対応 (2)

            PlanFrameHalfWidth = 10000 : PlanFrameHalfHeight = 10000

        Else    '3:1 / 2 ################ 対応 (2)

            ' Abs folds negative minimums and positive maximums into one comparison, so whichever
            ' of the four extents reaches furthest from zero sets the overflow. An extent of
            ' exactly 9000 still enters this branch with overflow 0, giving a half-width of 11000
            ' and PlanScale of about 0.91.
            PlanExtentOverflow = Math.Abs(ma.mh.MaxWidthX1(1)) - 9000
            If PlanExtentOverflow < Math.Abs(ma.mh.MaxWidthX2(1)) - 9000 Then PlanExtentOverflow = Math.Abs(ma.mh.MaxWidthX2(1)) - 9000
            If PlanExtentOverflow < Math.Abs(ma.mh.MaxWidthY1(1)) - 9000 Then PlanExtentOverflow = Math.Abs(ma.mh.MaxWidthY1(1)) - 9000
            If PlanExtentOverflow < Math.Abs(ma.mh.MaxWidthY2(1)) - 9000 Then PlanExtentOverflow = Math.Abs(ma.mh.MaxWidthY2(1)) - 9000

            PlanFrameHalfWidth = (1000 * 10) + (Fix(PlanExtentOverflow / 1000) * 1000) + 1000
            PlanFrameHalfHeight = (1000 * 10) + (Fix(PlanExtentOverflow / 1000) * 1000) + 1000
            PlanScale = 10 * 1000 / PlanFrameHalfWidth

        End If

        ' With 縮小印刷Flg = 1 the drawing is half size; the origin is then placed at 50 or 185 depending
        ' on brj.
        If 縮小印刷Flg = 1 Then PlanScale = PlanScale / 2
        ' This converts drawing units to page units, so a half-width of 10000 at PlanScale 1 spans 85.
        PlanScale = PlanScale * 0.0085

        ' These smaller margins overwrite the title margins stored in ma.mh. Only PTop is used
        ' below, in the origin translation.
        If PrintableOffsetX <= 5 Then
            ma.mh.PLeft = 5 - PrintableOffsetX
        Else
            ma.mh.PLeft = 0
        End If

        If PrintableOffsetY <= 5 Then
            ma.mh.PTop = 5 - PrintableOffsetY
        Else
            ma.mh.PTop = 0
        End If

        ' In full size the frame top sits 7500 × 0.0085 = 63.75 above the origin at 85 + PTop, so
        ' at PlanScale 1 it is about 21 + PTop from the page top, below the title.
        If 縮小印刷Flg = 1 Then
            If brj = 1 Then
                grp.TranslateTransform(PrintableWidth / 2, 50 + ma.mh.PTop)         '原点の位置転換
            Else
                grp.TranslateTransform(PrintableWidth / 2, 185 + ma.mh.PTop)         '原点の位置転換
            End If

        Else
            grp.TranslateTransform(PrintableWidth / 2, 85 + ma.mh.PTop)         '原点の位置転換
        End If

        ' The negative Y scale makes drawing Y point upward. Transforms accumulate on grp, so each
        ' later ScaleTransform(1, -1) toggles this direction.
        grp.ScaleTransform(PlanScale, -PlanScale)  '倍率設定  

        ' Blocks the calling thread for 100 ms, then lets pending window messages run before
        ' drawing continues.
        System.Threading.Thread.Sleep(100)
        Application.DoEvents()

        '外枠
        pos(1) = PlanFrameHalfWidth : pos(2) = 2000 : pos(3) = 7500

        ' The frame spans x = ±PlanFrameHalfWidth and y from -2000 up to 7500. Its pen is orange
        ' only when colour printing is checked.
        pn.Dispose()
        If Checkカラー印刷.Checked Then
            pn = New Pen(Brushes.Orange)
        Else
            pn = New Pen(Brushes.Black)
        End If

        pn.Width = 20
        pn.DashStyle = Drawing2D.DashStyle.Solid

        grp.DrawLine(pn, -pos(1), -pos(2), -pos(1), pos(3))
        grp.DrawLine(pn, pos(1), -pos(2), pos(1), pos(3))
        grp.DrawLine(pn, -pos(1), -pos(2), pos(1), -pos(2))
        grp.DrawLine(pn, -pos(1), pos(3), pos(1), pos(3))

        '中心線
        pn.Width = 10
        pn.DashStyle = Drawing2D.DashStyle.DashDot
        grp.DrawLine(pn, 0, -pos(2), 0, pos(3))
        grp.DrawLine(pn, -pos(1), 0, pos(1), 0)
        pn.Dispose()
        pn = New Pen(Brushes.Black)
        pn.Width = 5
        pn.DashStyle = Drawing2D.DashStyle.Dot

        'コンパネライン
        grp.DrawLine(pn, -pos(1), 500, pos(1), 500)
        ' Dotted lines mark heights 500 and 3300, and 6300 only when Kaidate is 1. The right-hand
        ' labels below are centred on these same heights.
        grp.DrawLine(pn, -pos(1), 3300, pos(1), 3300)
        If ma.mh.Kaidate = 1 Then Call grp.DrawLine(pn, -pos(1), 6300, pos(1), 6300)

        ' Flips Y back to downward so text is not mirrored. From here a frame height h is written
        ' as -h, so the bottom edge at -2000 becomes 2000.
        grp.ScaleTransform(1, -1)  '倍率設定  

        ' Font size is given in drawing units, because the world transform shrinks text along with
        ' the lines.
        fntSize = 1000
        fnt.Dispose()
        If ma.mh.InsatuFont = ma.ml.Ό Then
            fnt = New Font(ma.ml.kty, fntSize, FontStyle.Regular)
        Else
            fnt = New Font(ma.ml.nri, fntSize, FontStyle.Regular)
        End If

        brs.Dispose()
        If Checkカラー印刷.Checked Then
            brs = New SolidBrush(Color.Red)
        Else
            brs = New SolidBrush(Color.Black)
        End If

        ' Values 3 and 4 pick the caption. For any other value, btv still holds the title text and
        ' that text is drawn. ty = 2000 plus half the height places the caption just below the
        ' frame's bottom edge, centred on x = 0.
        If ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 Then
            btv = ma.ml.nrk
        ElseIf ma.mh.NanameSinData(ma.mh.NTori, 0) = 4 Then
            btv = ma.ml.nrl
        End If
        sz = grp.MeasureString(btv, fnt, 2000, sf)
        tx = -sz.Width / 2
        ty = 2000 + sz.Height / 2
        grp.DrawString(btv, fnt, brs, tx, ty)

        btv = ma.ml.ouh   '"止　　裏"
        sz = grp.MeasureString(btv, fnt, 2000, sf)
        ' Side labels start 100 units right of the frame and are centred on their line by
        ' subtracting half the text height. This one sits on the horizontal centre line.
        tx = PlanFrameHalfWidth + 100
        ty = -sz.Height / 2
        grp.DrawString(btv, fnt, brs, tx, ty)

        brs.Dispose()
        brs = New SolidBrush(Color.Black)

        btv = ma.ml.oui   '"表　　面"
        sz = grp.MeasureString(btv, fnt, 2000, sf)
        tx = PlanFrameHalfWidth + 100
        ty = -500 - sz.Height / 2
        grp.DrawString(btv, fnt, brs, tx, ty)

        ' Kaidate 0 labels only the 3300 line, and 1 labels both 3300 and 6300, matching the extra
        ' dotted line. Other values draw no labels here.
        If ma.mh.Kaidate = 0 Then
            btv = ma.ml.sqj   '"コンパネ" '"下棚"
            sz = grp.MeasureString(btv, fnt, 2000, sf)
            tx = PlanFrameHalfWidth + 100
            ty = -3300 - sz.Height / 2
            grp.DrawString(btv, fnt, brs, tx, ty)
        ElseIf ma.mh.Kaidate = 1 Then
            btv = ma.ml.ouk   '"中棚"
            sz = grp.MeasureString(btv, fnt, 2000, sf)
            tx = PlanFrameHalfWidth + 100
            ty = -3300 - sz.Height / 2
            grp.DrawString(btv, fnt, brs, tx, ty)
            btv = ma.ml.sqj   '"コンパネ" '"下棚"
            sz = grp.MeasureString(btv, fnt, 2000, sf)
            tx = PlanFrameHalfWidth + 100
            ty = -6300 - sz.Height / 2
            grp.DrawString(btv, fnt, brs, tx, ty)
        End If


#Region "寸法"
        ' Restores Y-up coordinates for the grid lines. Inside the loop each label is drawn
        ' between a pair of flips, so each pass leaves the direction unchanged.
        grp.ScaleTransform(1, -1)  '倍率設定  

        brs.Dispose()
        brs = New SolidBrush(Color.Black)
        fntSize = 800
        fnt.Dispose()
        If ma.mh.InsatuFont = ma.ml.Ό Then
            fnt = New Font(ma.ml.kty, fntSize, FontStyle.Regular)
        Else
            fnt = New Font(ma.ml.nri, fntSize, FontStyle.Regular)
        End If

        ' A pass with tsuusi 1 only clears it, and a pass with 0 draws and sets it again.
        Dim tsuusi As Integer = 1
        Dim za1 As Integer
        Dim sa1 As Single

        ' Only every second grid step is labelled, starting with the second step. With a GRID of
        ' 910, labels appear at 1820, 3640 and so on until PlanFrameHalfWidth is passed. If GRID is 0 or not
        ' numeric, Val returns 0, so the loop runs all 100 steps at position 0.
        For za1 = 1 To 100
            sa1 = Int(za1 * Val(ma.mh.GRID))
            If sa1 > PlanFrameHalfWidth Then Exit For

            If tsuusi = 0 Then
                tsuusi = 1

                grp.ScaleTransform(1, -1)  '倍率設定  

                ' The Single is converted to text implicitly. The mirrored label on the left shows
                ' the negative value, such as -1820.
                btv = sa1
                sz = grp.MeasureString(btv, fnt, 2000, sf)
                tx = sa1 - sz.Width / 2
                ty = 2000 + sz.Height / 2
                grp.DrawString(btv, fnt, brs, tx, ty)

                btv = -sa1
                sz = grp.MeasureString(btv, fnt, 2000, sf)
                tx = -sa1 - sz.Width / 2
                ty = 2000 + sz.Height / 2
                grp.DrawString(btv, fnt, brs, tx, ty)

                grp.ScaleTransform(1, -1)  '倍率設定  

                If Checkグリッド印刷.Checked Then
                    '縦寸法 水平線
                    pn.Dispose()
                    pn = New Pen(Brushes.Black)
                    pn.DashStyle = Drawing2D.DashStyle.Dot
                    pn.Width = 5
                    pos(1) = 2000 : pos(2) = 7500 : pos(3) = sa1
                    ' Vertical dotted grid lines at ±sa1 span the frame's full height, from -2000
                    ' to 7500.
                    grp.DrawLine(pn, pos(3), -pos(1), pos(3), pos(2))
                    grp.DrawLine(pn, -pos(3), -pos(1), -pos(3), pos(2))
                End If
            Else
                tsuusi = 0
            End If
        Next
#End Region

        ' Releases the last pen, brush and font created above.
        pn.Dispose()
        brs.Dispose()
        fnt.Dispose()

    End Sub

End Class
