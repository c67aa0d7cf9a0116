' Draws a square plan frame onto a Graphics in millimetre page units, together with its centre
' axes, two captions and numbered grid marks. The frame half-size and the drawing scale come from
' the four extents at index 1 of ma.mh.MaxWidthX1/X2/Y1/Y2. The placement comes from the
' form-level PrintableWidth, PrintableHeight, 縮小印刷Flg, bri and brj. Shapes are drawn with Y
' flipped so plan Y grows upward. Each text block sits between a pair of ScaleTransform(1, -1)
' calls so the text reads upright. The translate and scale remain on the Graphics after return.
Imports System.Drawing.Drawing2D
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Math
Imports System.Drawing.Imaging
Imports System.Drawing.Text

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read as millimetres because the page unit is set to millimetres first, and half of each
    ''' value gives the page centre.
    ''' </summary>
    Dim PrintableWidth As Integer
    Dim PrintableHeight As Integer
    ''' <summary>
    ''' Only when this is True and 縮小印刷Flg = 1 are the half-scale and the brj offsets used.
    ''' </summary>
    Dim bri As Boolean
    Private Sub 図要素描画03(ByVal aa As Graphics)
        Dim ab() As Single
        Dim ac As Font
        Dim ad As Single
        Dim ae As Integer
        Dim af As Integer
        Dim ag As Single
        Dim ah As SolidBrush
        Dim ai As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        ah = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        ag = 9
        ac = New Font(ma.mh.InsatuFont, ag, FontStyle.Regular)
        Dim aj As Single, ak As Single
        Dim al As StringFormat = New StringFormat
        Dim am As SizeF
        ' Slots 1 and 2 hold the frame half-width and half-height, and slot 3 holds the current
        ' grid offset; slot 0 is unused.
        ReDim ab(4)
        ' This must come before TranslateTransform so that the offsets 74, 46 and 33 below are in
        ' millimetres.
        aa.PageUnit = GraphicsUnit.Millimeter
        PlanScale = 1
        ' When all four extents lie inside ±9000, the fixed 10000 half-size and scale 1 are kept,
        ' which leaves at least 1000 units of margin.
        If ma.mh.MaxWidthX1(1) > -9000 And ma.mh.MaxWidthX2(1) < 9000 And ma.mh.MaxWidthY1(1) > -9000 And ma.mh.MaxWidthY2(1) < 9000 Then
            PlanFrameHalfWidth = 10000
            PlanFrameHalfHeight = 10000
        Else
            ' Each extent goes through the Math method named by ma.ml.Ґ(), called by reflection,
            ' and 9000 is subtracted. The largest of the four results is kept.
            PlanExtentOverflow = GetType(Math).InvokeMember(ma.ml.Ґ(), Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static, Nothing, Nothing, New Object() {ma.mh.MaxWidthX1(1)}) - 9000
            If PlanExtentOverflow < GetType(Math).InvokeMember(ma.ml.Ґ(), Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static, Nothing, Nothing, New Object() {ma.mh.MaxWidthX2(1)}) - 9000 Then
                PlanExtentOverflow = GetType(Math).InvokeMember(ma.ml.Ґ(), Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static, Nothing, Nothing, New Object() {ma.mh.MaxWidthX2(1)}) - 9000
            End If
            If PlanExtentOverflow < GetType(Math).InvokeMember(ma.ml.Ґ(), Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static, Nothing, Nothing, New Object() {ma.mh.MaxWidthY1(1)}) - 9000 Then
                PlanExtentOverflow = GetType(Math).InvokeMember(ma.ml.Ґ(), Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static, Nothing, Nothing, New Object() {ma.mh.MaxWidthY1(1)}) - 9000
            End If
            If PlanExtentOverflow < GetType(Math).InvokeMember(ma.ml.Ґ(), Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static, Nothing, Nothing, New Object() {ma.mh.MaxWidthY2(1)}) - 9000 Then
                PlanExtentOverflow = GetType(Math).InvokeMember(ma.ml.Ґ(), Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static, Nothing, Nothing, New Object() {ma.mh.MaxWidthY2(1)}) - 9000
            End If
            ' The excess is rounded down to whole thousands, plus one spare thousand. For example,
            ' PlanExtentOverflow 2500 gives 10000 + 2000 + 1000 = 13000, so PlanScale = 10000 / 13000 ≈ 0.769.
            PlanFrameHalfWidth = 10000 + Fix(PlanExtentOverflow / 1000) * 1000 + 1000
            ' The height is set equal to the width, so the frame stays square.
            PlanFrameHalfHeight = 10000 + Fix(PlanExtentOverflow / 1000) * 1000 + 1000
            ' The larger frame is scaled down so that it prints at the same size as the 10000
            ' frame.
            PlanScale = 10000 / PlanFrameHalfWidth
        End If
        ' With 縮小印刷Flg = 1 and bri set, the scale is halved, and brj picks the vertical offset of -74
        ' or +46 mm below.
        If 縮小印刷Flg = 1 And bri = True Then
            PlanScale = PlanScale / 2
        End If
        ' Page units are millimetres, so at PlanScale = 1 a half-extent of 10000 units spans 85 mm.
        PlanScale = PlanScale * 0.0085
        If 縮小印刷Flg = 1 And bri = True Then
            If brj = 1 Then
                ' Page Y grows downward, so brj = 1 puts the origin 74 mm above the page centre
                ' and any other value puts it 46 mm below.
                aa.TranslateTransform(PrintableWidth / 2, PrintableHeight / 2 - 74)
                ' The negative Y factor flips the axis so that plan Y points up on paper.
                aa.ScaleTransform(PlanScale, -PlanScale)
            Else
                aa.TranslateTransform(PrintableWidth / 2, PrintableHeight / 2 + 46)
                aa.ScaleTransform(PlanScale, -PlanScale)
            End If
            Threading.Thread.Sleep(100)
            Application.DoEvents()
        Else
            ' In the normal layout the origin sits 33 mm above the page centre.
            aa.TranslateTransform(PrintableWidth / 2, PrintableHeight / 2 - 33)
            aa.ScaleTransform(PlanScale, -PlanScale)
            Threading.Thread.Sleep(100)
            Application.DoEvents()
        End If
        ab(1) = Int(PlanFrameHalfWidth)
        ab(2) = Int(PlanFrameHalfHeight)
        ' The initial pen is released before the colour choice replaces it.
        ai.Dispose()
        If Checkカラー印刷.Checked = True Then
            ai = New Pen(Brushes.Orange)
            ' Pen width is in drawing units and is scaled with them. At PlanScale = 1, 30 × 0.0085 ≈
            ' 0.26 mm.
            ai.Width = 30
            ai.DashStyle = Drawing2D.DashStyle.Solid
            ' These four solid lines form the square outline centred on the origin.
            aa.DrawLine(ai, -ab(1), ab(2), -ab(1), -ab(2))
            aa.DrawLine(ai, ab(1), ab(2), ab(1), -ab(2))
            aa.DrawLine(ai, -ab(1), -ab(2), ab(1), -ab(2))
            aa.DrawLine(ai, -ab(1), ab(2), ab(1), ab(2))
            ' At PlanScale = 0.0085, the width of 20 units is about 0.17 mm.
            ai.Width = 20
            ai.DashStyle = Drawing2D.DashStyle.DashDot
            ' The dash-dot lines are the two axes through the origin, each spanning the whole
            ' frame.
            aa.DrawLine(ai, 0, ab(2), 0, -ab(2))
            aa.DrawLine(ai, -ab(1), 0, ab(1), 0)
        Else
            ai = New Pen(Brushes.Black)
            ai.Width = 30
            ai.DashStyle = Drawing2D.DashStyle.Solid
            aa.DrawLine(ai, -ab(1), ab(2), -ab(1), -ab(2))
            aa.DrawLine(ai, ab(1), ab(2), ab(1), -ab(2))
            aa.DrawLine(ai, -ab(1), -ab(2), ab(1), -ab(2))
            aa.DrawLine(ai, -ab(1), ab(2), ab(1), ab(2))
            ai.Width = 20
            ai.DashStyle = Drawing2D.DashStyle.DashDot
            aa.DrawLine(ai, 0, ab(2), 0, -ab(2))
            aa.DrawLine(ai, -ab(1), 0, ab(1), 0)



        End If
        ah.Dispose()
        If Checkカラー印刷.Checked = True Then
            ah = New SolidBrush(Color.Red)
        Else
            ah = New SolidBrush(Color.Black)
        End If

        ' This unflips Y for upright text, so a positive Y value now lands below the origin.
        aa.ScaleTransform(1, -1)
        ' PlanScale is at most 0.0085 here, so the size stays near 900, e.g. 900 / 1.0085 ≈ 892.4.
        ag = 900 / (1 + PlanScale)
        ac.Dispose()
        ' The caption font family comes from ma.ml and depends on whether InsatuFont equals
        ' ma.ml.Ό().
        If ma.mh.InsatuFont = ma.ml.Ό() Then
            ac = New Font(ma.ml.kty(), ag, FontStyle.Regular)
        Else
            ac = New Font(ma.ml.nri(), ag, FontStyle.Regular)
        End If
        btv = ma.ml.nrk()
        am = aa.MeasureString(btv, ac, 2000, al)
        ' The first caption is centred horizontally on ma.mh.PLeft.
        aj = ma.mh.PLeft - am.Width / 2
        ' Half a line height past PlanFrameHalfHeight puts the caption below the bottom edge.
        ak = PlanFrameHalfHeight + am.Height / 2
        aa.DrawString(btv, ac, ah, aj, ak)
        btv = ma.ml.nrl()
        am = aa.MeasureString(btv, ac, 2000, al)
        ' The second caption sits 100 units to the right of the frame, and a Y of minus half its
        ' height centres it on the X axis.
        aj = ma.mh.PLeft + PlanFrameHalfWidth + 100
        ak = -am.Height / 2
        aa.DrawString(btv, ac, ah, aj, ak)

        ' This restores the flipped Y for the grid lines.
        aa.ScaleTransform(1, -1)
        ah.Dispose()
        ah = New SolidBrush(Color.Black)
        ' Grid labels use 600 in place of 900, so they print about two thirds the caption size.
        ag = 600 / (1 + PlanScale)
        ac.Dispose()
        If ma.mh.InsatuFont = ma.ml.Ό() Then
            ac = New Font(ma.ml.kty(), ag, FontStyle.Regular)
        Else
            ac = New Font(ma.ml.nri(), ag, FontStyle.Regular)
        End If
        ' af starts at 1, so odd steps are skipped through the GoTo, grid lines included. With
        ' GRID 1000, labels fall at 2000, 4000, … up to PlanFrameHalfWidth.
        af = 1
        ' At most 100 multiples of GRID are examined for the X axis.
        For ae = 1 To 100
            ' If GRID is empty or non-numeric, Val returns 0, ad never passes PlanFrameHalfWidth, and all 100
            ' passes label 0.
            ad = Int(ae * Val(ma.mh.GRID))
            ' A multiple equal to the half-width is still drawn, and only one beyond it ends the
            ' loop.
            If ad > PlanFrameHalfWidth Then
                Exit For
            End If
            If af = 0 Then
                af = 1
                aa.ScaleTransform(1, -1)
                ' Assigning the Single to btv turns it into its text, and the label is drawn
                ' twice, at +ad and at -ad, on the caption's baseline below the frame.
                btv = ad
                am = aa.MeasureString(btv, ac, 2000, al)
                aj = ma.mh.PLeft + ad - am.Width / 2
                ak = PlanFrameHalfHeight + am.Height / 2
                aa.DrawString(btv, ac, ah, aj, ak)
                btv = -ad
                am = aa.MeasureString(btv, ac, 2000, al)
                aj = ma.mh.PLeft - ad - am.Width / 2
                ak = PlanFrameHalfHeight + am.Height / 2
                aa.DrawString(btv, ac, ah, aj, ak)
                aa.ScaleTransform(1, -1)
            Else
                af = 0
                GoTo aac
            End If
            ' The vertical dotted lines run the full frame height at ±ad, and they appear only on
            ' the steps that carry labels.
            If Checkグリッド印刷.Checked = True Then
                ' The pen is recreated on each labelled step, after the previous one is disposed.
                ai.Dispose()
                ai = New Pen(Brushes.Black)
                ai.DashStyle = Drawing2D.DashStyle.Dot
                ai.Width = 10
                ab(1) = PlanFrameHalfWidth
                ab(2) = PlanFrameHalfHeight
                ab(3) = ad
                aa.DrawLine(ai, ab(3), -ab(2), ab(3), ab(2))
                aa.DrawLine(ai, -ab(3), -ab(2), -ab(3), ab(2))
            End If
aac:
        Next ae
        af = 1
        ' The Y-axis loop repeats the same alternation, bounded by the half-height.
        For ae = 1 To 100
            ad = Int(ae * Val(ma.mh.GRID))
            If ad > PlanFrameHalfHeight Then
                Exit For
            End If
            If af = 0 Then
                af = 1
                aa.ScaleTransform(1, -1)
                btv = ad
                am = aa.MeasureString(btv, ac, 2000, al)
                ' Y labels line up with the second caption to the right of the frame.
                aj = ma.mh.PLeft + PlanFrameHalfWidth + 100
                ' While Y is unflipped, -ad places the +ad label above the X axis, matching the
                ' plan coordinate.
                ak = -ad - am.Height / 2
                aa.DrawString(btv, ac, ah, aj, ak)
                btv = -ad
                am = aa.MeasureString(btv, ac, 2000, al)
                aj = ma.mh.PLeft + PlanFrameHalfWidth + 100
                ak = ad - am.Height / 2
                aa.DrawString(btv, ac, ah, aj, ak)
                aa.ScaleTransform(1, -1)
            Else
                af = 0
                GoTo aad
            End If
            If Checkグリッド印刷.Checked = True Then
                ai.Dispose()
                ai = New Pen(Brushes.Black)
                ai.DashStyle = Drawing2D.DashStyle.Dot
                ai.Width = 10
                ab(1) = PlanFrameHalfWidth
                ab(2) = PlanFrameHalfHeight
                ab(3) = ad
                ' The horizontal dotted lines run the full frame width at ±ad.
                aa.DrawLine(ai, -ab(1), ab(3), ab(1), ab(3))
                aa.DrawLine(ai, -ab(1), -ab(3), ab(1), -ab(3))

            End If
aad:
        Next ae
        ' The last pen, brush, font and StringFormat are released here, while the transform is
        ' left on aa.
        ai.Dispose()
        ah.Dispose()
        ac.Dispose()
        al.Dispose()
    End Sub
End Class
