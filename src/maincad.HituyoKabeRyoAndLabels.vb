' Works out the required wall amounts per floor and direction, colours the two wall-amount labels
' by comparing those amounts with the stored totals, and draws red polylines, red lines and
' three-point room triangles on CanvasGraphics. SetJuntaiKabeLabelText picks a caption from two
' CadData columns of row ipj. CalcHituyoKabeRyo fills the ma.mh JisinjiKabeRyo and HituyoKabeRyo
' arrays before it touches any label, so later readers of those arrays see the new values even
' when the method leaves early. The drawing routines read coordinates from TakakuX/TakakuY or
' ino/inp, which must already hold values.
Imports System.Drawing.Drawing2D
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the result of SetJuntaiKabeLabelText until another routine reads it; it stays as last
    ''' set until the next call.
    ''' </summary>
    Dim JuntaiKabeLabelText As String
    ''' <summary>
    ''' Reads only row ipj, so ipj must point at the right CadData row before the call.
    ''' </summary>
    Private Sub SetJuntaiKabeLabelText()

        JuntaiKabeLabelText = ""

        ' Chooses the label text from CadData column 10 (1–6 or 54) and column 9 (1–5). Any other
        ' combination leaves JuntaiKabeLabelText empty.
        If ma.mh.CadData(ipj, 10) = 1 Then
            If ma.mh.CadData(ipj, 9) = 1 Then
                JuntaiKabeLabelText = ma.ml.ouy()
            ElseIf ma.mh.CadData(ipj, 9) = 2 Then
                JuntaiKabeLabelText = ma.ml.ouz()
            ElseIf ma.mh.CadData(ipj, 9) = 3 Then
                JuntaiKabeLabelText = ma.ml.ova()
            ElseIf ma.mh.CadData(ipj, 9) = 4 Then
                JuntaiKabeLabelText = ma.ml.ovb()
            ElseIf ma.mh.CadData(ipj, 9) = 5 Then
                JuntaiKabeLabelText = ma.ml.ovc()
            End If
        ElseIf ma.mh.CadData(ipj, 10) = 2 Then
            If ma.mh.CadData(ipj, 9) = 1 Then
                JuntaiKabeLabelText = ma.ml.ovd()
            ElseIf ma.mh.CadData(ipj, 9) = 2 Then
                JuntaiKabeLabelText = ma.ml.ove()
            ElseIf ma.mh.CadData(ipj, 9) = 3 Then
                JuntaiKabeLabelText = ma.ml.ovf()
            ElseIf ma.mh.CadData(ipj, 9) = 4 Then
                JuntaiKabeLabelText = ma.ml.ovg()
            ElseIf ma.mh.CadData(ipj, 9) = 5 Then
                JuntaiKabeLabelText = ma.ml.ovh()
            End If
        ElseIf ma.mh.CadData(ipj, 10) = 3 Then
            If ma.mh.CadData(ipj, 9) = 1 Then
                JuntaiKabeLabelText = ma.ml.ovi()
            ElseIf ma.mh.CadData(ipj, 9) = 2 Then
                JuntaiKabeLabelText = ma.ml.ovj()
            ElseIf ma.mh.CadData(ipj, 9) = 3 Then
                JuntaiKabeLabelText = ma.ml.ovk()
            ElseIf ma.mh.CadData(ipj, 9) = 4 Then
                JuntaiKabeLabelText = ma.ml.ovl()
            ElseIf ma.mh.CadData(ipj, 9) = 5 Then
                JuntaiKabeLabelText = ma.ml.ovm()
            End If

        ElseIf ma.mh.CadData(ipj, 10) = 4 Then
            If ma.mh.CadData(ipj, 9) = 1 Then
                JuntaiKabeLabelText = ma.ml.ovn()
            ElseIf ma.mh.CadData(ipj, 9) = 2 Then
                JuntaiKabeLabelText = ma.ml.ovo()
            ElseIf ma.mh.CadData(ipj, 9) = 3 Then
                JuntaiKabeLabelText = ma.ml.ovp()
            ElseIf ma.mh.CadData(ipj, 9) = 4 Then
                JuntaiKabeLabelText = ma.ml.ovq()
            ElseIf ma.mh.CadData(ipj, 9) = 5 Then
                JuntaiKabeLabelText = ma.ml.ovr()
            End If
        ElseIf ma.mh.CadData(ipj, 10) = 5 Then
            If ma.mh.CadData(ipj, 9) = 1 Then
                JuntaiKabeLabelText = ma.ml.ovs()
            ElseIf ma.mh.CadData(ipj, 9) = 2 Then
                JuntaiKabeLabelText = ma.ml.ovt()
            ElseIf ma.mh.CadData(ipj, 9) = 3 Then
                JuntaiKabeLabelText = ma.ml.trc()
            ElseIf ma.mh.CadData(ipj, 9) = 4 Then
                JuntaiKabeLabelText = ma.ml.ovu()
            ElseIf ma.mh.CadData(ipj, 9) = 5 Then
                JuntaiKabeLabelText = ma.ml.ovv()
            End If
        ElseIf ma.mh.CadData(ipj, 10) = 6 Then
            If ma.mh.CadData(ipj, 9) = 1 Then
                JuntaiKabeLabelText = ma.ml.ovw()
            ElseIf ma.mh.CadData(ipj, 9) = 2 Then
                JuntaiKabeLabelText = ma.ml.ovx()
            ElseIf ma.mh.CadData(ipj, 9) = 3 Then
                JuntaiKabeLabelText = ma.ml.ovy()
            ElseIf ma.mh.CadData(ipj, 9) = 4 Then
                JuntaiKabeLabelText = ma.ml.ovz()
            ElseIf ma.mh.CadData(ipj, 9) = 5 Then
                JuntaiKabeLabelText = ma.ml.owa()
            End If
        ElseIf ma.mh.CadData(ipj, 10) = 54 Then
            If ma.mh.CadData(ipj, 9) = 1 Then
                JuntaiKabeLabelText = ma.ml.owb()
            ElseIf ma.mh.CadData(ipj, 9) = 2 Then
                JuntaiKabeLabelText = ma.ml.owc()
            ElseIf ma.mh.CadData(ipj, 9) = 3 Then
                JuntaiKabeLabelText = ma.ml.owd()
            ElseIf ma.mh.CadData(ipj, 9) = 4 Then
                JuntaiKabeLabelText = ma.ml.owe()
            ElseIf ma.mh.CadData(ipj, 9) = 5 Then
                JuntaiKabeLabelText = ma.ml.owf()
            End If
        End If
    End Sub
    Private Sub CalcHituyoKabeRyo()

        ' When Kaisu is 4, nothing is recomputed and no label changes, so the arrays keep their
        ' earlier values.
        If ma.mh.Kaisu = 4 Then Exit Sub

        ' Method 11 bases the seismic amount on the Af用床面積 areas. Every other method uses
        ' TyokuYukaMenseki and computes with no positivity checks.
        If ma.mh.KeisanHoho = 11 Then

            ' Under method 11, a zero or negative first-floor JisinRyoku, or a non-positive area,
            ' leaves that floor's JisinjiKabeRyo unchanged rather than zeroing it.
            If ma.mh.JisinRyoku(1) > 0 Then
                If ma.mh.Af用床面積(1) > 0 Then
                    ' Fix(v*100 + 0.9)/100 rounds up to hundredths once the leftover is at least a
                    ' tenth of a hundredth. For example, 50.3 * 0.15 = 7.545 gives 754.5 + 0.9 =
                    ' 755.4, then Fix gives 755, so 7.55. By contrast, 7.5405 gives 754.95, then
                    ' 754, so 7.54.
                    ma.mh.JisinjiKabeRyo(1) = Microsoft.VisualBasic.Fix((ma.mh.Af用床面積(1) * ma.mh.JisinRyoku(1)) * 100 + 0.9) / 100
                End If
                ' The second floor is computed only when Kaidate is nonzero. Otherwise
                ' JisinjiKabeRyo(2) keeps its previous value.
                If ma.mh.Kaidate <> 0 Then
                    If ma.mh.Af用床面積(2) > 0 Then
                        ma.mh.JisinjiKabeRyo(2) = Microsoft.VisualBasic.Fix((ma.mh.Af用床面積(2) * ma.mh.JisinRyoku(2)) * 100 + 0.9) / 100
                    End If
                End If
            End If
        Else
            ma.mh.JisinjiKabeRyo(1) = Microsoft.VisualBasic.Fix((ma.mh.TyokuYukaMenseki(1) * ma.mh.JisinRyoku(1)) * 100 + 0.9) / 100
            If ma.mh.Kaidate <> 0 Then
                ma.mh.JisinjiKabeRyo(2) = Microsoft.VisualBasic.Fix((ma.mh.TyokuYukaMenseki(2) * ma.mh.JisinRyoku(2)) * 100 + 0.9) / 100
            End If
        End If
        Dim i As Integer

        '必要壁量
        For i = 1 To 3
            ' The required amount is the larger of the wind and seismic amounts for each floor and
            ' direction. When they are equal, the wind value is taken, which gives the same
            ' number. Index 3 uses whatever JisinjiKabeRyo(3) already holds, since it is not set
            ' above.
            If ma.mh.HuatujiKabeRyoX(i) < ma.mh.JisinjiKabeRyo(i) Then
                ma.mh.HituyoKabeRyoX(i) = ma.mh.JisinjiKabeRyo(i)
            Else
                ma.mh.HituyoKabeRyoX(i) = ma.mh.HuatujiKabeRyoX(i)
            End If
            If ma.mh.HuatujiKabeRyoY(i) < ma.mh.JisinjiKabeRyo(i) Then
                ma.mh.HituyoKabeRyoY(i) = ma.mh.JisinjiKabeRyo(i)
            Else
                ma.mh.HituyoKabeRyoY(i) = ma.mh.HuatujiKabeRyoY(i)
            End If
        Next
        ' The Seino_ arrays follow the same larger-of-two rule, but only for floors 1 and 2.
        For i = 1 To 2
            If ma.mh.Seino_HuatujiKabeRyoX(i) < ma.mh.Seino_JisinjiKabeRyo(i) Then
                ma.mh.Seino_HituyoKabeRyoX(i) = ma.mh.Seino_JisinjiKabeRyo(i)
            Else
                ma.mh.Seino_HituyoKabeRyoX(i) = ma.mh.Seino_HuatujiKabeRyoX(i)
            End If
            If ma.mh.Seino_HuatujiKabeRyoY(i) < ma.mh.Seino_JisinjiKabeRyo(i) Then
                ma.mh.Seino_HituyoKabeRyoY(i) = ma.mh.Seino_JisinjiKabeRyo(i)
            Else
                ma.mh.Seino_HituyoKabeRyoY(i) = ma.mh.Seino_HuatujiKabeRyoY(i)
            End If
        Next

        ' From here on, only label colours change. Mode 5 leaves both labels as they were.
        If ma.mh.WorkSentakuSyile = 5 Then Exit Sub

        ' Modes 0 and 6 reset only the X label to black. The Y label keeps its current colour.
        If ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 6 Then
            Label壁量Ｘ.ForeColor = System.Drawing.Color.Black
            Exit Sub
        End If

        If ma.mh.WorkSentakuSyile = 1 Or ma.mh.WorkSentakuSyile = 9 Then
            ' Val returns 0 for an empty or non-numeric caption, so a blank first-floor seismic
            ' label also resets both labels to black.
            If Val(Label地震１階.Text) = 0 Then
                Label壁量Ｘ.ForeColor = System.Drawing.Color.Black
                Label壁量Ｙ.ForeColor = System.Drawing.Color.Black
                Exit Sub
            End If
            Label壁量Ｘ.Text = ""
            Label壁量Ｙ.Text = ""
            ' Index Kaisu picks the floor being compared. Red marks a required amount above the
            ' Seino total, and blue marks an equal or smaller one. Modes other than 0, 1, 5, 6 and
            ' 9 reach no branch and leave both labels untouched.
            If ma.mh.HituyoKabeRyoX(ma.mh.Kaisu) > ma.mh.Seino_SumKabeRyoX(ma.mh.Kaisu) Then
                Label壁量Ｘ.ForeColor = System.Drawing.Color.Red
            Else
                Label壁量Ｘ.ForeColor = System.Drawing.Color.Blue
            End If
            If ma.mh.HituyoKabeRyoY(ma.mh.Kaisu) > ma.mh.Seino_SumKabeRyoY(ma.mh.Kaisu) Then
                Label壁量Ｙ.ForeColor = System.Drawing.Color.Red
            Else
                Label壁量Ｙ.ForeColor = System.Drawing.Color.Blue
            End If
            Exit Sub
        End If

    End Sub
    Private Sub DrawTakakuPolyline()

        Dim n As Integer = 0
        Dim kc As Integer = 0
        Dim i(4) As Integer

        ' RGB packs the colour in OLE order, and ColorTranslator.FromOle turns it into pure red.
        ' The width of 80 is in canvas units, so it is affected by any transform on
        ' CanvasGraphics.
        Dim Pn As New Pen(ColorTranslator.FromOle(RGB(&HFF, 0, 0)))
        Pn.Width = 80

        ' Any failing statement below is skipped. Execution still reaches Pn.Dispose, so the pen
        ' is released even when a coordinate or draw fails.
        On Error Resume Next

        '-------------------通り芯
        If ma.mh.TakakuCount > 2 Then
            n = 1
            ' Each pass joins point n to point n+1, so the last point used is TakakuCount-1. With
            ' TakakuCount = 5, the segments are 1-2, 2-3 and 3-4. A count of 3 draws one segment,
            ' and a count below 3 draws nothing.
            For n = 1 To ma.mh.TakakuCount - 2 Step 1
                ' Val parses the stored value and Int floors it, so 12.7 becomes 12 and -0.5
                ' becomes -1.
                i(1) = Int(Val(ma.mh.TakakuX(n)))
                i(2) = Int(Val(ma.mh.TakakuY(n)))
                i(3) = Int(Val(ma.mh.TakakuX(n + 1)))
                i(4) = Int(Val(ma.mh.TakakuY(n + 1)))

                CanvasGraphics.DrawLine(Pn, i(1), i(2), i(3), i(4))
            Next
        End If
        Pn.Dispose()

    End Sub
    ''' <summary>
    ''' Draws one red line with the default pen width of 1 from (ino(0), inp(0)) to (ino(1),
    ''' inp(1)). Errors are skipped by On Error Resume Next.
    ''' </summary>
    Private Sub tpe()

        Dim x(1) As Integer
        Dim y(1) As Integer
        Dim myPen As System.Drawing.Pen = New Pen(ColorTranslator.FromOle(RGB(&HFF, 0, 0)))
        On Error Resume Next
        '--------------------------------------
        x(0) = Int(ino(0))
        y(0) = Int(inp(0))
        x(1) = Int(ino(1))
        y(1) = Int(inp(1))
        CanvasGraphics.DrawLine(myPen, x(0), y(0), x(1), y(1))
        myPen.Dispose()

    End Sub
    Private Sub DrawSelectedKaku3Room()

        Dim n As Integer
        Dim z As Integer = 250
        ' The font shrinks in inverse proportion to scaleFactor above 0.04, down to at least 1.
        ' For example, a scaleFactor of 0.08 gives 250 * 0.04 / 0.08 = 125. At 0.04 or below, the
        ' size stays 250.
        If ma.mh.scaleFactor > 0.04 Then
            ' 250 * 0.04 / scaleFactor
            z = Math.Max(1, Fix(z * 0.04 / ma.mh.scaleFactor))
        End If
        Dim myFont As New Font(ma.ml.Ό(), z, System.Drawing.FontStyle.Regular)
        Dim myPen1 As System.Drawing.Pen
        Dim myBrush2 As System.Drawing.SolidBrush
        Dim myFormat As New StringFormat()    '文字間隔・位置設定用
        Dim s1 As System.Drawing.SizeF

        Dim MyPoint(2) As Drawing.Point    'この形式のインスタンス：　座標格納
        MyPoint(0) = New Drawing.Point(-3000, -3000)
        MyPoint(1) = New Drawing.Point(-1000, -3000)
        MyPoint(2) = New Drawing.Point(-2500, -500)

        Dim myPolygon As System.Drawing.Point() = MyPoint                ' 　　この変数は、Pointのインスタンスの配列を参照
        myPen1 = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
        myBrush2 = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))

        Dim X(3) As Integer
        Dim Y(3) As Integer
        Dim sx As Single
        Dim sy As Single

        '--------------------------------------

        ios(0) = ino(0)
        iot(0) = inp(0)
        ios(1) = ino(1)
        iot(1) = inp(1)
        ios(2) = ino(2)
        iot(2) = inp(2)
        ios(3) = ino(3)
        iot(3) = inp(3)

        For n = 0 To 3
            X(n) = Int(Val(ios(n)))
            Y(n) = Int(Val(iot(n)))
        Next

        MyPoint = New Drawing.Point(2) {}
        MyPoint(0) = New Drawing.Point(X(0), Y(0))
        MyPoint(1) = New Drawing.Point(X(1), Y(1))
        MyPoint(2) = New Drawing.Point(X(2), Y(2))
        myPolygon = MyPoint                ' 　　この変数は、Pointのインスタンスの配列を参照
        '--------------------------------------
        If ma.mh.WorkStyle = 4 Or ma.mh.WorkStyle = 5 Or ma.mh.WorkStyle = 6 Or ma.mh.WorkStyle = 110 Then
            myPen1.Dispose()
            myPen1 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))
            myBrush2.Dispose()
            myBrush2 = New SolidBrush(ColorTranslator.FromOle(RGB(255, 204, 255)))
            CanvasGraphics.FillPolygon(myBrush2, myPolygon, FillMode.Winding)    ' 塗りつぶす場合
            CanvasGraphics.DrawPolygon(myPen1, myPolygon)

            If 部屋名表示ToolStripMenuItem.Checked = True Then

                ' Room names are hidden when SitumeiHyoji is 1 or when RoomLabelText equals ma.ml.kfb().
                If ma.mh.SitumeiHyoji <> 1 Then
                    If RoomLabelText <> ma.ml.kfb() Then

                        ' Flipping the Y axis draws the text upright. Because of the flip, the
                        ' text is placed at -Y. The second ScaleTransform(1, -1) after DrawString
                        ' restores the original transform, so the two flips must stay paired.
                        CanvasGraphics.ScaleTransform(1, -1)
                        myBrush2.Dispose()
                        myBrush2 = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 255)))
                        ' The label is centred on the triangle's centroid. For example, vertices
                        ' (0,0), (300,0) and (0,300) give (100, 100). The text is then shifted
                        ' left and up by half its measured width and height.
                        X(0) = Int((Val(X(0)) + Val(X(1)) + Val(X(2))) / 3)
                        Y(0) = Int((Val(Y(0)) + Val(Y(1)) + Val(Y(2))) / 3)

                        ' The measured size is limited to a layout width of 3000, so longer names
                        ' wrap, and the centring uses the wrapped height.
                        s1 = ioc.MeasureString(ma.mh.Situmei2, myFont, 3000, myFormat)    '全体領域を測定
                        sx = X(0) - Math.Round(s1.Width / 2, 0)
                        sy = -Y(0) - Math.Round(s1.Height / 2, 0)
                        CanvasGraphics.DrawString(ma.mh.Situmei2, myFont, myBrush2, sx, sy)
                        CanvasGraphics.ScaleTransform(1, -1)
                    End If
                End If
            End If
        Else
            If 床入力時塗床表示ToolStripMenuItem.Checked = True Then
                ' The fill colour depends on YukaZokuSei only in mode 0. In other modes, the pale
                ' brush created at the start is used unchanged.
                If ma.mh.WorkSentakuSyile = 0 Then
                    myBrush2.Dispose()
                    If ma.mh.YukaZokuSei = 1 Then
                        myBrush2 = New SolidBrush(ColorTranslator.FromOle(RGB(215, 215, 255)))
                    ElseIf ma.mh.YukaZokuSei = 2 Then
                        myBrush2 = New SolidBrush(ColorTranslator.FromOle(RGB(235, 235, 235)))
                    Else
                        myBrush2 = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
                    End If
                End If
                CanvasGraphics.FillPolygon(myBrush2, myPolygon, FillMode.Winding)    ' 塗りつぶす場合
            End If
            ' The outline pen is recreated with the same colour as before the branch, so it is
            ' disposed first to release the earlier pen.
            myPen1.Dispose()
            myPen1 = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
            CanvasGraphics.DrawPolygon(myPen1, myPolygon)

            If 部屋名表示ToolStripMenuItem.Checked = True Then

                If ma.mh.SitumeiHyoji <> 1 Then
                    If RoomLabelText <> ma.ml.kfb() Then

                        CanvasGraphics.ScaleTransform(1, -1)
                        myBrush2.Dispose()
                        myBrush2 = New SolidBrush(ColorTranslator.FromOle(RGB(51, 0, 204)))
                        X(0) = Int((Val(X(0)) + Val(X(1)) + Val(X(2))) / 3)
                        Y(0) = Int((Val(Y(0)) + Val(Y(1)) + Val(Y(2))) / 3)

                        s1 = CanvasGraphics.MeasureString(ma.mh.Situmei2, myFont, 3000, myFormat)    '全体領域を測定
                        sx = X(0) - Math.Round(s1.Width / 2, 0)
                        sy = -Y(0) - Math.Round(s1.Height / 2, 0)
                        CanvasGraphics.DrawString(ma.mh.Situmei2, myFont, myBrush2, sx, sy)
                        CanvasGraphics.ScaleTransform(1, -1)
                    End If
                End If
            End If
        End If
        ' Every branch ends here with exactly one live font, pen and brush, because each
        ' replacement above disposed the object it replaced.
        myFont.Dispose()
        myPen1.Dispose()
        myBrush2.Dispose()
    End Sub
End Class
