' Draws a scaled print frame, with axes and optional grid, onto a Graphics passed in. DrowOut
' first picks a scale from the four extents in ma.mh.MaxWidthX1/X2/Y1/Y2(1) and sets the frame
' half-sizes cx and cy. It then moves the origin to the centre of a widthZ by heightZ area and
' flips Y so that positive values go up. When ma.mh.GRIDinsatuCHK is False it draws the frame, the
' centre lines, two captions, tick labels on every other grid step and, if ticked, dotted grid
' lines. widthZ, heightZ and bairitu must be set before the call.
Imports System.Math

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pixel size of the drawing area, whose centre becomes the origin; they must be set before
    ''' DrowOut runs.
    ''' </summary>
    Dim widthZ, heightZ As Integer
    ''' <summary>
    ''' Frame half-width, frame half-height and drawing scale; DrowOut sets all three on each call.
    ''' </summary>
    Dim cx, cy, scale As Object
    Dim scalex As Double
    ''' <summary>
    ''' Compared with 1.4; when equal, both font sizes are divided by 1.4.
    ''' </summary>
    Dim bairitu As Object
    Dim sc2 As String


    ''' <summary>
    ''' Leaves gr translated and scaled when it returns, so anything drawn later on gr uses the
    ''' frame's coordinates.
    ''' </summary>
    Private Sub DrowOut(ByVal gr As Graphics)


        Dim hr As Pen
        Dim myfont As System.Drawing.Font
        Dim Brush As System.Drawing.SolidBrush
        Dim s As Single



        hr = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0))) '色はblack
        Brush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        s = 9
        myfont = New Font(ma.mh.InsatuFont, s, FontStyle.Regular)
        Dim et As Single
        Dim ey As Single
        Dim sf As New StringFormat
        Dim Bf(4) As Single
        Dim strSize As SizeF
        Dim scaleTmp As Object
        scalex = 0.000001
        scale = 1
        ' This branch runs when the extents fit inside ±13000 in X and ±8000 in Y. It takes the
        ' smallest spare fraction as scaleTmp, with X measured against 15000 and Y against 10000.
        If ma.mh.MaxWidthX1(1) > -13000 And ma.mh.MaxWidthX2(1) < 13000 And ma.mh.MaxWidthY1(1) > -8000 And ma.mh.MaxWidthY2(1) < 8000 Then

            'まず横幅大きい場合の比較
            scaleTmp = (13000 - Math.Abs(ma.mh.MaxWidthX1(1))) / 15000
            If scaleTmp > (13000 - Math.Abs(ma.mh.MaxWidthX2(1))) / 15000 Then
                scaleTmp = (13000 - Math.Abs(ma.mh.MaxWidthX2(1))) / 15000
            End If
            'まず横幅大きい場合の比較
            'つぎに縦幅大きい場合の比較
            If scaleTmp > (8000 - Math.Abs(ma.mh.MaxWidthY1(1))) / 10000 Then
                scaleTmp = (8000 - Math.Abs(ma.mh.MaxWidthY1(1))) / 10000
            End If
            If scaleTmp > (8000 - Math.Abs(ma.mh.MaxWidthY2(1))) / 10000 Then
                scaleTmp = (8000 - Math.Abs(ma.mh.MaxWidthY2(1))) / 10000

            End If
            'つぎに縦幅大きい場合の比較
            scale = 1 / (1 - scaleTmp)
            ' Example: X extents ±10000 and Y extents ±5000 give margins of 0.2 and 0.3. scaleTmp
            ' is 0.2 and scale is 1.25, so cx = 12000 and cy = 8000, and the frame encloses the
            ' extents with room to spare.
            cx = 15000 / scale
            cy = 10000 / scale
        Else

            ' Here the largest overshoot past 13000 or 8000 is taken instead, and the frame grows
            ' by that fraction.
            scaleTmp = (Math.Abs(ma.mh.MaxWidthX1(1)) - 13000) / 15000
            If scaleTmp < (Math.Abs(ma.mh.MaxWidthX2(1)) - 13000) / 15000 Then
                scaleTmp = (Math.Abs(ma.mh.MaxWidthX2(1)) - 13000) / 15000
            End If
            '先に縦がおさまるかを確認して、それぞれ拡大率を計算
            If scaleTmp < (Math.Abs(ma.mh.MaxWidthY1(1)) - 8000) / 10000 Then
                scaleTmp = (Math.Abs(ma.mh.MaxWidthY1(1)) - 8000) / 10000
            End If
            If scaleTmp < (Math.Abs(ma.mh.MaxWidthY2(1)) - 8000) / 10000 Then
                scaleTmp = (Math.Abs(ma.mh.MaxWidthY2(1)) - 8000) / 10000
            End If

            ' Example: an X2 of 16000 gives scaleTmp = 0.2 (if no Y overshoot is larger). scale is
            ' then about 0.833, so cx = 18000 and cy = 12000.
            scale = 1 / (1 + scaleTmp)
            cx = 15000 / scale
            cy = 10000 / scale
        End If
        ' Turns frame units into device units; 1.25 becomes 0.014375.
        scale = scale * 0.0115
        gr.TranslateTransform(CSng(widthZ / 2), CSng(heightZ / 2 + 13))
        ' The negative Y factor makes Y grow upward on the page.
        gr.ScaleTransform(scale, -scale)
        ' Waits 100 ms and then pumps pending window messages before drawing starts.
        System.Threading.Thread.Sleep(100)
        Application.DoEvents()
        ' The whole frame, label and grid block runs only when this flag is False. Otherwise only
        ' the initial pen, brush and font are disposed.
        If ma.mh.GRIDinsatuCHK = False Then
            Bf(1) = cx
            Bf(2) = cy

            hr.Dispose()
            ' The colour choice only changes the pen colour; widths and dash styles are the same
            ' in both branches.
            If Checkカラー印刷.Checked = True Then
                hr = New Pen(Brushes.Orange)
                hr.Width = 30
                hr.DashStyle = Drawing.Drawing2D.DashStyle.Solid
                gr.DrawLine(hr, -Bf(1), Bf(2), -Bf(1), -Bf(2))
                gr.DrawLine(hr, Bf(1), Bf(2), Bf(1), -Bf(2))
                gr.DrawLine(hr, -Bf(1), -Bf(2), Bf(1), -Bf(2))
                gr.DrawLine(hr, -Bf(1), Bf(2), Bf(1), Bf(2))
                hr.Width = 20
                hr.DashStyle = Drawing.Drawing2D.DashStyle.DashDot
                gr.DrawLine(hr, 0, Bf(2), 0, -Bf(2))
                gr.DrawLine(hr, -Bf(1), 0, Bf(1), 0)
            Else
                hr = New Pen(Brushes.Black)
                hr.Width = 30
                hr.DashStyle = Drawing.Drawing2D.DashStyle.Solid
                gr.DrawLine(hr, -Bf(1), Bf(2), -Bf(1), -Bf(2))
                gr.DrawLine(hr, Bf(1), Bf(2), Bf(1), -Bf(2))
                gr.DrawLine(hr, -Bf(1), -Bf(2), Bf(1), -Bf(2))
                gr.DrawLine(hr, -Bf(1), Bf(2), Bf(1), Bf(2))
                hr.Width = 20
                hr.DashStyle = Drawing.Drawing2D.DashStyle.DashDot
                gr.DrawLine(hr, 0, Bf(2), 0, -Bf(2))
                gr.DrawLine(hr, -Bf(1), 0, Bf(1), 0)

            End If
            '枠用パラメータ
            '中心と枠の描画
            '0－枠線
            '1－中心線
            Brush.Dispose()
            myfont.Dispose()
            If Checkカラー印刷.Checked = True Then
                Brush = New SolidBrush(Color.Red)
            Else
                Brush = New SolidBrush(Color.Black)
            End If


            ' Flips Y back so text is not drawn upside down. After this, positive Y points down,
            ' so cy is the bottom edge.
            gr.ScaleTransform(1, -1)
            ' scale is already tiny, so the size stays near 900. With scale 0.014375 it is about
            ' 887.2, and under bairitu 1.4 Fix gives 633.
            s = 900 / (1 + scale)

            If bairitu = 1.4 Then
                'A4の時は倍率1.4をかける
                s = Fix(s / 1.4)
            End If

            If ma.mh.InsatuFont = ma.ml.Ό() Then
                myfont = New Font(ma.ml.kty(), s, FontStyle.Regular)
            Else
                myfont = New Font(ma.ml.nri(), s, FontStyle.Regular)
            End If

            sc2 = ma.ml.nrk()
            strSize = gr.MeasureString(sc2, myfont, 2000, sf)
            ' Centres the first caption horizontally on PLeft and places it just below the bottom
            ' edge.
            et = ma.mh.PLeft - strSize.Width / 2
            ey = cy + strSize.Height / 2

            gr.DrawString(sc2, myfont, Brush, et, ey)
            sc2 = ma.ml.nrl()
            strSize = gr.MeasureString(sc2, myfont, 2000, sf)
            ' Places the second caption 100 units right of the frame, centred vertically on the
            ' horizontal axis.
            et = ma.mh.PLeft + cx + 100
            ey = -strSize.Height / 2
            gr.DrawString(sc2, myfont, Brush, et, ey)
            ' Restores the Y-up transform before the tick loops.
            gr.ScaleTransform(1, -1)


            Brush.Dispose()
            myfont.Dispose()
            Brush = New SolidBrush(Color.Black)

            s = 600 / (1 + scale)

            If bairitu = 1.4 Then
                'A4の時は倍率1.4をかける

                s = Fix(s / 1.4)
            End If

            If ma.mh.InsatuFont = ma.ml.Ό() Then
                myfont = New Font(ma.ml.kty(), s, FontStyle.Regular)
            Else
                myfont = New Font(ma.ml.nri(), s, FontStyle.Regular)
            End If


            Dim N1 As Integer
            Dim N2 As Integer
            Dim sc As Single
            ' N1 starts at 1, so odd N2 values only reset it and skip. Labels and grid lines
            ' therefore appear only on even multiples of the grid step.
            N1 = 1
            For N2 = 1 To 100
                ' Example: GRID "1000" with cx 12000 labels ±2000, ±4000 up to ±12000, then stops
                ' when N2 = 13 gives 13000. If Val returns 0, sc stays 0 and all 100 passes run.
                sc = Int(N2 * Val(ma.mh.GRID))
                If sc > cx Then Exit For
                If N1 = 0 Then
                    N1 = 1
                    gr.ScaleTransform(1, -1)
                    sc2 = sc

                    strSize = gr.MeasureString(sc2, myfont, 2000, sf)
                    et = ma.mh.PLeft + sc - strSize.Width / 2
                    ey = cy + strSize.Height / 2
                    gr.DrawString(sc2, myfont, Brush, et, ey)

                    sc2 = -sc
                    strSize = gr.MeasureString(sc2, myfont, 2000, sf)
                    et = ma.mh.PLeft - sc - strSize.Width / 2
                    ey = cy + strSize.Height / 2
                    gr.DrawString(sc2, myfont, Brush, et, ey)

                    gr.ScaleTransform(1, -1)
                Else
                    N1 = 0
                    Continue For
                End If
                ' This runs only on labelled passes, because the Continue For skips odd ones.
                If Checkグリッド印刷.Checked = True Then
                    hr.Dispose()
                    hr = New Pen(Brushes.Black)
                    hr.DashStyle = Drawing.Drawing2D.DashStyle.Dot
                    hr.Width = 10
                    Bf(1) = cx
                    Bf(2) = cy
                    Bf(3) = sc
                    gr.DrawLine(hr, Bf(3), -Bf(2), Bf(3), Bf(2))
                    gr.DrawLine(hr, -Bf(3), -Bf(2), -Bf(3), Bf(2))
                End If
            Next

            N1 = 1
            For N2 = 1 To 100
                sc = Int(N2 * Val(ma.mh.GRID))
                If sc > cy Then Exit For
                If N1 = 0 Then
                    N1 = 1
                    gr.ScaleTransform(1, -1)
                    sc2 = sc
                    strSize = gr.MeasureString(sc2, myfont, 2000, sf)
                    et = ma.mh.PLeft + cx + 100
                    ' Y is still flipped here, so the positive label goes at -sc, which is above
                    ' the centre line.
                    ey = -sc - Math.Round(strSize.Height / 2, 1)
                    gr.DrawString(sc2, myfont, Brush, et, ey)

                    sc2 = -sc
                    strSize = gr.MeasureString(sc2, myfont, 2000, sf)
                    et = ma.mh.PLeft + cx + 100
                    ey = sc - Math.Round(strSize.Height / 2, 1)
                    gr.DrawString(sc2, myfont, Brush, et, ey)
                    gr.ScaleTransform(1, -1)
                Else
                    N1 = 0
                    Continue For
                End If
                If Checkグリッド印刷.Checked = True Then
                    hr.Dispose()
                    hr = New Pen(Brushes.Black)
                    hr.DashStyle = Drawing.Drawing2D.DashStyle.Dot
                    hr.Width = 10
                    Bf(1) = cx
                    Bf(2) = cy
                    Bf(3) = sc
                    gr.DrawLine(hr, -Bf(1), Bf(3), Bf(1), Bf(3))
                    gr.DrawLine(hr, -Bf(1), -Bf(3), Bf(1), -Bf(3))
                End If
            Next

        End If

        ''作図終わり  

        hr.Dispose()
        ' Disposes whichever pen, brush and font are current: either the ones from the start or
        ' the last ones made inside the frame block.
        Brush.Dispose()
        myfont.Dispose()
    End Sub
End Class
