' Draws a printed coordinate frame onto a Graphics surface measured in millimetres: a solid
' border, dash-dot centre axes, dotted grid lines and numeric labels, sized so that the layout
' extents fit on the page. グリッド作図 chooses a half-extent (x1, y1) and a scale factor (ZmY0), keeps
' them in fields, and leaves the page transform in world units with y pointing up. s later
' reverses that transform using the same fields, so it must be called after グリッド作図 and before PrW,
' PrH or ZmY0 change. tnl exits the application once more than one hour has passed since chkdt1.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Dim x1 As Object
    Dim y1 As Object '作図範囲用
    ''' <summary>
    ''' ZmX0 holds the largest amount by which an extent passes ±9000; ZmY0 is the
    ''' world-to-millimetre scale that s divides by.
    ''' </summary>
    Dim ZmX0, ZmY0 As Object  '範囲設定時演算時使用

    Dim PrW, PrH As Integer
    Dim chkdt1 As DateTime

    ''' <summary>
    ''' Compares the current time with chkdt1 plus one hour; if that time has passed, it shows an
    ''' error box, sets the flag and exits the application.
    ''' </summary>
    Private Sub tnl()
        Dim dt1, dt2 As DateTime
        dt1 = chkdt1.AddHours(1)
        dt2 = DateTime.Now

        If DateTime.Compare(dt2, dt1) > 0 Then
            MessageBox.Show(ma.ml.nrm, ma.ml.ªу, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ma.mh.接続稼働Chk = True
            Application.Exit()
        End If

    End Sub
    Public Sub グリッド作図(ByVal g As System.Drawing.Graphics)

        Dim BackBrush As SolidBrush
        Dim linePen As Pen

        Dim pf As Single

        Dim Rct2(4) As Single

        Dim wrk1, wrk2 As Single

        Dim cnt1, cnt2 As Integer


        Dim fu As Font


        linePen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        BackBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        pf = 9

        fu = New Font(ma.mh.InsatuFont, pf, FontStyle.Regular)


        Dim wd, ht As Single

        Dim sf As New StringFormat
        Dim dtSize As SizeF

        Dim DrawTex As String

        '-------------------------------------------------------------------------------------------------
        g.PageUnit = GraphicsUnit.Millimeter


        '再表示範囲設定 '対象範囲を人が入力したときの処理に使用 

        '再表示範囲設定
        If ma.mh.ベタ基礎印刷Chk = True Then
            PrW = ma.mh.ベタ基礎印刷PrWidth
            PrH = ma.mh.ベタ基礎印刷PrHeight
        End If

        ' With all extents inside ±9000 the frame is ±10000 and the scale is 1 × 0.0085, so 10000
        ' units map to 85 mm from the centre.
        ZmY0 = 1


        If (ma.mh.MaxWidthX1(1) > -9000) And _
           (ma.mh.MaxWidthX2(1) < 9000) And _
           (ma.mh.MaxWidthY1(1) > -9000) And _
           (ma.mh.MaxWidthY2(1) < 9000) Then


            x1 = 10000
            y1 = 10000
        Else

            ' Takes the largest overshoot beyond 9000, rounds it down to whole thousands and adds
            ' 1000. Example: a largest extent of 12500 gives 3500, then x1 = 10000 + 3000 + 1000 =
            ' 14000 and ZmY0 = 10000/14000 × 0.0085 ≈ 0.00607.
            ZmX0 = Math.Abs(ma.mh.MaxWidthX1(1)) - 9000
            If ZmX0 < Math.Abs(ma.mh.MaxWidthX2(1)) - 9000 Then
                ZmX0 = Math.Abs(ma.mh.MaxWidthX2(1)) - 9000
            End If
            If ZmX0 < Math.Abs(ma.mh.MaxWidthY1(1)) - 9000 Then
                ZmX0 = Math.Abs(ma.mh.MaxWidthY1(1)) - 9000
            End If
            If ZmX0 < Math.Abs(ma.mh.MaxWidthY2(1)) - 9000 Then
                ZmX0 = Math.Abs(ma.mh.MaxWidthY2(1)) - 9000
            End If


            x1 = 10000 + Fix(ZmX0 / 1000) * 1000 + 1000
            y1 = 10000 + Fix(ZmX0 / 1000) * 1000 + 1000

            ZmY0 = 10000 / x1
        End If


        ZmY0 = ZmY0 * 0.0085

        ' Places the origin at the page centre, 33 mm above the middle, then scales with a
        ' negative y factor so that world y increases upward.
        g.TranslateTransform(CSng(PrW / 2), CSng(PrH / 2 - 33))
        g.ScaleTransform(CSng(ZmY0), CSng(-ZmY0))

        '再表示時再表示範囲を超える物が含まれた時
        System.Threading.Thread.Sleep(100)
        Application.DoEvents()
        Rct2(1) = Int(x1)
        Rct2(2) = Int(y1)


        linePen.Dispose()
        linePen = New Pen(Brushes.Black)

        linePen.Width = 30
        linePen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid


        ' Border lines at ±x1 and ±y1, drawn in world units.
        g.DrawLine(linePen, -Rct2(1), Rct2(2), -Rct2(1), -Rct2(2))
        g.DrawLine(linePen, Rct2(1), Rct2(2), Rct2(1), -Rct2(2))
        g.DrawLine(linePen, -Rct2(1), -Rct2(2), Rct2(1), -Rct2(2))
        g.DrawLine(linePen, -Rct2(1), Rct2(2), Rct2(1), Rct2(2))


        linePen.Width = 20
        linePen.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot

        g.DrawLine(linePen, 0, Rct2(2), 0, -Rct2(2))
        g.DrawLine(linePen, -Rct2(1), 0, Rct2(1), 0)

        BackBrush.Dispose()
        BackBrush = New SolidBrush(Color.Black)

        ' Flips y back to pointing down so text is not drawn mirrored; every flip for text is
        ' paired with a second flip before lines are drawn again.
        g.ScaleTransform(1, -1)

        ' The font size is given in world units. At ZmY0 = 0.0085 it is about 892, which shrinks
        ' to a few millimetres on paper.
        pf = (900 / (1 + ZmY0))
        fu.Dispose()

        If ma.mh.InsatuFont = ma.ml.Ό Then
        fu = New Font(ma.ml.kty, pf, FontStyle.Regular)
        Else
        fu = New Font(ma.ml.nri, pf, FontStyle.Regular)
        End If
        DrawTex = ma.ml.nrk
        dtSize = g.MeasureString(DrawTex, fu, 2000, sf)
        ' In the y-down space, y1 + h/2 places this label below the bottom edge, centred on PLeft;
        ' the next label sits 100 units right of the frame on the x axis.
        wd = ma.mh.PLeft - (dtSize.Width / 2)
        ht = y1 + (dtSize.Height / 2)

        g.DrawString(DrawTex, fu, BackBrush, wd, ht)

        DrawTex = ma.ml.nrl
        dtSize = g.MeasureString(DrawTex, fu, 2000, sf)
        wd = ma.mh.PLeft + x1 + 100
        ht = -dtSize.Height / 2

        g.DrawString(DrawTex, fu, BackBrush, wd, ht)


        g.ScaleTransform(1, -1)


        BackBrush.Dispose()
        BackBrush = New SolidBrush(Color.Black)

        pf = (600 / (1 + ZmY0))
        fu.Dispose()

        '分割枠1
        If ma.mh.InsatuFont = ma.ml.Ό Then
        fu = New Font(ma.ml.kty, pf, FontStyle.Regular)
        Else
        fu = New Font(ma.ml.nri, pf, FontStyle.Regular)
        End If

        ' Because cnt2 starts at 1, the first pass only clears it and skips. Only every second
        ' multiple of GRID gets a line and labels, so GRID = 500 draws at 1000, 2000 and so on up
        ' to x1.
        cnt2 = 1

        For cnt1 = 1 To 100

            ' Val turns GRID into a number. If it gives 0, wrk1 stays 0, the exit test never
            ' fires, and the loop runs all 100 passes.
            wrk1 = Int(cnt1 * Val(ma.mh.GRID))
            If wrk1 > x1 Then Exit For

            If cnt2 = 0 Then
                cnt2 = 1

                g.ScaleTransform(1, -1)

                DrawTex = wrk1
                dtSize = g.MeasureString(DrawTex, fu, 2000, sf)
                ' The text x positions are shifted by PLeft, while the grid lines are not.
                wd = ma.mh.PLeft + wrk1 - (dtSize.Width / 2)
                ht = y1 + (dtSize.Height / 2)
                g.DrawString(DrawTex, fu, BackBrush, wd, ht)

                DrawTex = -wrk1
                dtSize = g.MeasureString(DrawTex, fu, 2000, sf)
                wd = ma.mh.PLeft - wrk1 - (dtSize.Width / 2)
                ht = y1 + (dtSize.Height / 2)

                g.DrawString(DrawTex, fu, BackBrush, wd, ht)
                g.ScaleTransform(1, -1)

            Else
                cnt2 = 0
                GoTo jmpNext1
            End If

            linePen.Dispose()
            linePen = New Pen(Brushes.Black)
            linePen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot

            linePen.Width = 10

            Rct2(1) = x1
            Rct2(2) = y1

            Rct2(3) = wrk1

            ' Draws mirrored dotted verticals at +wrk1 and −wrk1 across the full frame height.
            g.DrawLine(linePen, Rct2(3), -Rct2(2), Rct2(3), Rct2(2))
            g.DrawLine(linePen, -Rct2(3), -Rct2(2), -Rct2(3), Rct2(2))
jmpNext1:
        Next
        cnt2 = 1

        For cnt1 = 1 To 100

            wrk1 = Int(cnt1 * Val(ma.mh.GRID))
            If wrk1 > y1 Then Exit For

            If cnt2 = 0 Then
                cnt2 = 1


                g.ScaleTransform(1, -1)


                DrawTex = wrk1
                dtSize = g.MeasureString(DrawTex, fu, 2000, sf)

                wd = ma.mh.PLeft + x1 + 100
                ' In the y-down space, −wrk1 is the position of the +wrk1 grid line, so each label
                ' lines up with its line, to the right of the frame.
                ht = -wrk1 - (dtSize.Height / 2)
                g.DrawString(DrawTex, fu, BackBrush, wd, ht)

                DrawTex = -wrk1
                dtSize = g.MeasureString(DrawTex, fu, 2000, sf)
                wd = ma.mh.PLeft + x1 + 100
                ht = wrk1 - (dtSize.Height / 2)
                g.DrawString(DrawTex, fu, BackBrush, wd, ht)
                g.ScaleTransform(1, -1)

            Else
                cnt2 = 0
                GoTo jmpNext2
            End If

            linePen.Dispose()
            linePen = New Pen(Brushes.Black)
            linePen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot

            linePen.Width = 10

            Rct2(1) = x1
            Rct2(2) = y1

            Rct2(3) = wrk1

            ' Draws mirrored dotted horizontals at +wrk1 and −wrk1 across the full frame width.
            g.DrawLine(linePen, -Rct2(1), Rct2(3), Rct2(1), Rct2(3))
            g.DrawLine(linePen, -Rct2(1), -Rct2(3), Rct2(1), -Rct2(3))
jmpNext2:
        Next

        linePen.Dispose()
        BackBrush.Dispose()
        fu.Dispose()

    End Sub

    ''' <summary>
    ''' Reverses グリッド作図's transform in the opposite order: first the scale, including the y flip,
    ''' then the translation. ZmY0 must be non-zero and unchanged since the drawing.
    ''' </summary>
    Private Sub s(ByVal g As System.Drawing.Graphics)

        g.ScaleTransform(CSng(1 / ZmY0), CSng(-1 / ZmY0))
        g.TranslateTransform(CSng(-PrW / 2), CSng(-PrH / 2 + 33))
        System.Threading.Thread.Sleep(100)
        Application.DoEvents()
    End Sub


End Class
