' Draws one print page's layout onto a Graphics whose y axis is flipped relative to text. It draws
' heavy wall segments selected from JusokuData, then two dashed lines at the quarter points
' between each pair of maximum widths, then two small tables of formatted values for the current
' カウンタ index. Kasutim1 reads form state (カウンタ, the centre coordinates, 拡大率 and the color-print
' checkbox) and writes スパン4, スパン5 and OutStr as it goes. Text is drawn between paired
' ScaleTransform(1, -1) calls so glyphs are not mirrored. If a pair of widths is equal, the method
' returns early and nothing after that point is drawn.
Imports System.Drawing.Drawing2D

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index into the per-index arrays (MaxWidthX1/2, MaxWidthY1/2, MaxTakakuMenseki) and the value
    ''' that JusokuData column 8 must match.
    ''' </summary>
    Private カウンタ As Integer
    Private 中心X座標
    Private 中心Y座標
    ''' <summary>
    ''' Hold the two quarter-point positions. They are computed for the YM pair and then overwritten
    ''' for the XC pair.
    ''' </summary>
    Private スパン4 As Object
    Private スパン5 As Object
    Private 拡大率
    Private OutStr As String

    ''' <summary>
    ''' Each pen, brush and font is disposed before it is replaced and on every exit path, so any
    ''' new early return must dispose the current three objects as well.
    ''' </summary>
    Private Sub Kasutim1(ByVal g As Graphics)

        Dim MyData(4) As Single
        Dim w As Integer
        Dim myFontSize As Single = 9
        Dim myPen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim mySS As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myFont As New Font(InsatuFont, myFontSize, FontStyle.Regular)
        Dim i As Integer
        Dim X座標 As Single
        Dim Y座標 As Single
        Dim n As Integer

        Dim Drawformat1 As New StringFormat
        Dim myStringSize As SizeF

        ' With n fixed at 1, the loop selects rows whose column 0 is 2, whose column 8 equals
        ' カウンタ, and whose column 9 is 2 on the first pass and 3 on the second. Rows with 3 are
        ' therefore drawn over those with 2.
        n = 1

        For j = 0 To 1

            '壁の描画
            For i = 1 To JusokuCount
                If JusokuData(i, 0) = 1 + n _
                        And JusokuData(i, 8) = カウンタ _
                        And JusokuData(i, 9) = (n * 2 + j) Then
                    ' The wall pen is rebuilt for each matching row at width 100: red for color
                    ' printing, mid gray otherwise.
                    myPen.Dispose()
                    If Checkカラー印刷.Checked = True Then
                        myPen = New Pen(Brushes.Red)
                    Else
                        myPen = New Pen(ColorTranslator.FromOle(RGB(128, 128, 128)))
                    End If
                    myPen.Width = 100
                    ' Columns 1 to 4 hold the segment end points as x1, y1, x2, y2, each truncated
                    ' to a whole number by Val then Int.
                    For w = 1 To 4
                        myData(w) = Int(Val(JusokuData(i, w)))
                    Next w
                    g.DrawLine(myPen, myData(1), _
                    myData(2), myData(3), myData(4))
                End If
            Next i
        Next j

        myFont.Dispose()
        ' The comparison with 1.4 is exact; when it holds, 800 / 1.4 = 571.43 is truncated to 571.
        myFontSize = 800
        If 拡大率 = 1.4 Then
            myFontSize = Fix(myFontSize / 1.4)
        End If
        ' Picks one of two font families from ml, depending on whether InsatuFont matches ml.Ό().
        If InsatuFont = ml.Ό() Then
            myFont = New Font(ml.kty(), myFontSize, FontStyle.Regular)
        Else
            myFont = New Font(ml.nri(), myFontSize, FontStyle.Regular)
        End If

        'XM　用
        If MaxWidthY1(カウンタ) = MaxWidthY2(カウンタ) Then
            ' Equal widths leave no span to divide, so the method stops here and skips the XC
            ' lines and both tables.
            myPen.Dispose()
            mySS.Dispose()
            myFont.Dispose()
            Exit Sub
        ElseIf MaxWidthY1(カウンタ) < MaxWidthY2(カウンタ) Then
            スパン4 = Fix((MaxWidthY2(カウンタ) - MaxWidthY1(カウンタ)) / 4 + MaxWidthY1(カウンタ))
            スパン5 = Fix(MaxWidthY2(カウンタ) - _
                (MaxWidthY2(カウンタ) - MaxWidthY1(カウンタ)) / 4)
        Else
            スパン4 = Fix((MaxWidthY1(カウンタ) - MaxWidthY2(カウンタ)) / 4 + MaxWidthY2(カウンタ))
            スパン5 = Fix(MaxWidthY1(カウンタ) - _
                (MaxWidthY1(カウンタ) - MaxWidthY2(カウンタ)) / 4)
        End If
        ' Both branches above put スパン4 a quarter of the way and スパン5 three quarters of the way
        ' from the smaller width to the larger. For example, widths 1000 and 3000 give 1000 +
        ' 2000/4 = 1500 and 3000 - 500 = 2500.
        myPen.Dispose()
        mySS.Dispose()

        If Checkカラー印刷.Checked = True Then
            myPen = New Pen(ColorTranslator.FromOle(RGB(105, 51, 0)))
            mySS = New SolidBrush(ColorTranslator.FromOle(RGB(105, 51, 0)))
        Else
            myPen = New Pen(Brushes.Black)
            mySS = New SolidBrush(Color.Black)
        End If


        ' A horizontal line at y = スパン4 runs from x = -中心Y座標 to +中心Y座標. The next line repeats it
        ' at スパン5 with the same dashed width-40 pen.
        MyData(1) = -中心Y座標
        MyData(2) = スパン4
        MyData(3) = 中心Y座標
        MyData(4) = スパン4
        myPen.Width = 40
        myPen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
        g.DrawLine(myPen, MyData(1), MyData(2), MyData(3), MyData(4))

        MyData(1) = -中心Y座標
        MyData(2) = スパン5
        MyData(3) = 中心Y座標
        MyData(4) = スパン5
        g.DrawLine(myPen, MyData(1), MyData(2), MyData(3), MyData(4))

        ' Inside the flip, a line at y = スパン4 is addressed as -スパン4, so subtracting half the text
        ' height centres the label on it. The label starts 150 units in from the left end.
        g.ScaleTransform(1.0!, -1.0!) '文字反転

        OutStr = ml.YMNameBtm ' ”YM”

        myStringSize = g.MeasureString(OutStr, myFont, 2000, Drawformat1)
        X座標 = -中心Y座標 + 150
        Y座標 = -スパン4 - myStringSize.Height / 2.0!
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)

        myStringSize = g.MeasureString(OutStr, myFont, 2000, Drawformat1)
        X座標 = -中心Y座標 + 150
        Y座標 = -スパン5 - myStringSize.Height / 2.0!
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)
        g.ScaleTransform(1.0!, -1.0!) '文字反転

        'XC　用
        If MaxWidthX1(カウンタ) = MaxWidthX2(カウンタ) Then
            ' As with the YM pair, equal widths end the method before the XC lines and the tables.
            myPen.Dispose()
            mySS.Dispose()
            myFont.Dispose()
            Exit Sub
        ElseIf MaxWidthX1(カウンタ) < MaxWidthX2(カウンタ) Then
            スパン4 = Fix((MaxWidthX2(カウンタ) - MaxWidthX1(カウンタ)) / 4 + MaxWidthX1(カウンタ))
            スパン5 = Fix(MaxWidthX2(カウンタ) - _
                (MaxWidthX2(カウンタ) - MaxWidthX1(カウンタ)) / 4)
        Else
            スパン4 = Fix((MaxWidthX1(カウンタ) - MaxWidthX2(カウンタ)) / 4 + _
                MaxWidthX2(カウンタ))
            スパン5 = Fix(MaxWidthX1(カウンタ) - _
                (MaxWidthX1(カウンタ) - MaxWidthX2(カウンタ)) / 4)
        End If
        myPen.Dispose()
        mySS.Dispose()

        If Checkカラー印刷.Checked = True Then
            myPen = New Pen(ColorTranslator.FromOle(RGB(105, 51, 0)))
            mySS = New SolidBrush(ColorTranslator.FromOle(RGB(105, 51, 0)))
        Else
            myPen = New Pen(Brushes.Black)
            mySS = New SolidBrush(Color.Black)
        End If

        ' The XC pair is vertical, the transpose of the YM lines: x is the span and y runs from
        ' -中心X座標 to 中心X座標.
        MyData(1) = スパン4
        MyData(2) = -中心X座標
        MyData(3) = スパン4
        MyData(4) = 中心X座標
        myPen.Width = 40
        myPen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
        g.DrawLine(myPen, MyData(1), MyData(2), MyData(3), MyData(4))

        MyData(1) = スパン5
        MyData(2) = -中心X座標
        MyData(3) = スパン5
        MyData(4) = 中心X座標
        g.DrawLine(myPen, MyData(1), MyData(2), MyData(3), MyData(4))
        ' These labels reuse ml.YMNameBtm and are centred on each line by half the measured width,
        ' 50 units past the line's lower end in flipped space.
        g.ScaleTransform(1.0!, -1.0!) '文字反転
        OutStr = ml.YMNameBtm
        myStringSize = g.MeasureString(OutStr, myFont, 2000, Drawformat1)
        X座標 = スパン4 - myStringSize.Width / 2.0!
        Y座標 = -中心X座標 + 50
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)

        myStringSize = g.MeasureString(OutStr, myFont, 2000, Drawformat1)
        X座標 = スパン5 - myStringSize.Width / 2.0!
        Y座標 = -中心X座標 + 50
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)
        g.ScaleTransform(1.0!, -1.0!) '文字反転

        'グラフの印刷
        myPen.Dispose()
        ' Table borders are black, solid and width 20 whatever the color-print setting.
        myPen = New Pen(Brushes.Black)
        myPen.Width = 20

        ' Rows are drawn at 1000, 1800, 2600 and 3400 below -中心X座標, which gives three rows 800
        ' units tall. Columns at -6300, -3800 and -300 split the left table into a label cell and
        ' a value cell.
        MyData(1) = -中心X座標

        For i = 0 To 3
            g.DrawLine(myPen, -6300, MyData(1) - 1000 - (i * 800), _
                -300, MyData(1) - 1000 - (i * 800))
        Next i
        g.DrawLine(myPen, -6300, (MyData(1) - 1000), -6300, (MyData(1) - 3400))
        g.DrawLine(myPen, -3800, (MyData(1) - 1000), -3800, (MyData(1) - 3400))
        g.DrawLine(myPen, -300, (MyData(1) - 1000), -300, (MyData(1) - 3400))

        mySS.Dispose()
        myFont.Dispose()
        mySS = New SolidBrush(Color.Black)
        ' Table text uses a larger size: 1000, or 714 when 拡大率 is 1.4.
        myFontSize = 1000
        If 拡大率 = 1.4 Then
            myFontSize = Fix(myFontSize / 1.4)
        End If
        If InsatuFont = ml.Ό() Then
            myFont = New Font(ml.kty(), myFontSize, FontStyle.Regular)
        Else
            myFont = New Font(ml.nri(), myFontSize, FontStyle.Regular)
        End If


        ' After this flip, y = 中心X座標 + 1400 maps to -中心X座標 - 1400, the middle of the first row
        ' between offsets 1000 and 1800. The offsets 2200 and 3000 centre the next two rows.
        g.ScaleTransform(1.0!, -1.0!) '文字反転

        OutStr = ml.Location ' ”位置”
        myStringSize = g.MeasureString(OutStr, myFont, 2000, Drawformat1)
        ' -5050 is the midpoint of -6300 and -3800, so labels are centred in the left cell; -2050
        ' centres the header in the right cell.
        X座標 = -5050 - (myStringSize.Width / 2.0!)
        Y座標 = 中心X座標 + 1400 - myStringSize.Height / 2.0!
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)

        OutStr = ml.Depth ' ”深さ”
        myStringSize = g.MeasureString(OutStr, myFont, 4000, Drawformat1)
        X座標 = -2050 - (myStringSize.Width / 2.0!)
        Y座標 = 中心X座標 + 1400 - myStringSize.Height / 2.0!
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)

        OutStr = ml.ColumnRate ' ”柱断面率”
        myStringSize = g.MeasureString(OutStr, myFont, 2000, Drawformat1)
        X座標 = -5050 - (myStringSize.Width / 2.0!)
        Y座標 = 中心X座標 + 2200 - myStringSize.Height / 2.0!
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)
        ' Values get two decimals and are left-padded to 10 characters, then right-aligned at x =
        ' -1600 by subtracting the measured width. For example, 12.5 becomes "12.50" with five
        ' leading spaces. Column 3 fills this row and column 2 the next.
        OutStr = Format(MaxTakakuMenseki(カウンタ, 3), "###0.00")
        OutStr = Space(10 - Len(OutStr)) & OutStr
        myStringSize = g.MeasureString(OutStr, myFont, 2000, Drawformat1)
        X座標 = -1600 - myStringSize.Width
        Y座標 = 中心X座標 + 2200 - myStringSize.Height / 2.0!
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)

        OutStr = ml.Weight ' "重量"
        myStringSize = g.MeasureString(OutStr, myFont, 2000, Drawformat1)
        X座標 = -5050 - (myStringSize.Width / 2.0!)
        Y座標 = 中心X座標 + 3000 - myStringSize.Height / 2.0!
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)
        OutStr = Format(MaxTakakuMenseki(カウンタ, 2), "###0.00")
        OutStr = Space(10 - Len(OutStr)) & OutStr
        myStringSize = g.MeasureString(OutStr, myFont, 2000, Drawformat1)
        X座標 = -1600 - myStringSize.Width
        Y座標 = 中心X座標 + 3000 - myStringSize.Height / 2.0!
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)

        ' Flipping back lets the right table's borders reuse the left table's y offsets, with its
        ' columns mirrored at 300, 2800 and 6300.
        g.ScaleTransform(1.0!, -1.0!) '文字反転
        For i = 0 To 3
            g.DrawLine(myPen, 300, MyData(1) - 1000 - (i * 800), _
                6300, MyData(1) - 1000 - (i * 800))

        Next i
        g.DrawLine(myPen, 300, (MyData(1) - 1000), 300, (MyData(1) - 3400))
        g.DrawLine(myPen, 2800, (MyData(1) - 1000), 2800, (MyData(1) - 3400))
        g.DrawLine(myPen, 6300, (MyData(1) - 1000), 6300, (MyData(1) - 3400))

        g.ScaleTransform(1.0!, -1.0!) '文字反転
        OutStr = ml.Location '"位置"
        myStringSize = g.MeasureString(OutStr, myFont, 2000, Drawformat1)
        ' 1550 and 4550 are the midpoints of the right table's two cells, and values end at x =
        ' 5000. MaxTakakuMenseki columns 0 and 1 fill its two rows.
        X座標 = 1550 - (myStringSize.Width / 2.0!)
        Y座標 = 中心X座標 + 1400 - myStringSize.Height / 2.0!
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)

        OutStr = ml.Depth '"深さ"
        myStringSize = g.MeasureString(OutStr, myFont, 4000, Drawformat1)
        X座標 = 4550 - (myStringSize.Width / 2.0!)
        Y座標 = 中心X座標 + 1400 - myStringSize.Height / 2.0!
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)

        OutStr = ml.TopSectionRate '"上部断面率"
        myStringSize = g.MeasureString(OutStr, myFont, 2000, Drawformat1)
        X座標 = 1550 - (myStringSize.Width / 2.0!)
        Y座標 = 中心X座標 + 2200 - myStringSize.Height / 2.0!
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)
        OutStr = Format(MaxTakakuMenseki(カウンタ, 0), "###0.00")
        OutStr = Space(10 - Len(OutStr)) & OutStr
        myStringSize = g.MeasureString(OutStr, myFont, 2000, Drawformat1)
        X座標 = 5000 - myStringSize.Width
        Y座標 = 中心X座標 + 2200 - myStringSize.Height / 2.0!
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)

        OutStr = ml.BottomSectionRate
        myStringSize = g.MeasureString(OutStr, myFont, 2000, Drawformat1)
        X座標 = 1550 - (myStringSize.Width / 2.0!)
        Y座標 = 中心X座標 + 3000 - myStringSize.Height / 2.0!
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)
        OutStr = Format(MaxTakakuMenseki(カウンタ, 1), "###0.00")
        OutStr = Space(10 - Len(OutStr)) & OutStr
        myStringSize = g.MeasureString(OutStr, myFont, 2000, Drawformat1)
        X座標 = 5000 - myStringSize.Width
        Y座標 = 中心X座標 + 3000 - myStringSize.Height / 2.0!
        g.DrawString(OutStr, myFont, mySS, X座標, Y座標)
        myPen.Dispose()
        mySS.Dispose()
        myFont.Dispose()

    End Sub

End Class
