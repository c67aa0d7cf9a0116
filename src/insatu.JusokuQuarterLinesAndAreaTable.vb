' Draws one figure onto a Graphics whose Y axis is flipped for geometry. First it draws thick
' lines from the JusokuData rows that match bpn. Then it draws two dashed vertical lines at the
' quarter points between MaxWidthX1 and MaxWidthX2, labels them, and draws a three-row table
' beneath them holding two MaxTakakuMenseki values. The X fields are set here and feed everything
' after them. 状態_Yの値 must already hold the half-height of the lines, because the labels and the
' table are placed from it. Text is drawn between paired ScaleTransform(1, -1) calls so it is not
' mirrored.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read but never assigned in this method, so it must be set before 図要素描画16 runs.
    ''' </summary>
    Dim 状態_Yの値 As Object
    Dim 状態_X1の値 As Object
    Dim 状態_X2の値 As Object
    ''' <summary>
    ''' Compared with 1.4 to shrink font sizes: 800 / 1.4 = 571.43, and Fix gives 571.
    ''' </summary>
    Dim DefPrintScale As Object
    Dim 壁申請Strings As String

    Private Sub 図要素描画16(ByVal g As Graphics)
        Dim Xdata() As Single
        Dim msngFs As Single
        Dim myFs As Font
        Dim i As Integer, j As Integer, mInt As Integer
        Dim myPen As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myBr As New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))

        ' Only indices 1 to 4 are used, as x1, y1, x2, y2.
        ReDim Xdata(4) 'データ初期化 (左上、右下)(1つのデータに2つのx,yペアが必要である)
        msngFs = 9
        myFs = New Font(ma.mh.InsatuFont, msngFs, FontStyle.Regular)
        Dim sf As New StringFormat
        Dim x1 As Single
        Dim y1 As Single
        Dim 基準階 As Integer = 0

        For mInt = 0 To 1

            For i = 1 To ma.mh.JusokuCount

                ' Only rows with column 0 = 1, column 8 = bpn and column 9 = mInt are drawn, so
                ' group 0 is drawn before group 1.
                If ma.mh.JusokuData(i, 0) = 1 + 基準階 And ma.mh.JusokuData(i, 8) = bpn And ma.mh.JusokuData(i, 9) = 基準階 * 2 + mInt Then '2ペアのデータ(柱一本にxy2ペア)、階指定の時は、指定階以外は表示しない
                    ' Each matching row replaces the pen; on the first match this disposes the
                    ' initial black pen.
                    myPen.Dispose()
                    If Checkカラー印刷.Checked Then
                        myPen = New System.Drawing.Pen(Brushes.Red)
                    Else
                        myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(128, 128, 128)))
                    End If
                    myPen.Width = 100

                    For j = 1 To 4
                        ' Int floors the value, so "12.7" gives 12 but "-12.7" gives -13.
                        Xdata(j) = Int(Val(ma.mh.JusokuData(i, j))) '座標の小数点以下は切り捨て
                    Next j
                    g.DrawLine(myPen, Xdata(1), Xdata(2), Xdata(3), Xdata(4))
                End If
            Next i
        Next mInt


        msngFs = 800
        If DefPrintScale = 1.4 Then ' 拡大印刷の時はフォントも拡大
            msngFs = Fix(msngFs / 1.4)
        End If
        If ma.mh.InsatuFont = ma.ml.Ό() Then
            myFs = New Font(ma.ml.kty(), msngFs, FontStyle.Regular)
        Else
            myFs = New Font(ma.ml.nri(), msngFs, FontStyle.Regular)
        End If
        ' With equal widths the method returns here, so no dashed lines, labels or table are
        ' drawn.
        If ma.mh.MaxWidthX1(bpn) = ma.mh.MaxWidthX2(bpn) Then
            Exit Sub
        End If
        ' Both branches give the lower and upper quarter points in ascending order: widths 0 and
        ' 8000, in either order, give 2000 and 6000.
        If (ma.mh.MaxWidthX1(bpn) < ma.mh.MaxWidthX2(bpn)) Then

            状態_X1の値 = Fix((ma.mh.MaxWidthX2(bpn) - ma.mh.MaxWidthX1(bpn)) / 4 + ma.mh.MaxWidthX1(bpn))
            状態_X2の値 = Fix(ma.mh.MaxWidthX2(bpn) - (ma.mh.MaxWidthX2(bpn) - ma.mh.MaxWidthX1(bpn)) / 4)
        Else
            状態_X1の値 = Fix((ma.mh.MaxWidthX1(bpn) - ma.mh.MaxWidthX2(bpn)) / 4 + ma.mh.MaxWidthX2(bpn))
            状態_X2の値 = Fix(ma.mh.MaxWidthX1(bpn) - (ma.mh.MaxWidthX1(bpn) - ma.mh.MaxWidthX2(bpn)) / 4)

        End If
        If Checkカラー印刷.Checked = True Then
            myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(105, 51, 0)))
            myBr = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(105, 51, 0)))
        Else
            myPen = New System.Drawing.Pen(Brushes.Black)
            myBr = New System.Drawing.SolidBrush(Drawing.Color.Black)
        End If
        ' Each dashed line runs from -状態_Yの値 to +状態_Yの値 at its quarter point.
        Xdata(1) = 状態_X1の値 '小数点以下は切り捨て
        Xdata(2) = -状態_Yの値
        Xdata(3) = 状態_X1の値
        Xdata(4) = 状態_Yの値

        myPen.Width = 40
        myPen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
        g.DrawLine(myPen, Xdata(1), Xdata(2), Xdata(3), Xdata(4))

        Xdata(1) = 状態_X2の値 '小数点以下は切り捨て
        Xdata(2) = -状態_Yの値
        Xdata(3) = 状態_X2の値
        Xdata(4) = 状態_Yの値
        g.DrawLine(myPen, Xdata(1), Xdata(2), Xdata(3), Xdata(4))

        ' In this space y is negated, so -状態_Yの値 + 50 puts the label just inside the line's upper
        ' end.
        g.ScaleTransform(1, -1) '文字の上下反転を戻す

        壁申請Strings = ma.ml.Πд()
        Dim sz As SizeF = g.MeasureString(壁申請Strings, myFs, 2000, sf)
        ' Subtracting half the measured width centres the label on the line.
        x1 = 状態_X1の値 - sz.Width / 2
        y1 = -状態_Yの値 + 50
        g.DrawString(壁申請Strings, myFs, myBr, x1, y1)
        sz = g.MeasureString(壁申請Strings, myFs, 2000, sf)
        x1 = 状態_X2の値 - sz.Width / 2
        y1 = -状態_Yの値 + 50
        g.DrawString(壁申請Strings, myFs, myBr, x1, y1)
        ' Must stay paired with the flip above, or all later drawing is mirrored.
        g.ScaleTransform(1, -1) '文字の上下反転


        myPen = New System.Drawing.Pen(Brushes.Black)
        myPen.Width = 20

        ' Horizontal lines at -Y-1000, -1800, -2600 and -3400 make three 800-high rows; vertical
        ' lines at -3000, -500 and 3000 make columns centred at -1750 and 1250.
        Xdata(1) = -状態_Yの値
        For i = 0 To 3
            g.DrawLine(myPen, -3000, Xdata(1) - 1000 - i * 800, 3000, Xdata(1) - 1000 - i * 800)
        Next
        g.DrawLine(myPen, -3000, Xdata(1) - 1000, -3000, Xdata(1) - 3400)
        g.DrawLine(myPen, -500, Xdata(1) - 1000, -500, Xdata(1) - 3400)
        g.DrawLine(myPen, +3000, Xdata(1) - 1000, +3000, Xdata(1) - 3400)

        myBr = New System.Drawing.SolidBrush(Drawing.Color.Black)

        msngFs = 1000
        If DefPrintScale = 1.4 Then ' 拡大印刷の時はフォントも拡大
            msngFs = Fix(msngFs / 1.4)
        End If
        If ma.mh.InsatuFont = ma.ml.Ό() Then
            myFs = New Font(ma.ml.kty(), msngFs, FontStyle.Regular)
        Else
            myFs = New Font(ma.ml.nri(), msngFs, FontStyle.Regular)
        End If
        ' In the flipped space, 状態_Yの値 + 1400 lands at -Y-1400, the middle of the first row; +2200
        ' and +3000 land in the second and third rows.
        g.ScaleTransform(1, -1) '文字の上下反転を戻す

        壁申請Strings = ma.ml.lml()
        sz = g.MeasureString(壁申請Strings, myFs, 2000, sf)
        x1 = -1750 - sz.Width / 2
        y1 = 状態_Yの値 + 1400 - sz.Height / 2
        g.DrawString(壁申請Strings, myFs, myBr, x1, y1)


        壁申請Strings = ma.ml.Πг()
        sz = g.MeasureString(壁申請Strings, myFs, 4000, sf)
        ' Wider measuring width than the other cells, so a longer heading in the right column is
        ' not wrapped.
        x1 = 1250 - sz.Width / 2
        y1 = 状態_Yの値 + 1400 - sz.Height / 2
        g.DrawString(壁申請Strings, myFs, myBr, x1, y1)

        壁申請Strings = ma.ml.kjd()
        sz = g.MeasureString(壁申請Strings, myFs, 2000, sf)
        x1 = -1750 - sz.Width / 2
        y1 = 状態_Yの値 + 2200 - sz.Height / 2
        g.DrawString(壁申請Strings, myFs, myBr, x1, y1)

        壁申請Strings = Format(ma.mh.MaxTakakuMenseki(bpn, 0), ma.ml.kfa())
        壁申請Strings = Space(10 - Len(壁申請Strings)) + 壁申請Strings
        sz = g.MeasureString(壁申請Strings, myFs, 2000, sf)
        ' Right edge is fixed at 1700, inside the right column.
        x1 = 1700 - sz.Width
        y1 = 状態_Yの値 + 2200 - sz.Height / 2
        g.DrawString(壁申請Strings, myFs, myBr, x1, y1)

        壁申請Strings = ma.ml.kje()
        sz = g.MeasureString(壁申請Strings, myFs, 2000, sf)
        x1 = -1750 - sz.Width / 2
        y1 = 状態_Yの値 + 3000 - sz.Height / 2
        g.DrawString(壁申請Strings, myFs, myBr, x1, y1)

        壁申請Strings = Format(ma.mh.MaxTakakuMenseki(bpn, 1), ma.ml.kfa())
        壁申請Strings = Space(10 - Len(壁申請Strings)) + 壁申請Strings
        sz = g.MeasureString(壁申請Strings, myFs, 2000, sf)
        x1 = 1700 - sz.Width
        y1 = 状態_Yの値 + 3000 - sz.Height / 2
        g.DrawString(壁申請Strings, myFs, myBr, x1, y1)

    End Sub
End Class
