' Draws annotation overlays onto a Graphics surface for the plan indexed by bpn, using coordinates
' read from arrays on ma.mh. One routine marks the JusinX/Y and GosinX/Y points with
' circle-and-cross symbols, another rings one corner of the MaxWidth rectangle chosen by
' jisyakubetu2, and a third draws dashed lines at the quarter points of that rectangle in both
' directions. Shapes are drawn in the incoming transform, while each label is drawn between two
' ScaleTransform(1, -1) calls: the first negates y for the text and the second restores the
' transform. Sizes follow YousiBairitu and colors follow the color-print checkbox, and the fields
' 文字, h1 and h2 are scratch values overwritten on every call.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bounds used by 図要素描画08: 長辺Y limits the horizontal lines along x and 短辺X limits the vertical
    ''' lines along y. They are read here but not assigned, so they must hold numbers before that
    ''' routine runs.
    ''' </summary>
    Dim 長辺Y As Object
    Dim 短辺X As Object
    ''' <summary>
    ''' Results of the quarter-point calculation; 図要素描画08 fills them with x positions first, then
    ''' overwrites them with y positions.
    ''' </summary>
    Dim h1 As Object
    Dim h2 As Object
    ''' <summary>
    ''' Selects the corner ringed by 室内壁: 1 to 4 pick (X1,Y1), (X1,Y2), (X2,Y2) and (X2,Y1); 0
    ''' returns early and any other value falls through every branch, so nothing is drawn.
    ''' </summary>
    Dim jisyakubetu2 As Object
    Dim 文字 As String

    ''' <summary>
    ''' Marks the Jusin point and then the Gosin point for the current bpn, red then blue when
    ''' printing in color, and puts each label to the left of its symbol.
    ''' </summary>
    Private Sub 図要素描画15(ByVal ｇ As System.Drawing.Graphics)
        Dim P6 As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim b6 As SolidBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        Dim XY6(4) As Single
        Dim j3 As Single
        j3 = 9
        Dim F1 As Font = New Font(ma.mh.InsatuFont, j3, FontStyle.Regular)
        Dim s4, s5 As Single

        Dim sf As StringFormat = New StringFormat()

        ' The 9-point font above is replaced here. At YousiBairitu 1.4 the size becomes Fix(800 / 1.4) =
        ' 571.
        j3 = 800
        If YousiBairitu = 1.4 Then j3 = Fix(j3 / 1.4)
        ' Chooses between two font families by comparing the configured print font with ma.ml.Ό;
        ' the size j3 computed above is used in both cases.
        If ma.mh.InsatuFont = ma.ml.Ό Then
            F1 = New Font(ma.ml.kty, j3, FontStyle.Regular)
        Else
            F1 = New Font(ma.ml.nri, j3, FontStyle.Regular)
        End If
        If Checkカラー印刷.Checked = True Then
            P6 = New Pen(Brushes.Red)
            b6 = New SolidBrush(Drawing.Color.Red)
        Else
            P6 = New Pen(Brushes.Black)
            b6 = New SolidBrush(Drawing.Color.Black)
        End If

        ' At YousiBairitu 1.4 the marker shrinks by about the same factor: radius 70 instead of 100, cross
        ' arms 140 instead of 200, pen 20 instead of 30.
        If YousiBairitu = 1.4 Then
            P6.Width = 20
            ' Int floors the stored coordinate, so 1234.7 becomes 1234 and the symbol is centred
            ' on a whole unit.
            XY6(1) = Int(ma.mh.JusinX(bpn))
            XY6(2) = Int(ma.mh.JusinY(bpn))
            ｇ.DrawEllipse(P6, XY6(1) - 70, XY6(2) - 70, 140, 140)
            ｇ.DrawLine(P6, XY6(1), XY6(2) - 140, XY6(1), XY6(2) + 140)   '直線
            ｇ.DrawLine(P6, XY6(1) - 140, XY6(2), XY6(1) + 140, XY6(2))   '直線
        Else
            P6.Width = 30
            XY6(1) = Int(ma.mh.JusinX(bpn))
            XY6(2) = Int(ma.mh.JusinY(bpn))
            ｇ.DrawEllipse(P6, XY6(1) - 100, XY6(2) - 100, 200, 200)
            ｇ.DrawLine(P6, XY6(1), XY6(2) - 200, XY6(1), XY6(2) + 200)   '直線
            ｇ.DrawLine(P6, XY6(1) - 200, XY6(2), XY6(1) + 200, XY6(2))   '直線
        End If

        ''文字
        ｇ.ScaleTransform(1, -1)

        文字 = ma.ml.Πе
        ' Measured in the flipped frame with a 1000-unit layout width, so a longer string would
        ' wrap and the returned size would be that of the wrapped block.
        Dim stringSize As SizeF = ｇ.MeasureString(文字, F1, 1000, sf)

        ' The label's right edge ends 200 units left of the point, which is the full arm length at
        ' normal scale and clears the 140 arm at scale 1.4.
        s4 = Int(ma.mh.JusinX(bpn)) - stringSize.Width - 200
        ' With y negated, -Y minus half the height centres the text on the point; for Y = 5000 and
        ' a height of 600 the top is -5300.
        s5 = -Int(ma.mh.JusinY(bpn)) - stringSize.Height / 2
        ｇ.DrawString(文字, F1, b6, s4, s5)
        ｇ.ScaleTransform(1, -1)
        ' A new pen replaces the first one, so the width has to be set again in the branch below.
        If Checkカラー印刷.Checked = True Then
            P6 = New Pen(Brushes.Blue)
            b6 = New SolidBrush(Drawing.Color.Blue)
        Else
            P6 = New Pen(Brushes.Black)
            b6 = New SolidBrush(Drawing.Color.Black)
        End If
        If YousiBairitu = 1.4 Then
            P6.Width = 20
            XY6(1) = Int(ma.mh.GosinX(bpn))
            XY6(2) = Int(ma.mh.GosinY(bpn))
            ｇ.DrawEllipse(P6, XY6(1) - 70, XY6(2) - 70, 140, 140)
            ｇ.DrawLine(P6, XY6(1), XY6(2) - 140, XY6(1), XY6(2) + 140)   '直線
            ｇ.DrawLine(P6, XY6(1) - 140, XY6(2), XY6(1) + 140, XY6(2))   '直線
        Else
            P6.Width = 30
            XY6(1) = Int(ma.mh.GosinX(bpn))
            XY6(2) = Int(ma.mh.GosinY(bpn))
            ｇ.DrawEllipse(P6, XY6(1) - 100, XY6(2) - 100, 200, 200)
            ｇ.DrawLine(P6, XY6(1), XY6(2) - 200, XY6(1), XY6(2) + 200)   '直線
            ｇ.DrawLine(P6, XY6(1) - 200, XY6(2), XY6(1) + 200, XY6(2))   '直線
        End If

        ''文字
        ｇ.ScaleTransform(1, -1)
        文字 = ma.ml.Πж
        stringSize = ｇ.MeasureString(文字, F1, 1000, sf)

        s4 = Int(ma.mh.GosinX(bpn)) - stringSize.Width - 200
        s5 = -Int(ma.mh.GosinY(bpn)) - stringSize.Height / 2
        ｇ.DrawString(文字, F1, b6, s4, s5)
        ｇ.ScaleTransform(1, -1)

    End Sub

    ''' <summary>
    ''' Rings one corner of the MaxWidth rectangle with a radius-50 circle and puts the label 80
    ''' units off it horizontally and vertically, outside the rectangle when X1 &lt; X2 and Y1 &lt;
    ''' Y2.
    ''' </summary>
    Private Sub 室内壁(ByVal ｇ As System.Drawing.Graphics)
        Dim P6 As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim b6 As SolidBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim XY6(4) As Single
        Dim j3 As Single
        j3 = 9
        Dim F1 As Font = New Font(ma.mh.InsatuFont, j3, FontStyle.Regular)
        Dim s4, s5 As Single
        Dim sf As StringFormat = New StringFormat()

        ' Returns before any font is built when no corner is selected.
        If jisyakubetu2 = 0 Then Exit Sub

        j3 = 800
        If YousiBairitu = 1.4 Then j3 = Fix(j3 / 1.4)
        If ma.mh.InsatuFont = ma.ml.Ό Then
            F1 = New Font(ma.ml.kty, j3, FontStyle.Regular)
        Else
            F1 = New Font(ma.ml.nri, j3, FontStyle.Regular)
        End If
        文字 = ma.ml.lgw

        If jisyakubetu2 = 1 Then
            If Checkカラー印刷.Checked = True Then
                P6 = New Pen(Brushes.Red)
                b6 = New SolidBrush(Drawing.Color.Red)
            Else
                P6 = New Pen(Brushes.Black)
                b6 = New SolidBrush(Drawing.Color.Black)
            End If
            P6.Width = 30
            XY6(1) = ma.mh.MaxWidthX1(bpn)
            XY6(2) = ma.mh.MaxWidthY1(bpn)
            ｇ.DrawEllipse(P6, XY6(1) - 50, XY6(2) - 50, 100, 100)
            ''文字
            ｇ.ScaleTransform(1, -1)
            Dim stringSize As SizeF = ｇ.MeasureString(文字, F1, 1000, sf)
            s4 = ma.mh.MaxWidthX1(bpn) - stringSize.Width - 80
            ' In the flipped frame the top sits at -Y1 + 80, which is y = Y1 - 80 in the drawing
            ' frame, with the text running toward smaller y, so the label lies on the Y1 side away
            ' from Y2.
            s5 = -ma.mh.MaxWidthY1(bpn) + 80
            ｇ.DrawString(文字, F1, b6, s4, s5)
            ｇ.ScaleTransform(1, -1)
        ElseIf jisyakubetu2 = 2 Then
            If Checkカラー印刷.Checked = True Then
                P6 = New Pen(Brushes.Red)
                b6 = New SolidBrush(Drawing.Color.Red)
            Else
                P6 = New Pen(Brushes.Black)
                b6 = New SolidBrush(Drawing.Color.Black)
            End If
            P6.Width = 30
            XY6(1) = ma.mh.MaxWidthX1(bpn)
            XY6(2) = ma.mh.MaxWidthY2(bpn)
            ｇ.DrawEllipse(P6, XY6(1) - 50, XY6(2) - 50, 100, 100)
            ''文字
            ｇ.ScaleTransform(1, -1)
            Dim stringSize As SizeF = ｇ.MeasureString(文字, F1, 1000, sf)
            ' Right edge 80 units left of X1, as in case 1.
            s4 = ma.mh.MaxWidthX1(bpn) - 80 - stringSize.Width
            ' Bottom edge at -Y2 - 80 in the flipped frame, so in the drawing frame the label
            ' starts at Y2 + 80 and runs toward larger y.
            s5 = -ma.mh.MaxWidthY2(bpn) - 80 - stringSize.Height
            ｇ.DrawString(文字, F1, b6, s4, s5)
            ｇ.ScaleTransform(1, -1)
        ElseIf jisyakubetu2 = 3 Then
            If Checkカラー印刷.Checked = True Then
                P6 = New Pen(Brushes.Red)
                b6 = New SolidBrush(Drawing.Color.Red)
            Else
                P6 = New Pen(Brushes.Black)
                b6 = New SolidBrush(Drawing.Color.Black)
            End If
            P6.Width = 30
            XY6(1) = ma.mh.MaxWidthX2(bpn)
            XY6(2) = ma.mh.MaxWidthY2(bpn)
            ｇ.DrawEllipse(P6, XY6(1) - 50, XY6(2) - 50, 100, 100)
            ''文字
            ｇ.ScaleTransform(1, -1)
            Dim stringSize As SizeF = ｇ.MeasureString(文字, F1, 1000, sf)
            ' Cases 3 and 4 start the label 80 units right of X2, so its width is not subtracted.
            s4 = ma.mh.MaxWidthX2(bpn) + 80
            s5 = -ma.mh.MaxWidthY2(bpn) - 80 - stringSize.Height
            ｇ.DrawString(文字, F1, b6, s4, s5)
            ｇ.ScaleTransform(1, -1)
        ElseIf jisyakubetu2 = 4 Then
            If Checkカラー印刷.Checked = True Then
                P6 = New Pen(Brushes.Red)
                b6 = New SolidBrush(Drawing.Color.Red)
            Else
                P6 = New Pen(Brushes.Black)
                b6 = New SolidBrush(Drawing.Color.Black)
            End If
            P6.Width = 30
            XY6(1) = ma.mh.MaxWidthX2(bpn)
            XY6(2) = ma.mh.MaxWidthY1(bpn)
            ｇ.DrawEllipse(P6, XY6(1) - 50, XY6(2) - 50, 100, 100)
            ''文字
            ｇ.ScaleTransform(1, -1)
            Dim stringSize As SizeF = ｇ.MeasureString(文字, F1, 1000, sf)
            s4 = ma.mh.MaxWidthX2(bpn) + 80
            ' Same vertical rule as case 1, placing this label on the Y1 side.
            s5 = -ma.mh.MaxWidthY1(bpn) + 80
            ｇ.DrawString(文字, F1, b6, s4, s5)
            ｇ.ScaleTransform(1, -1)
        End If

    End Sub

    ''' <summary>
    ''' Draws two dashed vertical lines at one quarter and three quarters of the x span, then two
    ''' horizontal lines on the y span, each with a label; it does so only when the wall-ratio box
    ''' is checked and the floor-area box is not.
    ''' </summary>
    Private Sub 図要素描画08(ByVal ｇ As System.Drawing.Graphics)
        Dim P6 As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim b6 As SolidBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim XY6(4) As Single
        Dim j3 As Single
        j3 = 9
        Dim F1 As Font = New Font(ma.mh.InsatuFont, j3, FontStyle.Regular)
        Dim s4, s5 As Single
        Dim sf As StringFormat = New StringFormat()

        j3 = 800
        If YousiBairitu = 1.4 Then j3 = Fix(j3 / 1.4)
        If ma.mh.InsatuFont = ma.ml.Ό Then
            F1 = New Font(ma.ml.kty, j3, FontStyle.Regular)
        Else
            F1 = New Font(ma.ml.nri, j3, FontStyle.Regular)
        End If

        If Check壁率比.Checked = True And Check14床面積.Checked = False Then
            ' With equal bounds both quarter points coincide, so the routine draws nothing.
            If ma.mh.MaxWidthX1(bpn) = ma.mh.MaxWidthX2(bpn) Then Exit Sub
            If ma.mh.MaxWidthY1(bpn) = ma.mh.MaxWidthY2(bpn) Then Exit Sub

            If ma.mh.MaxWidthX1(bpn) < ma.mh.MaxWidthX2(bpn) Then
                ' h1 is the smaller bound plus a quarter of the span and h2 is the larger bound
                ' minus a quarter. X1 = 1000 and X2 = 9000 give 3000 and 7000; X1 = 0 and X2 = 10
                ' give Fix(2.5) = 2 and Fix(7.5) = 7. The Else branch swaps the roles, so the
                ' order of the bounds does not matter.
                h1 = Fix((ma.mh.MaxWidthX2(bpn) - ma.mh.MaxWidthX1(bpn)) / 4 + ma.mh.MaxWidthX1(bpn))
                h2 = Fix(ma.mh.MaxWidthX2(bpn) - (ma.mh.MaxWidthX2(bpn) - ma.mh.MaxWidthX1(bpn)) / 4)
            Else
                h1 = Fix((ma.mh.MaxWidthX1(bpn) - ma.mh.MaxWidthX2(bpn)) / 4 + ma.mh.MaxWidthX2(bpn))
                h2 = Fix(ma.mh.MaxWidthX1(bpn) - (ma.mh.MaxWidthX1(bpn) - ma.mh.MaxWidthX2(bpn)) / 4)
            End If
            If Checkカラー印刷.Checked = True Then
                P6 = New Pen(ColorTranslator.FromOle(RGB(105, 51, 0)))
                b6 = New SolidBrush(ColorTranslator.FromOle(RGB(105, 51, 0)))
            Else
                P6 = New Pen(Brushes.Black)
                b6 = New SolidBrush(Drawing.Color.Black)
            End If

            XY6(1) = h1
            XY6(2) = -短辺X
            XY6(3) = h1
            XY6(4) = 短辺X
            ' Width and dash style are set once and carry over to the second vertical line.
            P6.Width = 40
            P6.DashStyle = Drawing2D.DashStyle.Dash
            ｇ.DrawLine(P6, XY6(1), XY6(2), XY6(3), XY6(4))   '直線
            XY6(1) = h2
            XY6(2) = -短辺X
            XY6(3) = h2
            XY6(4) = 短辺X
            ｇ.DrawLine(P6, XY6(1), XY6(2), XY6(3), XY6(4))   '直線
            ''文字
            ｇ.ScaleTransform(1, -1)
            文字 = ma.ml.Πд
            ' The layout width here is 2000 rather than 1000.
            Dim stringSize As SizeF = ｇ.MeasureString(文字, F1, 2000, sf)
            ' Centres the label on the line horizontally.
            s4 = h1 - stringSize.Width / 2
            ' -短辺X + 50 in the flipped frame is y = 短辺X - 50, so the label starts 50 units in from
            ' the upper end of the line and runs toward smaller y.
            s5 = -短辺X + 50
            ｇ.DrawString(文字, F1, b6, s4, s5)
            stringSize = ｇ.MeasureString(文字, F1, 2000, sf)
            s4 = h2 - stringSize.Width / 2
            s5 = -短辺X + 50
            ｇ.DrawString(文字, F1, b6, s4, s5)
            ｇ.ScaleTransform(1, -1)

            ' Repeats the quarter calculation on the Y bounds and overwrites h1 and h2, so the x
            ' positions above are lost from here on.
            If ma.mh.MaxWidthY1(bpn) < ma.mh.MaxWidthY2(bpn) Then
                h1 = Fix((ma.mh.MaxWidthY2(bpn) - ma.mh.MaxWidthY1(bpn)) / 4 + ma.mh.MaxWidthY1(bpn))
                h2 = Fix(ma.mh.MaxWidthY2(bpn) - (ma.mh.MaxWidthY2(bpn) - ma.mh.MaxWidthY1(bpn)) / 4)
            Else
                h1 = Fix((ma.mh.MaxWidthY1(bpn) - ma.mh.MaxWidthY2(bpn)) / 4 + ma.mh.MaxWidthY2(bpn))
                h2 = Fix(ma.mh.MaxWidthY1(bpn) - (ma.mh.MaxWidthY1(bpn) - ma.mh.MaxWidthY2(bpn)) / 4)
            End If
            ' These are new pens, so width and dash style are set again below.
            If Checkカラー印刷.Checked = True Then
                P6 = New Pen(ColorTranslator.FromOle(RGB(105, 51, 0)))
                b6 = New SolidBrush(ColorTranslator.FromOle(RGB(105, 51, 0)))
            Else
                P6 = New Pen(Brushes.Black)
                b6 = New SolidBrush(Drawing.Color.Black)
            End If
            ' Horizontal lines run from x = -長辺Y to 長辺Y, at y = h1 and then y = h2.
            XY6(1) = -長辺Y
            XY6(2) = h1
            XY6(3) = 長辺Y
            XY6(4) = h1
            P6.Width = 40
            P6.DashStyle = Drawing2D.DashStyle.Dash
            ｇ.DrawLine(P6, XY6(1), XY6(2), XY6(3), XY6(4))   '直線
            XY6(1) = -長辺Y
            XY6(2) = h2
            XY6(3) = 長辺Y
            XY6(4) = h2
            ｇ.DrawLine(P6, XY6(1), XY6(2), XY6(3), XY6(4))   '直線
            ''文字
            ｇ.ScaleTransform(1, -1)
            文字 = ma.ml.Πд
            stringSize = ｇ.MeasureString(文字, F1, 2000, sf)

            ' Labels start 150 units in from the left end of each line and are centred on it
            ' vertically through -h minus half the text height.
            s4 = -Int(長辺Y) + 150
            s5 = -h1 - stringSize.Height / 2
            ｇ.DrawString(文字, F1, b6, s4, s5)
            stringSize = ｇ.MeasureString(文字, F1, 2000, sf)
            s4 = -長辺Y + 150
            s5 = -h2 - stringSize.Height / 2
            ｇ.DrawString(文字, F1, b6, s4, s5)
            ｇ.ScaleTransform(1, -1)
        End If

    End Sub


End Class
