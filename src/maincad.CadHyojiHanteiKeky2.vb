' Draws joint labels and marker circles onto CanvasGraphics for the floor selected by ma.mh.Kaisu.
' When ma.mh.SetugoKekkaKeisanCHK is False, it labels matching rows of ma.mh.CadData. Otherwise it
' walks a SetugoTenX by SetugoTenY grid whose coordinates come from row 0 and column 0 of
' Hyo3Kekka1. For each cell it draws a label, an optional formatted value, and a circle chosen by
' value bands and the HDhyojiChk switches. Text is drawn between paired y-flips so the transform
' is left as it was found, while circles are drawn directly in canvas coordinates.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call draws over whatever is already on CanvasGraphics, since nothing here clears it.
    ''' </summary>
    Private Sub CadHyojiHanteiKeky2()
        '設定(表示用)（B&W)キャドデータの作成
        Dim Kyo As Integer
        Dim jj As Integer
        Dim ii As Integer

        Dim pt(4) As Integer
        Dim SetugoNo As String = ""
        Dim setugoFont As Font
        Dim mBrush As SolidBrush
        Dim mPen2 As Pen
        Dim SS As SizeF

        Dim bx As Single '文字位置
        Dim by As Single '文字位置
        Dim fmt As Drawing.StringFormat

        Dim fontSize As Integer

        mBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 255)))

        mPen2 = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))


        ' The base size of 220 applies while scaleFactor is at most 0.04; above that the size
        ' shrinks in proportion. For example, scaleFactor 0.08 gives Fix(220*0.04/0.08) = 110, and
        ' a factor of 10 gives Fix(0.88) = 0, which Math.Max lifts to 1 so the Font always gets a
        ' positive size.
        fontSize = 220
        If ma.mh.scaleFactor > 0.04 Then
            fontSize = Math.Max(1, Fix(fontSize * 0.04 / ma.mh.scaleFactor))

        End If


        setugoFont = New System.Drawing.Font(ma.ml.FontName(), fontSize, FontStyle.Bold)

        fmt = New Drawing.StringFormat()

        ' Two drawing modes: plain labels from CadData rows, or grid results with circles.
        If ma.mh.SetugoKekkaKeisanCHK = False Then
            '設定接合部計算しない時


            setugoFont = New System.Drawing.Font(ma.ml.FontName(), fontSize, FontStyle.Bold)
            ' Rows are scanned from 1 to LineCount, so row 0 of CadData is never drawn.
            For Kyo = 1 To ma.mh.LineCount
                ' Only rows on the current floor (column 8 equal to Kaisu) with 400 in column 0
                ' are labelled; the text comes from column 10 and the position from columns 1 and
                ' 2.
                If ma.mh.CadData(Kyo, 8) = ma.mh.Kaisu And ma.mh.CadData(Kyo, 0) = 400 Then
                    SetugoNo = ma.mh.CadData(Kyo, 10)
                    ' Flip y before drawing text and flip back after, since ScaleTransform(1,-1)
                    ' applied twice is the identity. The text origin (pt(1)+100, -pt(2)+100)
                    ' therefore lands at (pt(1)+100, pt(2)-100) in unflipped coordinates. Keep the
                    ' two calls paired, or every later drawing is mirrored.
                    CanvasGraphics.ScaleTransform(1, -1)
                    mBrush = New SolidBrush(ColorTranslator.FromOle(RGB(51, 0, 204)))
                    ' Val turns non-numeric text into 0 and Int rounds down, so "123.7" gives 123
                    ' and an empty cell draws at 0.
                    pt(1) = Int(Val(ma.mh.CadData(Kyo, 1))) '座標数値化①
                    pt(2) = Int(Val(ma.mh.CadData(Kyo, 2))) '座標数値化①

                    SS = CanvasGraphics.MeasureString(SetugoNo, setugoFont, 3000, fmt)
                    bx = pt(1) + 100
                    by = -pt(2) + 100
                    CanvasGraphics.DrawString(SetugoNo, setugoFont, mBrush, bx, by)

                    CanvasGraphics.ScaleTransform(1, -1)

                End If

            Next

        Else
            '設定接合部計算する時
            If ma.mh.KanaHyojiCHK = 3 Then

                ' With KanaHyojiCHK equal to 3, nothing is drawn in this mode.
                Exit Sub
            End If


            ' Grid indices are offset by 2 into the Hyo3Kekka and SetugoKekka tables, whose row 0
            ' and column 0 hold the x and y coordinates; the NchiNyuroku tables are offset by 1
            ' instead.
            For jj = 0 To ma.mh.SetugoTenX - 1
                For ii = 0 To ma.mh.SetugoTenY - 1
                    ' Brush and font are reset for each cell so a blue bold label does not carry
                    ' over from the previous cell.
                    mBrush = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))

                    setugoFont = New System.Drawing.Font(ma.ml.FontName(), fontSize, FontStyle.Regular)

                    If ma.mh.Kaisu = 1 Then
                        SetugoNo = ma.mh.Hyo3Kekka1(jj + 2, ii + 2)

                        ' When FugoPrn1Chk is 0, a leading luy() character is removed;
                        ' Mid(SetugoNo, 2) drops exactly one character.
                        If ma.mh.FugoPrn1Chk = 0 And Strings.Left(SetugoNo, 1) = ma.ml.luy() Then SetugoNo = Mid(SetugoNo, 2)

                        ' A leading mao() character switches the label to blue bold; the character
                        ' stays in the text unless FugoPrn2Chk is 0.
                        If Strings.Left(SetugoNo, 1) = ma.ml.mao() Then
                            If ma.mh.FugoPrn2Chk = 0 Then
                                SetugoNo = Mid(SetugoNo, 2)
                            End If
                            mBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 255)))

                            setugoFont = New Font(ma.ml.FontName(), fontSize, FontStyle.Bold)

                        End If


                    ElseIf ma.mh.Kaisu = 2 Then
                        ' Same marking rules as floor 1, applied to Hyo3Kekka2.
                        SetugoNo = ma.mh.Hyo3Kekka2(jj + 2, ii + 2)
                        If ma.mh.FugoPrn1Chk = 0 And Strings.Left(SetugoNo, 1) = ma.ml.luy() Then SetugoNo = Mid(SetugoNo, 2)

                        If Strings.Left(SetugoNo, 1) = ma.ml.mao() Then
                            If ma.mh.FugoPrn2Chk = 0 Then
                                SetugoNo = Mid(SetugoNo, 2)
                            End If
                            mBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 255)))
                            setugoFont = New System.Drawing.Font(ma.ml.FontName(), fontSize, FontStyle.Bold)
                        End If
                    End If

                    ' A label containing HeimenMark() skips the whole cell, so neither the value
                    ' line nor the circle is drawn.
                    If ma.mh.SetugoHeimenChk = 1 Then
                        If InStr(SetugoNo, ma.ml.HeimenMark()) > 0 Then
                            Continue For
                        End If
                    End If
                    ' This replacement happens after the HeimenMark test, so the replacement text
                    ' is never checked against it.
                    If SetugoNo = ma.ml.kfs() Then SetugoNo = ma.ml.man() 'キャド図化 ？その他みつからない

                    CanvasGraphics.ScaleTransform(1, -1)


                    ' Positions always come from Hyo3Kekka1, even when Kaisu is 2.
                    pt(1) = Int(Val(ma.mh.Hyo3Kekka1(jj + 2, 0))) '座標数値化①
                    pt(2) = Int(Val(ma.mh.Hyo3Kekka1(0, ii + 2))) '座標数値化②
                    SS = CanvasGraphics.MeasureString(SetugoNo, setugoFont, 3000, fmt)

                    bx = pt(1) + 100
                    by = -pt(2) + 100
                    CanvasGraphics.DrawString(SetugoNo, setugoFont, mBrush, bx, by)
                    CanvasGraphics.ScaleTransform(1, -1)

                    ' The value line is drawn in red regular type whatever style the label used.
                    mBrush = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))

                    setugoFont = New System.Drawing.Font(ma.ml.FontName(), fontSize, FontStyle.Regular)

                    If ma.mh.KanaHyojiCHK = 2 Then

                        If ma.mh.Kaisu = 1 Then
                            SetugoNo = Format(ma.mh.SetugoKekka1(jj + 2, ii + 2), ma.ml.kfa())

                        ElseIf ma.mh.Kaisu = 2 Then
                            SetugoNo = Format(ma.mh.SetugoKekka2(jj + 2, ii + 2), ma.ml.kfa())

                        End If

                        ' If formatting yields the format string itself, only the value line is
                        ' skipped; the circle step below still runs.
                        If SetugoNo = ma.ml.kfa() Then
                            '勾配の時
                            GoTo TARGETB

                        End If

                        CanvasGraphics.ScaleTransform(1, -1)
                        pt(1) = Int(Val(ma.mh.Hyo3Kekka1(jj + 2, 0))) '座標数値化①
                        pt(2) = Int(Val(ma.mh.Hyo3Kekka1(0, ii + 2))) '座標数値化②

                        SS = CanvasGraphics.MeasureString(SetugoNo, setugoFont, 3000, fmt)

                        bx = pt(1) + 100
                        ' The value is placed 300 units from the label along y (offset 400 against
                        ' 100), so the two lines are drawn apart.
                        by = -pt(2) + 400

                        CanvasGraphics.DrawString(SetugoNo, setugoFont, mBrush, bx, by)
                        CanvasGraphics.ScaleTransform(1, -1)
                    End If
TARGETB:

                    ' The default circle is a black outline on gray fill.
                    mPen2 = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
                    mBrush = New SolidBrush(ColorTranslator.FromOle(RGB(128, 128, 128)))


                    ' Floor 1 tests SetugoKekka1, SetugoKekka2, NchiNyuroku1 and NchiNyuroku2,
                    ' while floor 2 tests only the floor-2 tables.
                    If ma.mh.Kaisu = 1 Then


                        ' Bands are tried from highest down, and each needs its HDhyojiChk switch
                        ' set: above 5.6 (index 5, result tables only), 4.7–5.6 (4), 3.7–4.7 (3),
                        ' 2.8–3.7 (2), 1.8–2.8 (1) and 1.6–1.8 (0), with the lower bound exclusive
                        ' and the upper inclusive. For example, SetugoKekka1 = 3.0 with
                        ' HDhyojiChk(2) = 1 draws a circle. Empty or non-numeric values read as 0
                        ' and match no band.
                        If ma.mh.HDhyojiChk(5) = 1 And (Val(ma.mh.SetugoKekka1(jj + 2, ii + 2)) > 5.6 Or Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) > 5.6) Then
                        ElseIf ma.mh.HDhyojiChk(4) = 1 And ((Val(ma.mh.SetugoKekka1(jj + 2, ii + 2)) > 4.7 And Val(ma.mh.SetugoKekka1(jj + 2, ii + 2)) <= 5.6) Or
                                (Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) > 4.7 And Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) <= 5.6) Or
                                (Val(ma.mh.NchiNyuroku1(jj + 1, ii + 1)) > 4.7 And Val(ma.mh.NchiNyuroku1(jj + 1, ii + 1)) <= 5.6) Or
                                (Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) > 4.7 And Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) <= 5.6)) Then
                        ElseIf ma.mh.HDhyojiChk(3) = 1 And ((Val(ma.mh.SetugoKekka1(jj + 2, ii + 2)) > 3.7 And Val(ma.mh.SetugoKekka1(jj + 2, ii + 2)) <= 4.7) Or
                                (Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) > 3.7 And Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) <= 4.7) Or
                                (Val(ma.mh.NchiNyuroku1(jj + 1, ii + 1)) > 3.7 And Val(ma.mh.NchiNyuroku1(jj + 1, ii + 1)) <= 4.7) Or
                                (Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) > 3.7 And Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) <= 4.7)) Then

                        ElseIf ma.mh.HDhyojiChk(2) = 1 And ((Val(ma.mh.SetugoKekka1(jj + 2, ii + 2)) > 2.8 And Val(ma.mh.SetugoKekka1(jj + 2, ii + 2)) <= 3.7) Or
                                (Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) > 2.8 And Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) <= 3.7) Or
                                (Val(ma.mh.NchiNyuroku1(jj + 1, ii + 1)) > 2.8 And Val(ma.mh.NchiNyuroku1(jj + 1, ii + 1)) <= 3.7) Or
                                (Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) > 2.8 And Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) <= 3.7)) Then
                        ElseIf ma.mh.HDhyojiChk(1) = 1 And ((Val(ma.mh.SetugoKekka1(jj + 2, ii + 2)) > 1.8 And Val(ma.mh.SetugoKekka1(jj + 2, ii + 2)) <= 2.8) Or
                                (Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) > 1.8 And Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) <= 2.8) Or
                                (Val(ma.mh.NchiNyuroku1(jj + 1, ii + 1)) > 1.8 And Val(ma.mh.NchiNyuroku1(jj + 1, ii + 1)) <= 2.8) Or
                                (Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) > 1.8 And Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) <= 2.8)) Then

                        ElseIf ma.mh.HDhyojiChk(0) = 1 And ((Val(ma.mh.SetugoKekka1(jj + 2, ii + 2)) > 1.6 And Val(ma.mh.SetugoKekka1(jj + 2, ii + 2)) <= 1.8) Or
                                (Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) > 1.6 And Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) <= 1.8) Or
                                (Val(ma.mh.NchiNyuroku1(jj + 1, ii + 1)) > 1.6 And Val(ma.mh.NchiNyuroku1(jj + 1, ii + 1)) <= 1.8) Or
                                (Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) > 1.6 And Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) <= 1.8)) Then
                        Else
                            ' No enabled band matched, so no circle is drawn for this cell.
                            Continue For

                        End If


                        ' An empty label cell on floor 1 gets a red outline with pink fill instead
                        ' of black on gray.
                        If ma.mh.Hyo3Kekka1(jj + 2, ii + 2) = "" Then
                            mPen2 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                            mBrush = New SolidBrush(ColorTranslator.FromOle(RGB(255, 204, 255)))

                        End If
                        pt(1) = Int(Val(ma.mh.Hyo3Kekka1(jj + 2, 0))) '座標数値化①
                        pt(2) = Int(Val(ma.mh.Hyo3Kekka1(0, ii + 2))) '座標数値化②
                        ' The circle has radius 170 around the point and is drawn without the
                        ' y-flip, so its centre uses pt(2) directly rather than -pt(2).
                        CanvasGraphics.FillEllipse(mBrush, pt(1) - 170, pt(2) - 170, 170 * 2, 170 * 2)
                        CanvasGraphics.DrawEllipse(mPen2, pt(1) - 170, pt(2) - 170, 170 * 2, 170 * 2)

                    ElseIf ma.mh.Kaisu = 2 Then


                        ' Same bands as floor 1, but the band above 5.6 checks only SetugoKekka2
                        ' and the others check SetugoKekka2 and NchiNyuroku2. There is no
                        ' empty-cell colouring here, so these circles are always black on gray.
                        If ma.mh.HDhyojiChk(5) = 1 And (Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) > 5.6) Then
                        ElseIf ma.mh.HDhyojiChk(4) = 1 And ((Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) > 4.7 And Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) <= 5.6) Or
                                (Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) > 4.7 And Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) <= 5.6)) Then
                        ElseIf ma.mh.HDhyojiChk(3) = 1 And ((Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) > 3.7 And Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) <= 4.7) Or (Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) > 3.7 And Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) <= 4.7)) Then

                        ElseIf ma.mh.HDhyojiChk(2) = 1 And ((Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) > 2.8 And Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) <= 3.7) Or (Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) > 2.8 And Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) <= 3.7)) Then
                        ElseIf ma.mh.HDhyojiChk(1) = 1 And ((Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) > 1.8 And Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) <= 2.8) Or (Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) > 1.8 And Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) <= 2.8)) Then
                        ElseIf ma.mh.HDhyojiChk(0) = 1 And ((Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) > 1.6 And Val(ma.mh.SetugoKekka2(jj + 2, ii + 2)) <= 1.8) Or (Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) > 1.6 And Val(ma.mh.NchiNyuroku2(jj + 1, ii + 1)) <= 1.8)) Then
                        Else
                            Continue For

                        End If

                        pt(1) = Int(Val(ma.mh.Hyo3Kekka1(jj + 2, 0))) '座標数値化①
                        pt(2) = Int(Val(ma.mh.Hyo3Kekka1(0, ii + 2))) '座標数値化②
                        CanvasGraphics.FillEllipse(mBrush, pt(1) - 170, pt(2) - 170, 170 * 2, 170 * 2)
                        CanvasGraphics.DrawEllipse(mPen2, pt(1) - 170, pt(2) - 170, 170 * 2, 170 * 2)

                    End If


                Next


            Next

        End If


    End Sub

End Class
