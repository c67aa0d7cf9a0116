' Draws one printed page of an axis-frame diagram onto the given Graphics. It starts with a title
' built from the current axis mode and menu choices, plus optional small captions. It then draws a
' scaled frame with centre lines, dotted level lines, side labels and numbered grid marks. The
' method reads settings from ma.mh, ma.ml and the form's check boxes, and leaves results in bon,
' the Plan* fields and ma.mh.PLeft/PTop, which it sets twice: first as title margins, then as the
' drawing origin. After Skip_Name, drawing depends on the transform order: translate, scale with a
' negated Y so plan Y grows upward, then flip Y around each block of text.
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, the caption from ma.ml.sql() is drawn beside the title, unless the 縮小印刷Flg = 1,
    ''' brj = 2 layout skips both captions.
    ''' </summary>
    Private bol As Boolean
    ''' <summary>
    ''' When True, the caption from ma.ml.sqm() is drawn two units below PTop, or at the title's
    ''' height in the 縮小印刷Flg = 1, brj = 2 layout.
    ''' </summary>
    Private bom As Boolean
    ''' <summary>
    ''' Receives the finished title text so it stays available after this method returns.
    ''' </summary>
    Private bon As String

    ''' <summary>
    ''' Half the frame size in plan units: 10000 while every extent stays inside ±9000, and larger
    ''' in steps of 1000 otherwise. These fields are Object, so arithmetic on them is late bound.
    ''' </summary>
    Private PlanFrameHalfWidth As Object
    Private PlanFrameHalfHeight As Object
    Private PlanExtentOverflow As Object
    Private PlanScale As Object
    Private brj As Object
    ''' <summary>
    ''' When 1, the plan is printed at half scale, and brj picks the upper (1) or lower (2)
    ''' placement on the page.
    ''' </summary>
    Private 縮小印刷Flg As Object

    '
    ' #################################################################################
    '   Grid
    ' #################################################################################
    Private Sub 軸組図描画(g As System.Drawing.Graphics)
        ' Index 0 is never used. Indexes 1 to 3 hold the frame bounds first and are later reused
        ' for the grid-line ends.
        Dim lineVal(4) As Single
        Dim p11 As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim mySolidBrush As SolidBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        '
        Dim myFont As System.Drawing.Font
        Dim my_point As Single = 9.0F
        myFont = New System.Drawing.Font(ma.mh.InsatuFont, my_point, FontStyle.Regular)
        Dim ef As Single
        Dim et As Single
        Dim strFormat As New StringFormat
        Dim textSize As SizeF
        Dim p(2) As Point
        '
        Dim i As Integer
        Dim gridPos As Single
        Dim gridNo As Integer
        Dim labelFlag As Integer

        '
        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        p(0) = New Point(-3000, -3000)
        p(1) = New Point(-1000, -3000)
        p(2) = New Point(-2500, -500)

        '
        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        If PrintableOffsetX <= 5 Then
            ' The title margin shrinks as PrintableOffsetX grows up to 5, then stays fixed. For example, PrintableOffsetX =
            ' 3 gives 17, and any PrintableOffsetX above 5 gives 15.
            ma.mh.PLeft = 20 - PrintableOffsetX
        Else
            ma.mh.PLeft = 15
        End If
        ' Same scheme as PLeft: 16 minus the offset up to 5, then a fixed 11.
        If PrintableOffsetY <= 5 Then
            ma.mh.PTop = 16 - PrintableOffsetY
        Else
            ma.mh.PTop = 11
        End If
        ' JikuHyoji 1 builds the title from the Y axis (YTori, SinData type 2) and 2 from the X
        ' axis (XTori, type 1). Any other value leaves btv as it was, and bon copies that.
        If ma.mh.JikuHyoji = 1 Then
            ' The arbitrary-name menu item takes priority over the default item, and only when
            ' neither is checked does YJikumei decide.
            If maincad.任意軸名ToolStripMenuItem.Checked Then
                If Val(ma.mh.YTori) > 0 Then
                    btv = ma.ml.sqi()
                    For i = 1 To ma.mh.SinCount
                        ' The loop does not stop at a match, so the last matching row sets the
                        ' name. If no row matches, btv has no name, as for axis 0.
                        If ma.mh.SinData(i, 0) = 2 And ma.mh.SinData(i, 9) = Val(ma.mh.YTori) Then
                            btv = ma.mh.SinData(i, 18) & ma.ml.sqi()
                        End If
                    Next
                Else
                    btv = ma.ml.sqi()
                End If
            ElseIf maincad.デフォルトToolStripMenuItem.Checked Then
                btv = ma.ml.Πª() & ma.mh.YTori & ma.ml.sqi()
            Else
                ' YJikumei 0 gives the same text as the default item and 3 uses the bare axis
                ' value. Other values set JikumeiHoko and JikumeiSuji before calling JikumeiHenko
                ' and then read JikuNameHen, so this order must be kept.
                If ma.mh.YJikumei = 0 Then
                    btv = ma.ml.Πª() & ma.mh.YTori & ma.ml.sqi()
                ElseIf ma.mh.YJikumei = 3 Then
                    btv = ma.mh.YTori & ma.ml.sqi()
                Else
                    ma.mh.JikumeiHoko = 2
                    ma.mh.JikumeiSuji = ma.mh.YTori
                    Call ma.mh.JikumeiHenko()
                    btv = ma.mh.JikuNameHen
                    btv = btv & ma.ml.sqi()

                End If
            End If
        ElseIf ma.mh.JikuHyoji = 2 Then
            If maincad.任意軸名ToolStripMenuItem.Checked Then
                If Val(ma.mh.XTori) > 0 Then
                    btv = ma.ml.sqi()
                    For i = 1 To ma.mh.SinCount
                        If ma.mh.SinData(i, 0) = 1 And ma.mh.SinData(i, 9) = Val(ma.mh.XTori) Then
                            btv = ma.mh.SinData(i, 18) & ma.ml.sqi()
                        End If
                    Next
                Else
                    btv = ma.ml.sqi()
                End If
            ElseIf maincad.デフォルトToolStripMenuItem.Checked Then
                btv = ma.ml.sqk() & ma.mh.XTori & ma.ml.sqi()
            Else
                If ma.mh.XJikumei = 0 Then
                    btv = ma.ml.sqk() & ma.mh.XTori & ma.ml.sqi()
                ElseIf ma.mh.XJikumei = 3 Then
                    btv = ma.mh.XTori & ma.ml.sqi()
                Else
                    ma.mh.JikumeiHoko = 1
                    ma.mh.JikumeiSuji = ma.mh.XTori
                    Call ma.mh.JikumeiHenko()
                    btv = ma.mh.JikuNameHen
                    btv = btv & ma.ml.sqi()
                End If
            End If
        End If
        bon = btv

        '
        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        my_point = 12.0F
        myFont.Dispose()
        myFont = New System.Drawing.Font(ma.mh.InsatuFont, my_point, FontStyle.Regular)
        textSize = g.MeasureString(btv, myFont, 4000, strFormat)
        ' Centres the title in a 170-unit band starting at PLeft. For example, PLeft = 17 and a
        ' text width of 50 give ef = 17 + 60 = 77.
        ef = ma.mh.PLeft + (170 - textSize.Width) / 2
        ' In the 縮小印刷Flg = 1, brj = 2 layout the title moves 135 units below PTop.
        If 縮小印刷Flg = 1 And brj = 2 Then
            et = ma.mh.PTop + 135
        Else
            et = ma.mh.PTop
        End If
        g.DrawString(btv, myFont, Brushes.Black, ef, et)
        '
        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        my_point = 6.0F
        myFont.Dispose()
        myFont = New System.Drawing.Font(ma.mh.InsatuFont, my_point, FontStyle.Regular)
        '
        If bol Then
            btv = ma.ml.sql()
            textSize = g.MeasureString(btv, myFont, 4000, strFormat)
            ef = ma.mh.PLeft + 140
            ' In this layout the jump also bypasses the bom caption, so neither caption is drawn.
            If 縮小印刷Flg = 1 And brj = 2 Then
                GoTo Skip_Name
            Else
                et = ma.mh.PTop - 1
                g.DrawString(btv, myFont, Brushes.Black, ef, et)
            End If
        End If
        '
        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        If bom Then
            btv = ma.ml.sqm()
            textSize = g.MeasureString(btv, myFont, 4000, strFormat)
            ef = ma.mh.PLeft + 140
            ' The empty branch keeps et from the title, which is PTop + 135. Reaching here in this
            ' layout means bol was False, since otherwise the GoTo above would have skipped this
            ' block.
            If 縮小印刷Flg = 1 And brj = 2 Then
            Else
                et = ma.mh.PTop + 2
            End If
            g.DrawString(btv, myFont, Brushes.Black, ef, et)
        End If

Skip_Name:
        PlanScale = 1
        ' The comparisons are strict, so an extent of exactly -9000 or 9000 takes the Else branch.
        If ma.mh.MaxWidthX1(1) > -9000 And ma.mh.MaxWidthX2(1) < 9000 And
                ma.mh.MaxWidthY1(1) > -9000 And ma.mh.MaxWidthY2(1) < 9000 Then
            PlanFrameHalfWidth = 10000
            PlanFrameHalfHeight = 10000
        Else
            ' PlanExtentOverflow becomes the largest of the four Ґ results, each less 9000.
            PlanExtentOverflow = NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.MaxWidthX1(1)}, Nothing, Nothing, Nothing) - 9000
            If PlanExtentOverflow < NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.MaxWidthX2(1)}, Nothing, Nothing, Nothing) - 9000 Then
                PlanExtentOverflow = NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.MaxWidthX2(1)}, Nothing, Nothing, Nothing) - 9000
            End If
            If PlanExtentOverflow < NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.MaxWidthY1(1)}, Nothing, Nothing, Nothing) - 9000 Then
                PlanExtentOverflow = NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.MaxWidthY1(1)}, Nothing, Nothing, Nothing) - 9000
            End If
            If PlanExtentOverflow < NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.MaxWidthY2(1)}, Nothing, Nothing, Nothing) - 9000 Then
                PlanExtentOverflow = NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.MaxWidthY2(1)}, Nothing, Nothing, Nothing) - 9000
            End If

            ' Fix truncates, so the frame grows in steps of 1000. For example, PlanExtentOverflow = 2500 gives
            ' 13000, and then PlanScale = 10000 / 13000 ≈ 0.77, which keeps the printed width the same.
            PlanFrameHalfWidth = 10000 + Fix(PlanExtentOverflow / 1000) * 1000 + 1000
            PlanFrameHalfHeight = 10000 + Fix(PlanExtentOverflow / 1000) * 1000 + 1000
            PlanScale = 10000 / PlanFrameHalfWidth
        End If
        '
        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        If 縮小印刷Flg = 1 Then
            ' Halving applies after the frame-based scale, so a 13000 frame in reduced mode uses
            ' about 0.385 before the page factor below.
            PlanScale = PlanScale / 2
        End If

        ' At PlanScale = 1 the 20000-unit frame prints 170 units wide (20000 × 0.0085), the same width
        ' the title is centred in. With 縮小印刷Flg = 1 it prints 85 units wide.
        PlanScale = PlanScale * 0.0085
        '
        If PrintableOffsetX <= 5 Then
            ' Only PTop feeds the origin below; the plan is centred horizontally on
            ' PrintableWidth.
            ma.mh.PLeft = 5 - PrintableOffsetX
        Else
            ma.mh.PLeft = 0
        End If
        If PrintableOffsetY <= 5 Then
            ma.mh.PTop = 5 - PrintableOffsetY
        Else
            ma.mh.PTop = 0
        End If
        If 縮小印刷Flg = 1 Then
            If brj = 1 Then
                ' Reduced upper plan origin at 50 + PTop, reduced lower at 185 + PTop, full-size
                ' at 85 + PTop.
                g.TranslateTransform(PrintableWidth / 2, 50 + ma.mh.PTop)
            Else
                g.TranslateTransform(PrintableWidth / 2, 185 + ma.mh.PTop)
            End If
        Else
            g.TranslateTransform(PrintableWidth / 2, 85 + ma.mh.PTop)
        End If
        ' The negated Y makes plan Y grow upward. Pen widths and font sizes below are in plan
        ' units and shrink with the scale, so a width of 50 at PlanScale 0.0085 is about 0.43 page
        ' units.
        g.ScaleTransform(PlanScale, -PlanScale)
        Threading.Thread.Sleep(100)
        Application.DoEvents()

        '
        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        lineVal(1) = PlanFrameHalfWidth
        lineVal(2) = 2000
        lineVal(3) = 7500
        p11.Dispose()

        If Checkカラー印刷.Checked Then
            p11 = New Pen(Brushes.Orange)
        Else
            p11 = New Pen(Brushes.Black)
        End If
        p11.Width = 50
        p11.DashStyle = Drawing2D.DashStyle.Solid
        g.DrawLine(p11, -lineVal(1), -lineVal(2), -lineVal(1), lineVal(3))
        g.DrawLine(p11, lineVal(1), -lineVal(2), lineVal(1), lineVal(3))
        g.DrawLine(p11, -lineVal(1), -lineVal(2), lineVal(1), -lineVal(2))
        g.DrawLine(p11, -lineVal(1), lineVal(3), lineVal(1), lineVal(3))

        p11.Width = 10
        p11.DashStyle = Drawing2D.DashStyle.DashDot
        ' Dash-dot centre lines through the origin, one vertical and one horizontal, clipped to
        ' the frame.
        g.DrawLine(p11, 0, -lineVal(2), 0, lineVal(3))
        g.DrawLine(p11, -lineVal(1), 0, lineVal(1), 0)

        p11.Dispose()
        p11 = New Pen(Brushes.Black)
        p11.Width = 5
        p11.DashStyle = Drawing2D.DashStyle.Dot
        ' Dotted level lines at Y = 500 and 3300, plus 6300 when Kaidate = 1. The labels drawn
        ' later line up with these heights.
        g.DrawLine(p11, -lineVal(1), 500, lineVal(1), 500)
        g.DrawLine(p11, -lineVal(1), 3300, lineVal(1), 3300)
        If ma.mh.Kaidate = 1 Then
            g.DrawLine(p11, -lineVal(1), 6300, lineVal(1), 6300)
        End If

        '
        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        g.ScaleTransform(1.0F, -1.0F)
        ' A size of 1000 plan units, at scale 0.0085, prints at 8.5 page units.
        my_point = 1000
        myFont.Dispose()
        If ma.mh.InsatuFont = ma.ml.Ό() Then
            myFont = New System.Drawing.Font(ma.ml.kty(), my_point, FontStyle.Regular)
        Else
            myFont = New System.Drawing.Font(ma.ml.nri(), my_point, FontStyle.Regular)
        End If

        mySolidBrush.Dispose()
        If Checkカラー印刷.Checked Then
            mySolidBrush = New SolidBrush(Color.Red)
        Else
            mySolidBrush = New SolidBrush(Color.Black)
        End If
        '
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        If ma.mh.JikuHyoji = 1 Then
            btv = ma.ml.nrk()
        ElseIf ma.mh.JikuHyoji = 2 Then
            btv = ma.ml.nrl()
        End If
        ' After the flip, Y = 2000 is the frame's bottom edge. The label's top sits half its
        ' height below that edge, centred on X = 0.
        textSize = g.MeasureString(btv, myFont, 2000, strFormat)
        ef = -textSize.Width / 2
        et = 2000 + textSize.Height / 2
        g.DrawString(btv, myFont, mySolidBrush, ef, et)
        '
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        btv = ma.ml.ouh()
        textSize = g.MeasureString(btv, myFont, 2000, strFormat)
        ' Side labels start 100 plan units right of the frame and are centred vertically on their
        ' line.
        ef = PlanFrameHalfWidth + 100
        et = -textSize.Height / 2
        g.DrawString(btv, myFont, mySolidBrush, ef, et)
        '
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        mySolidBrush.Dispose()
        mySolidBrush = New SolidBrush(Color.Black)
        btv = ma.ml.oui()
        textSize = g.MeasureString(btv, myFont, 2000, strFormat)
        ef = PlanFrameHalfWidth + 100
        et = -500 - textSize.Height / 2
        g.DrawString(btv, myFont, mySolidBrush, ef, et)
        '
        If ma.mh.Kaidate = 0 Then
            btv = ma.ml.sqj()
            textSize = g.MeasureString(btv, myFont, 2000, strFormat)
            ef = PlanFrameHalfWidth + 100
            et = -3300 - textSize.Height / 2
            g.DrawString(btv, myFont, mySolidBrush, ef, et)
        ElseIf ma.mh.Kaidate = 1 Then
            btv = ma.ml.ouk()
            textSize = g.MeasureString(btv, myFont, 2000, strFormat)
            ef = PlanFrameHalfWidth + 100
            et = -3300 - textSize.Height / 2
            g.DrawString(btv, myFont, mySolidBrush, ef, et)
            btv = ma.ml.sqj()
            textSize = g.MeasureString(btv, myFont, 2000, strFormat)
            ef = PlanFrameHalfWidth + 100
            et = -6300 - textSize.Height / 2
            g.DrawString(btv, myFont, mySolidBrush, ef, et)
        End If


        '
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        g.ScaleTransform(1.0F, -1.0F)
        mySolidBrush.Dispose()
        mySolidBrush = New SolidBrush(Color.Black)
        my_point = 800
        myFont.Dispose()
        If ma.mh.InsatuFont = ma.ml.Ό() Then
            myFont = New System.Drawing.Font(ma.ml.kty(), my_point, FontStyle.Regular)
        Else
            myFont = New System.Drawing.Font(ma.ml.nri(), my_point, FontStyle.Regular)
        End If

        ' labelFlag starts at 1, so the first pass only clears it, and labels fall on even gridNo
        ' values. For example, GRID = 910 gives labels at ±1820, ±3640 and so on.
        labelFlag = 1
        gridNo = 1
        Do
            ' When GRID is 0 or not numeric, gridPos stays 0 and never passes PlanFrameHalfWidth. In that case
            ' only the gridNo > 100 limit ends the loop.
            gridPos = Int(gridNo * Val(ma.mh.GRID))

            ' A position equal to PlanFrameHalfWidth is still drawn; only positions beyond it end
            ' the loop.
            If gridPos > PlanFrameHalfWidth Then
                Exit Do
            End If
            If labelFlag = 0 Then
                labelFlag = 1
                ' This flip and the one after the two labels must stay paired, or the grid lines
                ' below would be drawn mirrored.
                g.ScaleTransform(1.0F, -1.0F)
                btv = CStr(gridPos)
                textSize = g.MeasureString(btv, myFont, 2000, strFormat)
                ' Each label is centred horizontally on its grid position and placed under the
                ' frame like the axis label, once for +gridPos and once for -gridPos.
                ef = gridPos - textSize.Width / 2
                et = 2000 + textSize.Height / 2
                g.DrawString(btv, myFont, mySolidBrush, ef, et)
                btv = CStr(-gridPos)
                textSize = g.MeasureString(btv, myFont, 2000, strFormat)
                ef = -gridPos - textSize.Width / 2
                et = 2000 + textSize.Height / 2
                g.DrawString(btv, myFont, mySolidBrush, ef, et)
                g.ScaleTransform(1.0F, -1.0F)

                If Checkグリッド印刷.Checked Then
                    ' The pen is recreated on every labelled pass after the previous one is
                    ' disposed, so p11 always holds exactly one live pen.
                    p11.Dispose()
                    p11 = New Pen(Brushes.Black)
                    p11.DashStyle = Drawing2D.DashStyle.Dot
                    p11.Width = 5
                    lineVal(1) = 2000
                    lineVal(2) = 7500
                    lineVal(3) = gridPos
                    ' Vertical grid lines at ±gridPos run from -2000 to 7500, matching the frame's
                    ' vertical span.
                    g.DrawLine(p11, lineVal(3), -lineVal(1), lineVal(3), lineVal(2))
                    g.DrawLine(p11, -lineVal(3), -lineVal(1), -lineVal(3), lineVal(2))
                End If
            Else
                labelFlag = 0
            End If

            gridNo = gridNo + 1
        Loop Until gridNo > 100
        ' Releases the last pen, brush and font created above. The graphics transform is left as
        ' set here.
        p11.Dispose()
        mySolidBrush.Dispose()
        myFont.Dispose()
    End Sub
    '

End Class
