' Draws a print page's header text and a repeated gray background string onto a supplied Graphics
' surface in millimetre units. The method first sets the margins mh.PLeft and mh.PTop from the
' printable offsets, and every position it draws is measured from them. It then assembles a title
' line in btv from ml, mh and bsv values, adding a suffix chosen by the calculation method. It
' draws up to four 8-point lines and five 72-point copies of a string, with the layout shifted
' when YousiBairitu is 1.4.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes mh.PLeft and mh.PTop as a side effect and reuses btv and btw as scratch text.
    ''' </summary>
    Private Sub 平面(ByVal g As System.Drawing.Graphics)
        Dim myFont As Drawing.Font
        Dim sz As Single
        '条件設定
        Dim myPen As New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim mySolidBrush As New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))

        sz = 9
        myFont = New System.Drawing.Font(mh.InsatuFont, sz, System.Drawing.FontStyle.Regular)
        Dim xp, yp As Single
        Dim stringFormat As New System.Drawing.StringFormat()
        Dim drawSize As SizeF

        ' All coordinates below are millimetre literals, so the unit must be set before any
        ' drawing.
        g.PageUnit = System.Drawing.GraphicsUnit.Millimeter

        ' An offset of 5 or less is subtracted from the base margin, so an X offset of 3 gives a
        ' left margin of 17. At exactly 5 both branches give the same value (15 left, 11 top), so
        ' the margin stays continuous as the offset grows.
        If PrintableOffsetX <= 5 Then
            mh.PLeft = 20 - PrintableOffsetX
        Else
            mh.PLeft = 15
        End If
        If PrintableOffsetY <= 5 Then
            mh.PTop = 16 - PrintableOffsetY
        Else
            mh.PTop = 11
        End If

        Dim Ver = ""

        ' Mid from position 5 drops the first four characters of mh.VERSION.
        Ver = ml.Λҹ() & Mid(mh.VERSION, 5)
        ' Val returns 0 for empty or non-numeric text as well as for "0", so all of those take the
        ' branch that leaves bsv out.
        If Val(bsv) = 0 Then
            btv = ml.nsp() & Ver & mh.VERSIONSUB & ml.mfo()
        Else
            btv = bsv & ml.ΛҺ() & Ver & mh.VERSIONSUB & ml.mfo()
        End If

        ' Method 11 picks one of two suffixes from the boolean. Method 12 picks by the values 1 to
        ' 3, and any other value adds no suffix. Every other KeisanHoho value also leaves btv
        ' unchanged.
        If mh.KeisanHoho = 11 Then
            If mh.建物重量選択Chk = True Then
                btv = btv & ml.Λһ
            Else
                btv = btv & ml.ΛӘ
            End If
        ElseIf mh.KeisanHoho = 12 Then
            If mh.建物重量選択3Chk = 1 Then
                btv = btv & ml.Λә
            ElseIf mh.建物重量選択3Chk = 2 Then
                btv = btv & ml.ΛӨ
            ElseIf mh.建物重量選択3Chk = 3 Then
                btv = btv & ml.Λө
            End If
        End If

        sz = 8
        ' The old font is disposed before it is replaced so that each GDI font handle is released.
        myFont.Dispose()
        myFont = New System.Drawing.Font(mh.InsatuFont, sz, System.Drawing.FontStyle.Regular)

        xp = mh.PLeft
        ' When YousiBairitu is 1.4, the header lines sit 5 mm lower. The lines are spaced 3 mm apart.
        If YousiBairitu = 1.4 Then
            yp = mh.PTop - 5
        Else
            yp = mh.PTop - 10
        End If


        g.DrawString(btv, myFont, Brushes.Black, xp, yp)

        btv = mh.Komoku(0)
        xp = mh.PLeft
        If YousiBairitu = 1.4 Then
            yp = mh.PTop - 2
        Else
            yp = mh.PTop - 7
        End If
        g.DrawString(btv, myFont, Brushes.Black, xp, yp)

        ' The extra lines are drawn only when btp is 1. The Komoku(4) line moves up into
        ' Komoku(7)'s slot when Komoku(7) is empty, so no blank gap is printed.
        If btp = 1 Then
            If mh.Komoku(7) <> "" Then
                btv = ml.sne() & mh.Komoku(7)
                xp = mh.PLeft
                If YousiBairitu = 1.4 Then
                    yp = mh.PTop + 1
                Else
                    yp = mh.PTop - 4
                End If
                g.DrawString(btv, myFont, Brushes.Black, xp, yp)
            End If

            If mh.Komoku(4) <> "" Then
                btv = ml.snf() & mh.Komoku(4)
                If mh.Komoku(7) <> "" Then
                    If YousiBairitu = 1.4 Then
                        yp = mh.PTop + 4
                    Else
                        yp = mh.PTop - 1
                    End If
                Else
                    If YousiBairitu = 1.4 Then
                        yp = mh.PTop + 1
                    Else
                        yp = mh.PTop - 4
                    End If
                End If

                xp = mh.PLeft
                g.DrawString(btv, myFont, Brushes.Black, xp, yp)
            End If
        End If

        ' When YousiBairitu is 1.4, the watermark is centred on x = 205 mm, otherwise on 105. Five copies
        ' run 50 mm apart; with PTop 11 their centres fall at 51, 101, 151, 201 and 251 mm.
        If YousiBairitu = 1.4 Then
            sz = 72
            myFont.Dispose()
            myFont = New System.Drawing.Font(ml.Ό, sz, System.Drawing.FontStyle.Bold)


            btw = ml.sng()

            ' The string is measured once, with a 5000 width limit, and the size is reused for all
            ' five copies because the text and font stay the same.
            drawSize = g.MeasureString(btw, myFont, 5000, stringFormat)

            xp = 205 - (drawSize.Width / 2)
            ' Subtracting half the measured height centres each copy vertically on its target
            ' line.
            yp = mh.PTop + 40 - (drawSize.Height / 2)
            g.DrawString(btw, myFont, Brushes.Gray, xp, yp)

            xp = 205 - (drawSize.Width / 2)
            yp = mh.PTop + 90 - (drawSize.Height / 2)
            g.DrawString(btw, myFont, Brushes.Gray, xp, yp)

            xp = 205 - (drawSize.Width / 2)
            yp = mh.PTop + 140 - (drawSize.Height / 2)
            g.DrawString(btw, myFont, Brushes.Gray, xp, yp)

            xp = 205 - (drawSize.Width / 2)
            yp = mh.PTop + 190 - (drawSize.Height / 2)
            g.DrawString(btw, myFont, Brushes.Gray, xp, yp)

            buh = btw

            xp = 205 - (drawSize.Width / 2)
            yp = mh.PTop + 240 - (drawSize.Height / 2)
            g.DrawString(btw, myFont, Brushes.Gray, xp, yp)

        Else
            sz = 72
            myFont.Dispose()
            myFont = New System.Drawing.Font(ml.Ό, sz, System.Drawing.FontStyle.Bold)

            btw = ml.nsq()

            drawSize = g.MeasureString(btw, myFont, 5000, stringFormat)

            xp = 105 - (drawSize.Width / 2)
            yp = mh.PTop + 40 - (drawSize.Height / 2)
            g.DrawString(btw, myFont, Brushes.Gray, xp, yp)

            xp = 105 - (drawSize.Width / 2)
            yp = mh.PTop + 90 - (drawSize.Height / 2)
            g.DrawString(btw, myFont, Brushes.Gray, xp, yp)

            xp = 105 - (drawSize.Width / 2)
            yp = mh.PTop + 140 - (drawSize.Height / 2)
            g.DrawString(btw, myFont, Brushes.Gray, xp, yp)

            buh = btw

            xp = 105 - (drawSize.Width / 2)
            yp = mh.PTop + 190 - (drawSize.Height / 2)
            g.DrawString(btw, myFont, Brushes.Gray, xp, yp)

            xp = 105 - (drawSize.Width / 2)
            yp = mh.PTop + 240 - (drawSize.Height / 2)
            g.DrawString(btw, myFont, Brushes.Gray, xp, yp)

        End If
        ' Only the objects created here are disposed. Brushes.Black and Brushes.Gray are shared
        ' system brushes and are left alone.
        myFont.Dispose()
        myPen.Dispose()
        mySolidBrush.Dispose()
    End Sub

End Class
