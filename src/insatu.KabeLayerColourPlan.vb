' Draws one print layer of a plan onto a Graphics. Each row of mh.CadData is chosen by its
' column-0 type code and becomes a wall outline or line, post squares or an arrow marker. After
' that, each row of mh.NanameSinData becomes a thick grey line labelled with its row number.
' Columns 1 to 4 of a row are read as x1, y1, x2, y2, and column 7 picks a colour when Checkカラー印刷
' is ticked. What appears and how it looks also depends on the two construction radio buttons on
' maincad, on bta, and on KabeIroChk and KabeHotomeChk.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class insatu
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every loop starts at 1, so row 0 of both data arrays is never drawn.
    ''' </summary>
    Private Sub 図要素描画19(ByVal aa As System.Drawing.Graphics)
        Dim cp8 As Font
        Dim cp12, cp14 As SizeF
        Dim int0 As StringFormat
        Dim pn As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim sd1 As SolidBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim sigh As Single
        Dim r As System.Drawing.Rectangle
        Dim ix As Integer

        Dim SM1, SM2, SM3 As Object
        Dim cx As Integer

        ' Slots 1 to 4 hold the truncated endpoint coordinates, and slots 5 and 6 hold the
        ' perpendicular offset of a slanted wall; slot 0 is unused.
        Dim SiD(6) As Single

        sigh = 9

        ' カラー用フォントラインの太さに
        ' レギュラーにおとす
        cp8 = New Font(mh.InsatuFont, sigh, FontStyle.Regular)

        int0 = New StringFormat

        '寸法用の処理

        SigH = 600
        ' The size was just raised from 9 to 600, and both branches build cp8 at that size; only
        ' the font family depends on whether mh.InsatuFont equals ml.Ό.
        If mh.InsatuFont = ml.Ό Then
            cp8 = New Font(ml.kty, sigh, FontStyle.Regular)
        Else
            cp8 = New Font(ml.nri, sigh, FontStyle.Regular)
        End If

        ' With neither wall lines nor diagonal lines, the method returns here.
        If mh.LineCount = 0 AndAlso mh.NanameSinCount = 0 Then Exit Sub


        '壁をレイヤーごとの色にする
        If maincad.Radio枠組壁工法.Checked Then
            ' This pass runs before the main loop, so the coloured strokes drawn there for the
            ' same type 4 rows lie on top of these white lines.
            For ix = 1 To mh.LineCount
                If mh.CadData(ix, 0) = 4 Then '片壁ならば
                    pn = New Pen(Brushes.White)
                    pn.Width = 20

                    For cx = 1 To 4
                        ' Val reads the leading number of the cell and Int rounds down, e.g.
                        ' "1234.6" gives 1234 and "-2.5" gives -3.
                        SiD(cx) = Int(Val(mh.CadData(ix, cx)))
                    Next
                    aa.DrawLine(pn, SiD(1), SiD(2), SiD(3), SiD(4))


                End If
            Next
        End If


        ' Rows with type codes 4, 41 or 6 are drawn; rows with any other code are passed over.
        For ix = 1 To mh.LineCount

            If mh.CadData(ix, 0) = 4 Then '筋交いならば


                If maincad.Radio枠組壁工法.Checked Then

                    If Checkカラー印刷.Checked Then
                        ' Only layer codes 10 to 20 pick a colour; with any other code, pn keeps
                        ' the pen left by an earlier row or by the white pass.
                        If mh.CadData(ix, 7) = 10 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(255, 153, 204)))
                        End If
                        If mh.CadData(ix, 7) = 11 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(153, 102, 50)))
                        End If
                        If mh.CadData(ix, 7) = 12 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(0, 255, 255)))
                        End If
                        If mh.CadData(ix, 7) = 13 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(255, 0, 102)))
                        End If
                        If mh.CadData(ix, 7) = 14 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(51, 255, 51)))
                        End If
                        If mh.CadData(ix, 7) = 15 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(153, 0, 204)))
                        End If
                        If mh.CadData(ix, 7) = 16 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(204, 0, 0)))
                        End If
                        If mh.CadData(ix, 7) = 17 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(0, 102, 50)))
                        End If
                        If mh.CadData(ix, 7) = 18 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
                        End If
                        If mh.CadData(ix, 7) = 19 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        End If
                        If mh.CadData(ix, 7) = 20 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(119, 119, 119)))
                        End If

                    Else
                        pn = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))

                    End If

                    pn.Width = 40
                    ' A wall with equal x becomes a rectangle 150 wide centred on the line, e.g.
                    ' x=1000 from y=200 to 800 gives X 925, Y 200, width 150, height 600; the
                    ' equal-y case below swaps the axes.
                    If mh.CadData(ix, 1) = mh.CadData(ix, 3) Then

                        r.X = Int(Val(mh.CadData(ix, 1))) - 75
                        r.Y = Int(Math.Min(Val(mh.CadData(ix, 2)), Val(mh.CadData(ix, 4))))
                        r.Width = 150
                        r.Height = Int(Math.Abs(Val(mh.CadData(ix, 2)) - Val(mh.CadData(ix, 4))))
                        aa.DrawRectangle(pn, r)

                    ElseIf mh.CadData(ix, 2) = mh.CadData(ix, 4) Then

                        r.X = Int(Math.Min(Val(mh.CadData(ix, 1)), Val(mh.CadData(ix, 3))))
                        r.Y = Int(Val(mh.CadData(ix, 2))) - 75
                        r.Width = Int(Math.Abs(Val(mh.CadData(ix, 1)) - Val(mh.CadData(ix, 3))))
                        r.Height = 150
                        aa.DrawRectangle(pn, r)

                    Else

                        ' SM1 and SM2 are start minus end, and SM3 scales them to length 75, so
                        ' (SiD(6), -SiD(5)) is a 75-long vector at right angles to the wall.
                        ' Example: (0,0) to (300,400) gives SM1 -300, SM2 -400, SM3 0.15, SiD(5)
                        ' -45 and SiD(6) -60, so the corners at the start are (-60,45) and
                        ' (60,-45).
                        SM1 = Val(mh.CadData(ix, 1)) - Val(mh.CadData(ix, 3))
                        SM2 = Val(mh.CadData(ix, 2)) - Val(mh.CadData(ix, 4))

                        SM3 = 75 / Math.Sqrt(SM1 ^ 2 + SM2 ^ 2)
                        For cx = 1 To 4

                            SiD(cx) = Int(Val(mh.CadData(ix, cx)))

                        Next
                        SiD(5) = SM1 * SM3
                        SiD(6) = SM2 * SM3

                        ' The two long sides are offset each way, and the last two lines close the
                        ' ends, giving a band 150 wide like the axis-aligned rectangles.
                        aa.DrawLine(pn, SiD(1) + SiD(6), SiD(2) - SiD(5), SiD(3) + SiD(6), SiD(4) - SiD(5))
                        aa.DrawLine(pn, SiD(1) - SiD(6), SiD(2) + SiD(5), SiD(3) - SiD(6), SiD(4) + SiD(5))
                        aa.DrawLine(pn, SiD(1) + SiD(6), SiD(2) - SiD(5), SiD(1) - SiD(6), SiD(2) + SiD(5))
                        aa.DrawLine(pn, SiD(3) + SiD(6), SiD(4) - SiD(5), SiD(3) - SiD(6), SiD(4) + SiD(5))


                    End If

                Else
                    ' Outside 枠組壁工法 the same layer colours apply; without colour printing,
                    ' KabeIroChk chooses black over mid grey.
                    If Checkカラー印刷.Checked Then
                        If mh.CadData(ix, 7) = 10 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(255, 153, 204)))
                        End If
                        If mh.CadData(ix, 7) = 11 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(153, 102, 50)))
                        End If
                        If mh.CadData(ix, 7) = 12 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(0, 255, 255)))
                        End If
                        If mh.CadData(ix, 7) = 13 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(255, 0, 102)))
                        End If
                        If mh.CadData(ix, 7) = 14 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(51, 255, 51)))
                        End If
                        If mh.CadData(ix, 7) = 15 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(153, 0, 204)))
                        End If
                        If mh.CadData(ix, 7) = 16 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(204, 0, 0)))
                        End If
                        If mh.CadData(ix, 7) = 17 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(0, 102, 50)))
                        End If
                        If mh.CadData(ix, 7) = 18 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
                        End If
                        If mh.CadData(ix, 7) = 19 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        End If
                        If mh.CadData(ix, 7) = 20 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(119, 119, 119)))
                        End If

                    Else
                        If mh.KabeIroChk = True Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
                        Else
                            pn = New Pen(ColorTranslator.FromOle(RGB(128, 128, 128)))
                        End If

                    End If

                    ' The width is 60 when bta is True; otherwise it is 80, or 120 when
                    ' KabeHotomeChk is True.
                    If bta = True Then


                        pn.Width = 60
                    Else
                        If mh.KabeHotomeChk = False Then
                            pn.Width = 80
                        Else
                            pn.Width = 120
                        End If
                    End If


                    For cx = 1 To 4
                        SiD(cx) = Int(Val(mh.CadData(ix, cx)))
                    Next
                    aa.DrawLine(pn, SiD(1), SiD(2), SiD(3), SiD(4))
                    ' These are 160 by 160 squares centred on each end, e.g. an end at (500,500)
                    ' fills 420 to 580 on both axes; they stay black whatever the colour setting.
                    aa.FillRectangle(Brushes.Black, SiD(1) - 80, SiD(2) - 80, 160, 160)
                    aa.FillRectangle(Brushes.Black, SiD(3) - 80, SiD(4) - 80, 160, 160)
                End If

            ElseIf mh.CadData(ix, 0) = 41 Then '柱ならば

                ' Type 41 rows produce nothing unless 軸組工法 is selected.
                If maincad.Radio軸組工法.Checked Then

                    If Checkカラー印刷.Checked Then

                        ' Orange survives only when bta is also True; in every other case the
                        ' squares are black.
                        sd1 = New SolidBrush(ColorTranslator.FromOle(RGB(255, 102, 0)))

                        If bta = False Then
                            sd1 = New SolidBrush(Color.Black)

                        End If

                    Else
                        sd1 = New SolidBrush(Color.Black)

                    End If

                    For cx = 1 To 4
                        SiD(cx) = Int(Val(mh.CadData(ix, cx)))
                    Next
                    aa.FillRectangle(sd1, SiD(1) - 80, SiD(2) - 80, 160, 160)
                    aa.FillRectangle(sd1, SiD(3) - 80, SiD(4) - 80, 160, 160)


                End If

            ElseIf mh.CadData(ix, 0) = 6 Then  '矢印ならば

                If maincad.Radio枠組壁工法.Checked Then
                    ' Arrow rows draw nothing in 枠組壁工法.
                    Continue For
                End If

                If Checkカラー印刷.Checked Then
                    sd1 = New SolidBrush(ColorTranslator.FromOle(RGB(0, 153, 153)))
                Else
                    sd1 = New SolidBrush(Color.Black)
                End If

                ' Only the first point is read, so a single square marks x1, y1.
                For cx = 1 To 2
                    SiD(cx) = Int(Val(mh.CadData(ix, cx)))
                Next
                aa.FillRectangle(sd1, SiD(1) - 80, SiD(2) - 80, 160, 160)


            End If


        Next

        If mh.NanameSinCount > 0 Then
            ' Labels use size 1500, with cp8 rebuilt by the same family rule as before; the lines
            ' are grey and 150 wide.
            SigH = 1500
            If mh.InsatuFont = ml.Ό Then
                cp8 = New Font(ml.kty, sigh, FontStyle.Regular)
            Else
                cp8 = New Font(ml.nri, sigh, FontStyle.Regular)
            End If
            pn = New Pen(ColorTranslator.FromOle(RGB(128, 128, 128)))
            pn.Width = 150

            For ix = 1 To mh.NanameSinCount '斜め線のデータを印刷

                For cx = 1 To 4
                    SiD(cx) = Int(Val(mh.NanameSinData(ix, cx)))
                Next
                aa.DrawLine(pn, SiD(1), SiD(2), SiD(3), SiD(4))
                ' The label is drawn inside a vertical flip, which is why its y position is
                ' negated below. The second ScaleTransform(1, -1) cancels this one, so each
                ' iteration starts and ends with the caller's transform.
                aa.ScaleTransform(1, -1)
                sd1 = New SolidBrush(Color.Black)
                ' The label text comes from the row index ix, measured with cp8 in a layout up to
                ' 2000 wide.
                btv = ix
                cp14 = aa.MeasureString(btv, cp8, 2000, int0)
                ' sigX is the midpoint x less half the text width, and sigV is the negated
                ' midpoint y less half the text height. For (0,0) to (1000,2000) with text 600 by
                ' 300, sigX is 200 and sigV is -850.
                Dim sigX As Single = Int((Val(mh.NanameSinData(ix, 1)) + Val(mh.NanameSinData(ix, 3))) / 2 - cp14.Width / 2)
                Dim sigV As Single = -Int((Val(mh.NanameSinData(ix, 2)) + Val(mh.NanameSinData(ix, 4))) / 2 - cp14.Height / 2)
                aa.DrawString(btv, cp8, sd1, sigX, sigV)
                aa.ScaleTransform(1, -1)


            Next
        End If

    End Sub

End Class
