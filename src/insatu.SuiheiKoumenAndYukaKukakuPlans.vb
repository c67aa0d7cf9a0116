' Draws sheet titles and plan symbols for the page selected by bpn onto a Graphics surface. Two
' routines only centre a title string near ma.mh.PLeft and ma.mh.PTop. The symbol routine walks
' rows 1 to ma.mh.LineCount of ma.mh.CadData, keeps those whose column 8 equals bpn, and chooses
' what to draw from the type code in column 0. Text is drawn between paired ScaleTransform(1, -1)
' calls, so the caller's transform is back as it was after each block. The form-level btv carries
' the current label text from step to step, and the floor pass leaves its bounding box in
' ma.mh.wxx1, wxx2, wyy1 and wyy2.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws only the title for the current page: the text comes from ma.ml by bpn, and it is
    ''' centred in a 170-unit band that starts at ma.mh.PLeft.
    ''' </summary>
    Private Sub 水平構面平面描画(ByVal aa As Graphics)
        Dim pn As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim brushB As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim syotai As Font
        Dim ten As Single
        ten = 9
        syotai = New Font(ma.mh.InsatuFont, ten, FontStyle.Regular)
        Dim x As Single
        Dim y As Single
        Dim fmt As New StringFormat
        ten = 12
        syotai = New Font(ma.mh.InsatuFont, ten, FontStyle.Regular)
        ' btv is not local, so a bpn other than 1 or 2 leaves whatever text an earlier call put
        ' there, and that text is drawn.
        If bpn = 1 Then btv = ma.ml.Ξψ
        If bpn = 2 Then btv = ma.ml.Ξω

        Dim nn As SizeF = aa.MeasureString(btv, syotai, 1000, fmt)
        ' Centring uses Math.Round with banker's rounding, e.g. a title 61 wide gives (170 - 61) /
        ' 2 = 54.5, which rounds to 54, so x = PLeft + 54.
        x = ma.mh.PLeft + System.Math.Round((170 - nn.Width) / 2, 0)
        ' The title moves down to PTop+125 only when 縮小印刷Flg is 1 and bpn is 2. Every other case
        ' places it at PTop+2.
        If 縮小印刷Flg = 1 And bpn = 2 Then
            y = ma.mh.PTop + 125
        Else
            y = ma.mh.PTop + 2
        End If

        'タイトル（主）
        aa.DrawString(btv, syotai, Brushes.Black, x, y)

    End Sub
    ''' <summary>
    ''' Draws in three passes over the same rows: posts and end markers, then dimension axes with
    ''' their captions, then one outline group per floor kind with a single caption at the group's
    ''' centre. Last come two captions below the frame.
    ''' </summary>
    Private Sub 水平構面記号描画(ByVal aa As Graphics)

        Dim pn As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim brushB As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        Dim syotai As Font
        Dim ten As Single
        ten = 9
        syotai = New Font(ma.mh.InsatuFont, ten, FontStyle.Regular)
        Dim x As Single
        Dim y As Single
        Dim fmt As New StringFormat

        Dim xx(4) As Single

        Dim nn As SizeF

        ' With no rows, every pass is skipped, but the two bottom captions are still drawn.
        If ma.mh.LineCount <> 0 Then

            'まず手すり子を作図
            Dim i As Integer
            Dim j As Integer
            For i = 1 To ma.mh.LineCount
                ' Type 4 is a line with a filled 160 x 160 square at each end, and type 41 is the
                ' two squares without the line. Each square is centred on its end point by the -80
                ' offsets.
                If ma.mh.CadData(i, 8) = bpn And ma.mh.CadData(i, 0) = 4 Then
                    ' The width is set on the initial black pen, which is still the pen in use in
                    ' this first pass.
                    pn.Width = 80

                    For j = 1 To 4
                        ' Columns 1 to 4 hold x1, y1, x2, y2. Val then Int truncates each one to a
                        ' whole value before drawing.
                        xx(j) = Int(Val(ma.mh.CadData(i, j)))
                    Next j
                    'データが入っている
                    aa.DrawLine(pn, xx(1), xx(2), xx(3), xx(4))

                    aa.FillRectangle(Brushes.Black, xx(1) - 80, xx(2) - 80, 160, 160)
                    aa.FillRectangle(Brushes.Black, xx(3) - 80, xx(4) - 80, 160, 160)
                ElseIf ma.mh.CadData(i, 8) = bpn And ma.mh.CadData(i, 0) = 41 Then
                    'データが入っている
                    For j = 1 To 4
                        xx(j) = Int(Val(ma.mh.CadData(i, j)))
                    Next j

                    aa.FillRectangle(Brushes.Black, xx(1) - 80, xx(2) - 80, 160, 160)
                    aa.FillRectangle(Brushes.Black, xx(3) - 80, xx(4) - 80, 160, 160)

                ElseIf ma.mh.CadData(i, 8) = bpn And ma.mh.CadData(i, 0) = 6 Then

                    ' Type 6 is a single point: only columns 1 and 2 are read, and one square is
                    ' centred on them.
                    For j = 1 To 2
                        xx(j) = Int(Val(ma.mh.CadData(i, j)))
                    Next j

                    aa.FillRectangle(Brushes.Black, xx(1) - 80, xx(2) - 80, 160, 160)

                End If

            Next i

            ' Captions for the dimension axes use this size in the same units as the drawing
            ' coordinates.
            ten = 800
            syotai.Dispose()
            syotai = New Font(ma.mh.InsatuFont, ten, FontStyle.Regular)


            ' Type 12 rows are dimension axes. Column 9 selects both the pen colour and the
            ' caption.
            For i = 1 To ma.mh.LineCount
                If ma.mh.CadData(i, 8) = bpn And ma.mh.CadData(i, 0) = 12 Then

                    pn.Dispose()
                    ' In colour printing, column 9 values below 3 draw green and the rest draw
                    ' orange. Otherwise every axis is grey.
                    If Checkカラー印刷.Checked = True Then
                        '寸法軸-1
                        If Val(ma.mh.CadData(i, 9)) < 3 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(0, 192, 0)))
                        Else
                            pn = New Pen(ColorTranslator.FromOle(RGB(255, 153, 0)))
                        End If
                    Else
                        pn = New Pen(ColorTranslator.FromOle(RGB(128, 128, 128)))
                    End If
                    pn.Width = 50

                    For j = 1 To 4
                        xx(j) = Int(Val(ma.mh.CadData(i, j)))
                    Next j
                    'データが入っている
                    aa.DrawLine(pn, xx(1), xx(2), xx(3), xx(4))

                    '端部に、楕円を書こう
                    If ma.mh.CadData(i, 1) < ma.mh.CadData(i, 3) And ma.mh.CadData(i, 2) < ma.mh.CadData(i, 4) Then
                        ' Each 150 circle sits just beyond its end of the line. For a line rising
                        ' to the right, the start circle is centred at (x1 - 53, y1 - 22) and the
                        ' end circle at (x2 + 53, y2 + 22). The other branches mirror these
                        ' offsets. Because the tests are strict, purely horizontal or vertical
                        ' axes get no circles.
                        aa.DrawEllipse(pn, xx(1) - 128, xx(2) - 97, 150, 150)
                        aa.DrawEllipse(pn, xx(3) - 22, xx(4) - 53, 150, 150)
                    ElseIf ma.mh.CadData(i, 1) < ma.mh.CadData(i, 3) And ma.mh.CadData(i, 2) > ma.mh.CadData(i, 4) Then
                        aa.DrawEllipse(pn, xx(1) - 128, xx(2) - 53, 150, 150)
                        aa.DrawEllipse(pn, xx(3) - 22, xx(4) - 97, 150, 150)
                    ElseIf ma.mh.CadData(i, 1) > ma.mh.CadData(i, 3) And ma.mh.CadData(i, 2) < ma.mh.CadData(i, 4) Then
                        aa.DrawEllipse(pn, xx(1) - 22, xx(2) - 97, 150, 150)
                        aa.DrawEllipse(pn, xx(3) - 128, xx(4) - 53, 150, 150)
                    ElseIf ma.mh.CadData(i, 1) > ma.mh.CadData(i, 3) And ma.mh.CadData(i, 2) > ma.mh.CadData(i, 4) Then
                        aa.DrawEllipse(pn, xx(1) - 22, xx(2) - 53, 150, 150)
                        aa.DrawEllipse(pn, xx(3) - 128, xx(4) - 97, 150, 150)
                    End If

                    ' Flipping y lets text render upright, so any y drawn in the flipped space
                    ' must be negated, as the caption position below does.
                    aa.ScaleTransform(1, -1)

                    ' Only codes 0 to 5 set a caption. Any other code leaves the previous btv,
                    ' which is then drawn.
                    If ma.mh.CadData(i, 9) = 0 Then
                        btv = ma.ml.Ξπ
                    ElseIf ma.mh.CadData(i, 9) = 1 Then
                        btv = ma.ml.Ξρ
                    ElseIf ma.mh.CadData(i, 9) = 2 Then
                        btv = ma.ml.Ξς
                    ElseIf ma.mh.CadData(i, 9) = 3 Then
                        btv = ma.ml.Ξσ
                    ElseIf ma.mh.CadData(i, 9) = 4 Then
                        btv = ma.ml.Ξτ
                    ElseIf ma.mh.CadData(i, 9) = 5 Then
                        btv = ma.ml.Ξυ
                    End If


                    nn = aa.MeasureString(btv, syotai, 1000, fmt)
                    ' The caption is centred on the line's midpoint. With ends (0, 0) and (1000,
                    ' 400), the centre is (500, 200), so y is -200 - height / 2 in the flipped
                    ' space.
                    x = (Val(ma.mh.CadData(i, 1)) + Val(ma.mh.CadData(i, 3))) / 2 - nn.Width / 2
                    y = -(Val(ma.mh.CadData(i, 2)) + Val(ma.mh.CadData(i, 4))) / 2 - nn.Height / 2
                    aa.DrawString(btv, syotai, brushB, x, y)
                    ' This second flip undoes the first before the next row is drawn with normal
                    ' coordinates.
                    aa.ScaleTransform(1, -1)
                End If
            Next i

            Dim uryo As Integer
            Dim yj As Integer
            ' One group for each floor kind 1 to YukaGoseiCount: type 13 rows whose column 9
            ' equals that kind are outlined together and share one caption.
            For uryo = 1 To ma.mh.YukaGoseiCount '床種類のfor
                ' yj marks whether this group has found a row yet. It is reset per group, so a
                ' kind with no rows draws no caption.
                yj = 0
                For i = 1 To ma.mh.LineCount 'ロードカウント分のfor
                    If ma.mh.CadData(i, 8) = bpn And ma.mh.CadData(i, 0) = 13 And ma.mh.CadData(i, 9) = uryo Then

                        'まず、平面突き出し
                        '外側を描く
                        pn.Dispose()
                        ' The pen and brush are replaced for every matching row. Blue outline and
                        ' text are used in colour printing, and grey outline with black text
                        ' otherwise.
                        brushB.Dispose()
                        If Checkカラー印刷.Checked = True Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(0, 0, 255))) ' ← 突き出しの外枠
                            brushB = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 255))) ' ← 突き出しの文字
                        Else
                            pn = New Pen(ColorTranslator.FromOle(RGB(128, 128, 128))) ' ← 突き出しの外枠
                            brushB = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0))) ' ← 突き出しの文字
                        End If

                        pn.Width = 100

                        For j = 1 To 4
                            xx(j) = Int(Val(ma.mh.CadData(i, j)))
                        Next j
                        'データが入っている
                        aa.DrawLine(pn, xx(1), xx(2), xx(3), xx(4))

                        ' The first row sets the box from its own ends, sorted into min and max,
                        ' and later rows only widen it. E.g. (100, 200)-(500, 200) then (500,
                        ' 900)-(500, 200) gives x 100..500 and y 200..900.
                        If yj = 0 Then
                            If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                ma.mh.wxx2 = ma.mh.CadData(i, 3)
                            Else
                                ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                ma.mh.wxx1 = ma.mh.CadData(i, 3)
                            End If

                            If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                ma.mh.wyy2 = ma.mh.CadData(i, 4)
                            Else
                                ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                ma.mh.wyy1 = ma.mh.CadData(i, 4)
                            End If

                            yj = 1

                        Else
                            If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                If ma.mh.wxx1 > ma.mh.CadData(i, 1) Then ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                If ma.mh.wxx2 < ma.mh.CadData(i, 3) Then ma.mh.wxx2 = ma.mh.CadData(i, 3)
                            Else
                                If ma.mh.wxx1 > ma.mh.CadData(i, 3) Then ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                If ma.mh.wxx2 < ma.mh.CadData(i, 1) Then ma.mh.wxx2 = ma.mh.CadData(i, 1)
                            End If

                            If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                If ma.mh.wyy1 > ma.mh.CadData(i, 2) Then ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                If ma.mh.wyy2 < ma.mh.CadData(i, 4) Then ma.mh.wyy2 = ma.mh.CadData(i, 4)
                            Else
                                If ma.mh.wyy1 > ma.mh.CadData(i, 4) Then ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                If ma.mh.wyy2 < ma.mh.CadData(i, 2) Then ma.mh.wyy2 = ma.mh.CadData(i, 2)
                            End If

                        End If

                        ' btv is reassigned on every matching row, so the caption comes from the
                        ' last row in the group. A code outside 1 to 26 keeps the text from an
                        ' earlier step.
                        If ma.mh.CadData(i, 10) = 1 Then '床 複合
                            btv = ma.ml.liy
                        End If
                        If ma.mh.CadData(i, 10) = 2 Then  '床　FL+-0
                            btv = ma.ml.liw
                        End If

                        If ma.mh.CadData(i, 10) = 3 Then  '床 FL+5
                            btv = ma.ml.liu
                        End If

                        If ma.mh.CadData(i, 10) = 4 Then  '床 FL+10
                            btv = ma.ml.lis
                        End If

                        If ma.mh.CadData(i, 10) = 5 Then  '床 地階
                            btv = ma.ml.liq
                        End If

                        If ma.mh.CadData(i, 10) = 6 Then  '床 LL+1
                            btv = ma.ml.lio
                        End If

                        If ma.mh.CadData(i, 10) = 7 Then  '床  LL
                            btv = ma.ml.lim
                        End If

                        If ma.mh.CadData(i, 10) = 8 Then  '床 LL-1
                            btv = ma.ml.lik
                        End If
                        If ma.mh.CadData(i, 10) = 9 Then  '床 1階
                            btv = ma.ml.miq
                        End If
                        If ma.mh.CadData(i, 10) = 10 Then  '床 2階
                            btv = ma.ml.mir
                        End If
                        If ma.mh.CadData(i, 10) = 11 Then  '床 3階
                            btv = ma.ml.mis
                        End If
                        If ma.mh.CadData(i, 10) = 12 Then  '床 4階
                            btv = ma.ml.mit
                        End If
                        If ma.mh.CadData(i, 10) = 13 Then  '床 5階
                            btv = ma.ml.miu
                        End If
                        If ma.mh.CadData(i, 10) = 14 Then  '床 6階
                            btv = ma.ml.miv
                        End If
                        If ma.mh.CadData(i, 10) = 15 Then '床 7階
                            btv = ma.ml.miw
                        End If
                        If ma.mh.CadData(i, 10) = 16 Then  '床 8階
                            btv = ma.ml.mix
                        End If
                        If ma.mh.CadData(i, 10) = 17 Then '床 9階
                            btv = ma.ml.miy
                        End If
                        If ma.mh.CadData(i, 10) = 18 Then '床 10階
                            btv = ma.ml.tql
                        End If

                        If ma.mh.CadData(i, 10) = 19 Then '床 屋上
                            btv = ma.ml.miz
                        End If
                        If ma.mh.CadData(i, 10) = 20 Then '床 P.H
                            btv = ma.ml.mja
                        End If

                        If ma.mh.CadData(i, 10) = 21 Then '床 なし
                            ' Code 21 gives an empty caption, so the group is outlined with no
                            ' visible text.
                            btv = ""
                        End If
                        If ma.mh.CadData(i, 10) = 22 Then '床 3FL+-0
                            btv = ma.ml.kpi
                        End If
                        If ma.mh.CadData(i, 10) = 23 Then '床 3WL+-0
                            btv = ma.ml.kpf
                        End If
                        If ma.mh.CadData(i, 10) = 24 Then '床 3CL+-0
                            btv = ma.ml.kpc
                        End If
                        If ma.mh.CadData(i, 10) = 25 Then '床 4FL+-0
                            btv = ma.ml.koz
                        End If
                        If ma.mh.CadData(i, 10) = 26 Then '床 4WL+-0
                            btv = ma.ml.kow
                        End If

                    End If
                Next i

                ' The caption is drawn only after all rows are scanned, because its position
                ' depends on the whole group's box.
                If yj <> 0 Then

                    aa.ScaleTransform(1, -1)
                    ten = 2500
                    syotai.Dispose()
                    ' The previous font is disposed before it is replaced, so only one font object
                    ' is held at a time.
                    syotai = New Font(ma.mh.InsatuFont, ten, FontStyle.Bold)

                    ' Centre of the box from the example above: (100 + 500) / 2 = 300 and (200 +
                    ' 900) / 2 = 550.
                    xx(1) = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2)
                    xx(2) = Int(Val(ma.mh.wyy1 + Val(ma.mh.wyy2)) / 2)

                    nn = aa.MeasureString(btv, syotai, 3000, fmt)
                    x = xx(1) - System.Math.Round(nn.Width / 2, 0)
                    ' The centre y is negated for the flipped space, then half the text height is
                    ' taken off so the caption is vertically centred.
                    y = -xx(2) - System.Math.Round(nn.Height / 2, 0)
                    aa.DrawString(btv, syotai, brushB, x, y)
                    aa.ScaleTransform(1, -1)

                End If
            Next uryo


        End If


        '以下は、ラベルの文字を筆で書く。
        brushB.Color = Color.Black

        'ラベル
        ten = 1000
        ' The brush was set to black just above, so these captions print black even in colour
        ' mode, whatever the floor pass left.
        syotai.Dispose()
        syotai = New Font(ma.mh.InsatuFont, ten, FontStyle.Regular)

        aa.ScaleTransform(1, -1)
        btv = ma.ml.Ξφ
        nn = aa.MeasureString(btv, syotai, 8000, fmt)
        x = -System.Math.Round(nn.Width / 2, 0)
        ' These y values are in the flipped space, 1000 and 1500 beyond PlanFrameHalfHeight. Both labels are
        ' centred on x = 0.
        y = Int(PlanFrameHalfHeight + 1000)
        aa.DrawString(btv, syotai, brushB, x, y)

        btv = ma.ml.Ξχ
        nn = aa.MeasureString(btv, syotai, 8000, fmt)
        x = -System.Math.Round(nn.Width / 2, 0)
        y = Int(PlanFrameHalfHeight + 1500)
        aa.DrawString(btv, syotai, brushB, x, y)

        aa.ScaleTransform(1, -1)
        ' These are the last pen, brush and font created in this method. The earlier pens, brushes
        ' and fonts were disposed as they were replaced.
        pn.Dispose()
        brushB.Dispose()
        syotai.Dispose()


    End Sub
    ''' <summary>
    ''' Same title layout as the first routine, but with its own pair of title strings, and the
    ''' title is always at PTop + 2 with no shift for reduced printing.
    ''' </summary>
    Private Sub 床区画平面描画(ByVal aa As Graphics)

        Dim pn As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim brushB As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        Dim syotai As Font
        Dim ten As Single
        ten = 9
        syotai = New Font(ma.mh.InsatuFont, ten, FontStyle.Regular)
        Dim x As Single
        Dim y As Single
        Dim fmt As New StringFormat
        ten = 12
        syotai = New Font(ma.mh.InsatuFont, ten, FontStyle.Regular)
        ' As in the first routine, a bpn other than 1 or 2 leaves the earlier btv as the title.
        If bpn = 1 Then btv = ma.ml.Ξξ
        If bpn = 2 Then btv = ma.ml.Ξο

        Dim nn As SizeF = aa.MeasureString(btv, syotai, 1000, fmt)
        ' The title is measured at 12 points and centred the same way as the first routine, e.g. a
        ' width of 70 gives PLeft + 50.
        x = ma.mh.PLeft + System.Math.Round((170 - nn.Width) / 2, 0)
        y = ma.mh.PTop + 2


        'タイトル（主）

        aa.DrawString(btv, syotai, Brushes.Black, x, y)

    End Sub

End Class
