' Draws two parts of a printed plan page onto a Graphics in millimetre units: a centred title
' line, and a scaled plan frame with centre axes, axis labels and dotted grid lines labelled with
' their coordinates. The second method sizes the frame from the four extents in ma.mh, then scales
' and flips the page so plan Y points up. It stores the results in the class fields PlanScale,
' PlanFrameHalfWidth and PlanFrameHalfHeight. Text is drawn by flipping Y back around each label
' and then restoring the flip.
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class insatu
    Inherits Form

    ''' <summary>
    ''' Measures the title with a 1000 mm wrap width and centres it in a 170 mm band from PLeft;
    ''' e.g. a 50 mm wide title gives PX = PLeft + 60.
    ''' </summary>
    Private Sub 柱負担面積図描画1(aa As System.Drawing.Graphics)
        Dim sp As New System.Drawing.StringFormat

        Dim GRAPHPEN As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim GRAPHBRS As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim fs As Single = 9
        Dim mojifont As New Font(ma.mh.InsatuFont, fs, FontStyle.Regular)

        Dim Disp43 As SizeF
        Dim PY As Single
        Dim PX As Single

        aa.PageUnit = GraphicsUnit.Millimeter

        fs = 12
        mojifont = New Font(ma.mh.InsatuFont, fs, FontStyle.Regular)
        ' btv is reassigned only when bpk is 1 and bpn is 1 or 2; any other combination draws
        ' whatever btv already holds.
        If bpk = 1 And bpn = 1 Then btv = ma.ml.Λұ()
        If bpk = 1 And bpn = 2 Then btv = ma.ml.ΛҲ()

        Disp43 = aa.MeasureString(btv, mojifont, 1000, sp)
        PX = ma.mh.PLeft + (170 - Disp43.Width) / 2
        PY = ma.mh.PTop + 2
        aa.DrawString(btv, mojifont, Brushes.Black, PX, PY)
    End Sub

    ''' <summary>
    ''' Builds the plan coordinate system and its grid; the translate and scale applied here stay on
    ''' aa after the method returns.
    ''' </summary>
    Private Sub 柱負担面積図描画2(aa As System.Drawing.Graphics)
        Dim sp As New System.Drawing.StringFormat
        Dim GRAPHPEN As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim GRAPHBRS As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim fs As Single = 9
        Dim mojifont As New Font(ma.mh.InsatuFont, fs, FontStyle.Regular)
        Dim PX As Single
        Dim PY As Single
        Dim i As Integer
        Dim j4 As Integer
        Dim w As Single
        Dim Disp43 As SizeF
        Dim moji As String
        Dim aDoubleArray(4) As Single

        aa.PageUnit = GraphicsUnit.Millimeter

        ' Extents strictly inside ±9000 keep a fixed 10000 half frame at scale 1; larger extents
        ' grow the frame in steps of 1000.
        PlanScale = 1

        If ma.mh.MaxWidthX1(1) > -9000 And ma.mh.MaxWidthX2(1) < 9000 And ma.mh.MaxWidthY1(1) > -9000 And ma.mh.MaxWidthY2(1) < 9000 Then
            PlanFrameHalfWidth = 10000
            PlanFrameHalfHeight = 10000
        Else
            ' PlanExtentOverflow ends as the largest of the four extents passed through the Math method named by
            ' ma.ml.Ґ(), minus 9000.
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

            ' Rounds the overflow down to whole thousands and adds one more; e.g. PlanExtentOverflow 2500 gives
            ' 10000 + 2000 + 1000 = 13000, so PlanScale = 10000 / 13000 ≈ 0.77.
            PlanFrameHalfWidth = 10000 + Fix(PlanExtentOverflow / 1000) * 1000 + 1000
            PlanFrameHalfHeight = 10000 + Fix(PlanExtentOverflow / 1000) * 1000 + 1000
            PlanScale = 10000 / PlanFrameHalfWidth
        End If
        ' Converts plan units to millimetres. The frame always prints 85 mm from centre to edge:
        ' 10000 × 0.0085 = 85 at scale 1, and 13000 × (10000/13000 × 0.0085) = 85 for the grown
        ' frame, which matches the 170 mm title band.
        PlanScale = PlanScale * 0.0085

        ' Puts the origin at the centre of the printable area, raised 33 mm; the negative Y scale
        ' makes positive plan Y point up the page.
        aa.TranslateTransform(PrintableWidth / 2, PrintableHeight / 2 - 33) '2003.03.24
        aa.ScaleTransform(PlanScale, -PlanScale)

        System.Threading.Thread.Sleep(100)
        Application.DoEvents()

        aDoubleArray(1) = Int(PlanFrameHalfWidth)
        aDoubleArray(2) = Int(PlanFrameHalfHeight)

        GRAPHPEN = New Pen(Brushes.Black)
        GRAPHPEN.Width = 30
        GRAPHPEN.DashStyle = Drawing2D.DashStyle.Solid
        ' The four 30-unit lines join the corners (±half width, ±half height) into the frame
        ' rectangle; the dash-dot lines that follow are the axes through the origin.
        aa.DrawLine(GRAPHPEN, -aDoubleArray(1), aDoubleArray(2), -aDoubleArray(1), -aDoubleArray(2))
        aa.DrawLine(GRAPHPEN, aDoubleArray(1), aDoubleArray(2), aDoubleArray(1), -aDoubleArray(2))
        aa.DrawLine(GRAPHPEN, -aDoubleArray(1), -aDoubleArray(2), aDoubleArray(1), -aDoubleArray(2))
        aa.DrawLine(GRAPHPEN, -aDoubleArray(1), aDoubleArray(2), aDoubleArray(1), aDoubleArray(2))

        GRAPHPEN.Width = 20
        GRAPHPEN.DashStyle = Drawing2D.DashStyle.DashDot
        aa.DrawLine(GRAPHPEN, 0, aDoubleArray(2), 0, -aDoubleArray(2))
        aa.DrawLine(GRAPHPEN, -aDoubleArray(1), 0, aDoubleArray(1), 0)

        GRAPHBRS = New SolidBrush(Color.Black)

        ' Flips Y back so text is not drawn mirrored; in this space a Y value stands for the
        ' negated plan Y. The second flip further down restores the plan orientation.
        aa.ScaleTransform(1, -1)
        ' A smaller scale gives a slightly larger font in plan units; e.g. PlanScale 0.0085 gives 900 /
        ' 1.0085 ≈ 892.
        fs = 900 / (1 + PlanScale)
        ' The label font family depends on whether the chosen print font equals ma.ml.Ό().
        If ma.mh.InsatuFont = ma.ml.Ό() Then
            mojifont = New Font(ma.ml.kty(), fs, FontStyle.Regular)
        Else
            mojifont = New Font(ma.ml.nri(), fs, FontStyle.Regular)
        End If
        moji = ma.ml.nrk()
        Disp43 = aa.MeasureString(moji, mojifont, 2000, sp)
        PX = ma.mh.PLeft - Disp43.Width / 2
        ' The text flip turns PlanFrameHalfHeight into the lower frame edge, so the label sits just below it.
        PY = PlanFrameHalfHeight + Disp43.Height / 2
        aa.DrawString(moji, mojifont, GRAPHBRS, PX, PY)
        moji = ma.ml.nrl()
        Disp43 = aa.MeasureString(moji, mojifont, 2000, sp)

        ' Places the second label 100 plan units right of the frame, vertically centred on the
        ' horizontal axis.
        PX = ma.mh.PLeft + PlanFrameHalfWidth + 100
        PY = -Disp43.Height / 2
        aa.DrawString(moji, mojifont, GRAPHBRS, PX, PY)

        aa.ScaleTransform(1, -1)

        GRAPHBRS = New SolidBrush(Color.Black)

        ' The grid labels use a smaller font size than the axis labels, computed the same way (600
        ' instead of 900).
        fs = 600 / (1 + PlanScale)
        If ma.mh.InsatuFont = ma.ml.Ό() Then
            mojifont = New Font(ma.ml.kty(), fs, FontStyle.Regular)
        Else
            mojifont = New Font(ma.ml.nri(), fs, FontStyle.Regular)
        End If


        ' j4 alternates, so only even multiples of the grid spacing are drawn; e.g. GRID "1000"
        ' gives lines at ±2000, ±4000 and so on. The loop ends when w passes the frame half width,
        ' or after 100 steps. If Val(GRID) is 0, w stays 0 for all 100 steps and each even step
        ' draws at the origin.
        j4 = 1
        i = 1
        Do
            w = Int(i * Val(ma.mh.GRID))
            If w > PlanFrameHalfWidth Then Exit Do

            If j4 = 0 Then
                j4 = 1
                aa.ScaleTransform(1, -1)
                moji = CStr(w)
                Disp43 = aa.MeasureString(moji, mojifont, 2000, sp)
                ' Labels +w and -w are centred under their grid lines, below the frame edge.
                PX = ma.mh.PLeft + w - Disp43.Width / 2
                PY = PlanFrameHalfHeight + Disp43.Height / 2
                aa.DrawString(moji, mojifont, GRAPHBRS, PX, PY)
                moji = CStr(-w)
                Disp43 = aa.MeasureString(moji, mojifont, 2000, sp)
                PX = ma.mh.PLeft - w - Disp43.Width / 2
                PY = PlanFrameHalfHeight + Disp43.Height / 2
                aa.DrawString(moji, mojifont, GRAPHBRS, PX, PY)
                aa.ScaleTransform(1, -1)

                GRAPHPEN = New Pen(Brushes.Black)
                GRAPHPEN.DashStyle = Drawing2D.DashStyle.Dot
                GRAPHPEN.Width = 10
                aDoubleArray(1) = PlanFrameHalfWidth
                aDoubleArray(2) = PlanFrameHalfHeight
                aDoubleArray(3) = w
                ' Dotted vertical lines at x = +w and x = -w span the full frame height.
                aa.DrawLine(GRAPHPEN, aDoubleArray(3), -aDoubleArray(2), aDoubleArray(3), aDoubleArray(2))
                aa.DrawLine(GRAPHPEN, -aDoubleArray(3), -aDoubleArray(2), -aDoubleArray(3), aDoubleArray(2))
            Else
                j4 = 0
            End If

            i = i + 1
        Loop While (i <= 100)

        ' Repeats the alternating walk for horizontal lines, bounded by the frame half height.
        j4 = 1
        i = 1
        Do
            w = Int(i * Val(ma.mh.GRID))
            If w > PlanFrameHalfHeight Then Exit Do
            If j4 = 0 Then
                j4 = 1
                aa.ScaleTransform(1, -1)
                moji = CStr(w)
                Disp43 = aa.MeasureString(moji, mojifont, 2000, sp)
                PX = ma.mh.PLeft + PlanFrameHalfWidth + 100
                ' In the flipped text space, PY = -w puts the label "w" at plan height +w, on the
                ' right of the frame beside its line.
                PY = -w - Disp43.Height / 2
                aa.DrawString(moji, mojifont, GRAPHBRS, PX, PY)
                moji = CStr(-w)
                Disp43 = aa.MeasureString(moji, mojifont, 2000, sp)
                PX = ma.mh.PLeft + PlanFrameHalfWidth + 100
                PY = w - Disp43.Height / 2
                aa.DrawString(moji, mojifont, GRAPHBRS, PX, PY)
                aa.ScaleTransform(1, -1)

                GRAPHPEN = New Pen(Brushes.Black)
                GRAPHPEN.DashStyle = Drawing2D.DashStyle.Dot
                GRAPHPEN.Width = 10
                aDoubleArray(1) = PlanFrameHalfWidth
                aDoubleArray(2) = PlanFrameHalfHeight
                aDoubleArray(3) = w
                ' Dotted horizontal lines at y = +w and y = -w span the full frame width.
                aa.DrawLine(GRAPHPEN, -aDoubleArray(1), aDoubleArray(3), aDoubleArray(1), aDoubleArray(3))
                aa.DrawLine(GRAPHPEN, -aDoubleArray(1), -aDoubleArray(3), aDoubleArray(1), -aDoubleArray(3))
            Else
                j4 = 0
            End If

            i = i + 1

        Loop While (i <= 100)

    End Sub

End Class
