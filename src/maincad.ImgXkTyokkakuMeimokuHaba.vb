' Draws marks and a width label for the wall record selected by ipj from the imz table onto the
' ioc surface, and orange end markers for CAD lines onto CanvasGraphics. ImgXkTyokkakuMeimokuHaba
' reads the record's endpoints, filters short walls through the length and continuous-wall checks
' in mh, builds the label from the record's fields and places it by the orientation code in column
' 12. ImgTypeCAD walks mh.CadData rows 1 to LineCount for the current floor. Both depend on ipj,
' imz and mh being filled before they are called.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '直交画面で名目幅を表示する
    Sub ImgXkTyokkakuMeimokuHaba()

        Dim i As Integer, jp As Single, chr As Single, InaA(4) As Integer

        Dim FontSize As Integer

        ' Size 220 applies while scaleFactor is at most 0.04; above that it shrinks in inverse
        ' proportion, e.g. 0.08 gives Fix(220*0.04/0.08) = 110, and never drops below 1.
        FontSize = 220
        If mh.scaleFactor > 0.04 Then
            FontSize = Math.Max(1, Fix(FontSize * 0.04 / mh.scaleFactor))
        End If

        Dim font1 As New Font(ml.kty(), FontSize, FontStyle.Regular)
        Dim sf As New StringFormat

        Dim pn As Pen = New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))
        Dim fb As New SolidBrush(
            ColorTranslator.FromOle(RGB(255, 0, 255)))
        ' The Finally disposes the font, brush, pen and format on every exit, including the Exit
        ' Sub paths below.
        Try


        '直交線の開始座標を保持する
        If Radio軸組工法.Checked = True Then
            For i = 1 To 4
                ' Columns 1 to 4 hold start x, start y, end x and end y; the two fills draw
                ' 160-unit squares centred on each endpoint.
                InaA(i) = Int(Val(imz(ipj, i)))
            Next
            ioc.FillRectangle(fb, InaA(1) - 80, InaA(2) - 80, 160, 160)
            ioc.FillRectangle(fb, InaA(3) - 80, InaA(4) - 80, 160, 160)
        End If


        ' Wall length, truncated, e.g. (0,0) to (600,800) gives 1000.
        mh.SumSyahen = Fix(Math.Sqrt((imz(ipj, 3) - imz(ipj, 1)) ^ 2 + (imz(ipj, 4) - imz(ipj, 2)) ^ 2))

        ' The empty branch lets walls of 599 or more through when Miman900Chk is set; otherwise a
        ' wall under 899 is labelled only if DFRenkabe is on and RenkabeChk reports a continuous
        ' wall.
        If mh.Miman900Chk = True AndAlso mh.SumSyahen >= 599 Then

        ElseIf mh.SumSyahen < 899 Then
            '名目幅900未満時に連続壁になったら表示
            If mh.DFRenkabe = False Then Exit Sub

            '二次元データに変換
            mh.RenkabeDATAChk(0) = imz(ipj, 0)
            ' RenkabeDATAChk must hold columns 0 to 4, 8 and 12 before RenkabeChk is called.
            mh.RenkabeDATAChk(1) = imz(ipj, 1)
            mh.RenkabeDATAChk(2) = imz(ipj, 2)
            mh.RenkabeDATAChk(3) = imz(ipj, 3)
            mh.RenkabeDATAChk(4) = imz(ipj, 4)
            mh.RenkabeDATAChk(5) = imz(ipj, 8)
            mh.RenkabeDATAChk(6) = imz(ipj, 12)

            Call mh.RenkabeChk()

            If mh.Renkabe = False Then Exit Sub

        End If

        Dim strM3 As String

        ' Column 5 above 3.2 selects column 6 with the ml.osu suffix, else column 9 with none;
        ' text containing ml.kfe is used as is instead of being formatted.
        If Val(imz(ipj, 5)) > 3.2 Then
            If InStr(Str(imz(ipj, 6)), ml.kfe) = 0 Then
                strM3 = Format(imz(ipj, 6), ml.җ) & ml.osu
            Else
                strM3 = imz(ipj, 6) & ml.osu
            End If
        Else
            If InStr(Str(imz(ipj, 9)), ml.kfe) = 0 Then
                strM3 = Format(imz(ipj, 9), ml.җ)
            Else
                strM3 = imz(ipj, 9) '"→"等の文字のとき
            End If
        End If

        ' A prefix is added only when column 10 is 30: column 15 of 0 gives ml.owu, 1 to 20 each
        ' pick their own text, and other values add none.
        If imz(ipj, 10) = 30 Then

            '名目幅を表示
            If imz(ipj, 15) = 0 Then
                strM3 = ml.owu & strM3
            Else

                ' ml.luy is appended when column 13 is positive and differs from the shown value,
                ' chosen by the same 3.2 test as above.
                If Val(imz(ipj, 13)) > 0 Then


                    If Val(imz(ipj, 5)) > 3.2 Then
                        If Val(imz(ipj, 6)) <> Val(imz(ipj, 13)) Then
                            strM3 = strM3 & ml.luy
                        End If
                    Else
                        If Val(imz(ipj, 9)) <> Val(imz(ipj, 13)) Then
                            strM3 = strM3 & ml.luy
                        End If
                    End If

                End If


                If imz(ipj, 15) = 1 Then strM3 = ml.owv & strM3
                If imz(ipj, 15) = 2 Then strM3 = ml.oww & strM3
                If imz(ipj, 15) = 3 Then strM3 = ml.owx & strM3
                If imz(ipj, 15) = 4 Then strM3 = ml.owy & strM3
                If imz(ipj, 15) = 5 Then strM3 = ml.trd & strM3
                If imz(ipj, 15) = 6 Then strM3 = ml.owz & strM3
                If imz(ipj, 15) = 7 Then strM3 = ml.oxa & strM3
                If imz(ipj, 15) = 8 Then strM3 = ml.oxb & strM3
                If imz(ipj, 15) = 9 Then strM3 = ml.oxc & strM3
                If imz(ipj, 15) = 10 Then strM3 = ml.oxd & strM3
                If imz(ipj, 15) = 11 Then strM3 = ml.oxe & strM3
                If imz(ipj, 15) = 12 Then strM3 = ml.oxf & strM3
                If imz(ipj, 15) = 13 Then strM3 = ml.kro & strM3
                If imz(ipj, 15) = 14 Then strM3 = ml.oxg & strM3
                If imz(ipj, 15) = 15 Then strM3 = ml.oxh & strM3
                If imz(ipj, 15) = 16 Then strM3 = ml.oxi & strM3
                If imz(ipj, 15) = 17 Then strM3 = ml.oxj & strM3
                If imz(ipj, 15) = 18 Then strM3 = ml.krl & strM3
                If imz(ipj, 15) = 19 Then strM3 = ml.oxk & strM3
                If imz(ipj, 15) = 20 Then strM3 = ml.oxl & strM3

            End If
        End If

        '反転させる
        ioc.ScaleTransform(1, -1)

        ' The measured size centres or offsets the text in each placement below.
        Dim sizeF As SizeF = ioc.MeasureString(strM3, font1, 3000, sf)


        ' Column 12 picks placement: 1 above the wall's end, 2 beside a vertical wall, otherwise
        ' the angled text or codes 3 and 4.
        If imz(ipj, 12) = 1 Then
            chr = (Val(imz(ipj, 1)) + Val(imz(ipj, 3))) / 2 - sizeF.Width / 2
            ' Y is negated because of the flip, e.g. end y 1000 and text height 200 give jp =
            ' -1250.
            jp = -Val(imz(ipj, 4)) - 50 - sizeF.Height
            ioc.DrawString(strM3, font1, fb, chr, jp)
        ElseIf imz(ipj, 12) = 2 Then
            If mh.YkabeMojiHyojiChk = True Then
                chr = Val(imz(ipj, 3))
                jp = -(Val(imz(ipj, 2)) + Val(imz(ipj, 4))) / 2
                ' Translate, rotate by -90, draw, then undo in reverse order so the later flip
                ' restores the original transform.
                ioc.TranslateTransform(chr, jp)
                ioc.RotateTransform(-90)
                ioc.DrawString(strM3, font1, fb, -sizeF.Width / 2, -sizeF.Height - 50)
                ioc.RotateTransform(90)
                ioc.TranslateTransform(-chr, -jp)
            Else
                chr = Int(Val(imz(ipj, 3)) - 50) - Math.Round(sizeF.Width, 0)
                jp = -Int((Val(imz(ipj, 2)) + Val(imz(ipj, 4))) / 2) - 30 - Math.Round(sizeF.Height / 2, 0)
                ioc.DrawString(strM3, font1, fb, chr, jp)
            End If
        Else

            If mh.NanameMojiHyojiChk = True Then
                Dim axC As Double, bxC As Double

                axC = (Val(imz(ipj, 4)) - Val(imz(ipj, 2))) / (Val(imz(ipj, 3)) - Val(imz(ipj, 1)))
                axC = Math.Atan(axC)
                ' Radians to degrees kept to one decimal, e.g. slope 1 gives 45.0.
                bxC = Fix((axC * 1800) / Math.PI) / 10

                ' Angles between -90 and -45 are turned by 180, e.g. -60 becomes 120.
                If bxC < -45 And bxC > -90 Then
                    bxC = 180 + bxC
                End If

                chr = (Val(imz(ipj, 1)) + Val(imz(ipj, 3))) / 2
                jp = -(Val(imz(ipj, 2)) + Val(imz(ipj, 4))) / 2
                ioc.TranslateTransform(chr, jp)
                ioc.RotateTransform(-bxC)
                ioc.DrawString(strM3, font1, fb, -sizeF.Width / 2, -sizeF.Height - 50)
                ioc.RotateTransform(bxC)
                ioc.TranslateTransform(-chr, -jp)

            Else

                If imz(ipj, 12) = 3 Then
                    '画面の左側か右側かで位置を決定する
                    If imz(ipj, 2) < imz(ipj, 4) Then
                        chr = (Val(imz(ipj, 1)) + Val(imz(ipj, 3))) / 2 - sizeF.Width
                        jp = -(Val(imz(ipj, 2)) + Val(imz(ipj, 4))) / 2 - 30 - sizeF.Height
                        ioc.DrawString(strM3, font1, fb, chr, jp)
                    Else
                        chr = (Val(imz(ipj, 1)) + Val(imz(ipj, 3))) / 2
                        jp = -(Val(imz(ipj, 2)) + Val(imz(ipj, 4))) / 2 - 30 - sizeF.Height
                        ioc.DrawString(strM3, font1, fb, chr, jp)
                    End If
                ElseIf imz(ipj, 12) = 4 Then
                    '名目幅文字表示時
                    chr = (Val(imz(ipj, 1)) + Val(imz(ipj, 3))) / 2 - 50 - sizeF.Width
                    jp = -(Val(imz(ipj, 2)) + Val(imz(ipj, 4))) / 2 - 30 - sizeF.Height / 2
                    ioc.DrawString(strM3, font1, fb, chr, jp)
                End If

            End If
        End If

        '再度反転して元に戻しておく
        ioc.ScaleTransform(1, -1)

        Finally
            fb.Dispose()
            pn.Dispose()
            sf.Dispose()
            font1.Dispose()
        End Try

    End Sub
Sub ImgTypeCAD()

        Dim R() As Integer, j As Integer, k As Integer
        ReDim R(4)

        ' Nothing is drawn in 枠組壁工法 mode or when there are no lines.
        If Radio枠組壁工法.Checked = True Then Exit Sub

        If mh.LineCount = 0 Then Exit Sub

        Dim fb2 As New SolidBrush(
            ColorTranslator.FromOle(RGB(255, 102, 0)))

        For j = 1 To mh.LineCount
            ' Only rows whose column 8 equals the current floor Kaisu and whose column 0 is 41 get
            ' markers.
            If mh.CadData(j, 8) = mh.Kaisu And mh.CadData(j, 0) = 41 Then

                For k = 1 To 4
                    R(k) = Int(Val(mh.CadData(j, k)))
                Next

                CanvasGraphics.FillRectangle(fb2, R(1) - 80, R(2) - 80, 160, 160)
                CanvasGraphics.FillRectangle(fb2, R(3) - 80, R(4) - 80, 160, 160)

            End If

        Next

        ' The brush is disposed here without a Try, so an exception in the loop skips this call.
        fb2.Dispose()

    End Sub
End Class
