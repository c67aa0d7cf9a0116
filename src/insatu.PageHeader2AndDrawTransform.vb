' Draws a fixed header, repeated large gray background text and a page number on each printed
' page, and sets up the coordinate transform for the drawing that follows. DrawPageHeader2
' switches the Graphics to millimetres and computes the margins ma.mh.PLeft and ma.mh.PTop from
' offsetLeft and offsetTop. It then places every row relative to those margins, with a separate
' layout when insatuScale is 1.4. Because it advances the shared pageCounter whenever page
' numbering is on, it must run once per printed page, in page order. SetDrawTransform flips and
' recentres the axes using drawScale, drawWidth and drawHeight.
Imports System.Drawing.Printing

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compared with 31 and 32 to pick an explicit page number from insatuPage instead of the
    ''' running counter.
    ''' </summary>
    Dim pageKind As Integer
    Dim drawWidth As Integer
    Dim drawHeight As Integer
    Dim offsetLeft As Integer
    Dim offsetTop As Integer
    Dim drawScale
    ''' <summary>
    ''' Running page number. DrawPageHeader2 adds 1 after every numbered page and may first jump it
    ''' forward to a value from insatuPage.
    ''' </summary>
    Dim pageCounter As Integer
    ''' <summary>
    ''' Indexes 1 and 30 are read here as page numbers that can override pageCounter.
    ''' </summary>
    Dim insatuPage() ' 印刷Page
    Dim insatuScale
    ''' <summary>
    ''' When it equals 1, up to two extra header rows are printed.
    ''' </summary>
    Dim sokuteiInfoFlag
    Dim lineText As String
    Dim watermarkText As String
    Dim lastWatermark As String

    Private Sub DrawPageHeader2(ByVal g As Drawing.Graphics)

        Dim Pen1 As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim FontBrush As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim AFont As System.Drawing.Font
        Dim fontheght As Single
        fontheght = 9
        AFont = New System.Drawing.Font(ma.mh.InsatuFont, fontheght, FontStyle.Regular)

        Dim moji_left, moji_top As Single
        Dim sf As New StringFormat()

        Dim PoteisizeX, PoteisizeY As Single
        g.PageUnit = GraphicsUnit.Millimeter

        ' Offsets are capped at 5, so PLeft never goes below 15. For example, offsetLeft 3 gives
        ' 17 and offsetLeft 8 gives 15. PTop follows the same rule from a base of 16.
        If offsetLeft <= 5 Then
            ma.mh.PLeft = 20 - offsetLeft
        Else
            ma.mh.PLeft = 20 - 5
        End If

        If offsetTop <= 5 Then
            ma.mh.PTop = 16 - offsetTop
        Else
            ma.mh.PTop = 16 - 5
        End If

        ' Shifts the whole layout 4 mm left when the page number is centred at the bottom, so a
        ' PLeft of 15 becomes 11.
        If Check頁印刷中央下.Checked = True Then
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If


        '項目表示位置

        Dim productVersion As String = ""
        productVersion = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)
        ' Val gives 0 when headerPrefix does not begin with a nonzero number. In that case the
        ' prefix and its separator are left out.
        If Val(headerPrefix) = 0 Then
            lineText = ma.ml.nsp & productVersion & ma.mh.VERSIONSUB & ma.ml.mfo
        Else
            lineText = headerPrefix & ma.ml.ΛҺ & productVersion & ma.mh.VERSIONSUB & ma.ml.mfo
        End If

        ' Only methods 11 and 12 add a suffix. Under method 12, a 建物重量選択3Chk value other than 1, 2
        ' or 3 adds nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk Then
                lineText = lineText & ma.ml.Λһ
            Else
                lineText = lineText & ma.ml.ΛӘ
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                lineText = lineText & ma.ml.Λә
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                lineText = lineText & ma.ml.ΛӨ
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                lineText = lineText & ma.ml.Λө
            End If
        End If

        fontheght = 8
        AFont.Dispose()
        AFont = New System.Drawing.Font(ma.mh.InsatuFont, fontheght, FontStyle.Regular)
        moji_left = ma.mh.PLeft
        ' Header rows sit 3 mm apart, at PTop -5, -2, +1 and +4 when insatuScale is 1.4, and at
        ' -10, -7, -4 and -1 otherwise.
        If insatuScale = 1.4 Then
            moji_top = ma.mh.PTop - 5
        Else
            moji_top = ma.mh.PTop - 10
        End If
        g.DrawString(lineText, AFont, Brushes.Black, moji_left, moji_top)

        lineText = ma.mh.Komoku(0)
        moji_left = ma.mh.PLeft
        If insatuScale = 1.4 Then
            moji_top = ma.mh.PTop - 2
        Else
            moji_top = ma.mh.PTop - 7
        End If
        g.DrawString(lineText, AFont, Brushes.Black, moji_left, moji_top)

        If sokuteiInfoFlag = 1 Then
            '測定日

            If ma.mh.Komoku(7) <> "" Then
                lineText = ma.ml.sne & ma.mh.Komoku(7)
                moji_left = ma.mh.PLeft
                If insatuScale = 1.4 Then
                    moji_top = ma.mh.PTop + 1
                Else
                    moji_top = ma.mh.PTop - 4
                End If
                g.DrawString(lineText, AFont, Brushes.Black, moji_left, moji_top)
            End If

            '測定者

            If ma.mh.Komoku(4) <> "" Then
                lineText = ma.ml.snf & ma.mh.Komoku(4)
                ' If the date row is empty, the measurer row moves up into the date's slot, so no
                ' gap is left.
                If ma.mh.Komoku(7) <> "" Then
                    If insatuScale = 1.4 Then
                        moji_top = ma.mh.PTop + 4
                    Else
                        moji_top = ma.mh.PTop - 1
                    End If
                Else
                    If insatuScale = 1.4 Then
                        moji_top = ma.mh.PTop + 1
                    Else
                        moji_top = ma.mh.PTop - 4
                    End If
                End If
                moji_left = ma.mh.PLeft
                g.DrawString(lineText, AFont, Brushes.Black, moji_left, moji_top)
            End If

        End If

        Dim strSize As SizeF
        AFont.Dispose()

        ' The large gray text is centred horizontally at 205 mm when insatuScale is 1.4 and at 105
        ' mm otherwise. Its five copies are centred at PTop + 40, 90, 140, 190 and 240. Each step
        ' is 40 mm plus a 10 mm gap, so with PTop 11 the first copy is centred at 51 mm.
        If insatuScale = 1.4 Then
            fontheght = 72
            AFont = New System.Drawing.Font(ma.ml.Ό, fontheght, FontStyle.Bold)

            watermarkText = ma.ml.sng
            strSize = g.MeasureString(watermarkText, AFont, 5000, sf)

            PoteisizeX = 205 - (strSize.Width / 2)
            PoteisizeY = ma.mh.PTop + 40 - strSize.Height / 2
            g.DrawString(watermarkText, AFont, Brushes.Gray, PoteisizeX, PoteisizeY)

            PoteisizeX = 205 - (strSize.Width / 2)
            PoteisizeY = ma.mh.PTop + 40 * 2 + 10 - strSize.Height / 2
            g.DrawString(watermarkText, AFont, Brushes.Gray, PoteisizeX, PoteisizeY)

            PoteisizeX = 205 - (strSize.Width / 2)
            PoteisizeY = ma.mh.PTop + 40 * 3 + 20 - strSize.Height / 2
            g.DrawString(watermarkText, AFont, Brushes.Gray, PoteisizeX, PoteisizeY)

            PoteisizeX = 205 - (strSize.Width / 2)
            PoteisizeY = ma.mh.PTop + 40 * 4 + 30 - strSize.Height / 2
            g.DrawString(watermarkText, AFont, Brushes.Gray, PoteisizeX, PoteisizeY)

            lastWatermark = watermarkText
            PoteisizeX = 205 - (strSize.Width / 2)
            PoteisizeY = ma.mh.PTop + 40 * 5 + 40 - strSize.Height / 2
            g.DrawString(watermarkText, AFont, Brushes.Gray, PoteisizeX, PoteisizeY)

        Else
            fontheght = 72
            AFont = New System.Drawing.Font(ma.ml.Ό, fontheght, FontStyle.Bold)

            watermarkText = ma.ml.nsq
            strSize = g.MeasureString(watermarkText, AFont, 5000, sf)

            PoteisizeX = 105 - (strSize.Width / 2)
            PoteisizeY = ma.mh.PTop + 40 - strSize.Height / 2
            g.DrawString(watermarkText, AFont, Brushes.Gray, PoteisizeX, PoteisizeY)

            PoteisizeX = 105 - (strSize.Width / 2)
            PoteisizeY = ma.mh.PTop + 40 * 2 + 10 - strSize.Height / 2
            g.DrawString(watermarkText, AFont, Brushes.Gray, PoteisizeX, PoteisizeY)

            PoteisizeX = 105 - (strSize.Width / 2)
            PoteisizeY = ma.mh.PTop + 40 * 3 + 20 - strSize.Height / 2
            g.DrawString(watermarkText, AFont, Brushes.Gray, PoteisizeX, PoteisizeY)

            PoteisizeX = 105 - (strSize.Width / 2)
            lastWatermark = watermarkText
            PoteisizeY = ma.mh.PTop + 40 * 4 + 30 - strSize.Height / 2
            g.DrawString(watermarkText, AFont, Brushes.Gray, PoteisizeX, PoteisizeY)

            PoteisizeX = 105 - (strSize.Width / 2)
            PoteisizeY = ma.mh.PTop + 40 * 5 + 40 - strSize.Height / 2
            g.DrawString(watermarkText, AFont, Brushes.Gray, PoteisizeX, PoteisizeY)

        End If

        fontheght = 10.5
        AFont.Dispose()
        AFont = New System.Drawing.Font(ma.mh.InsatuFont, fontheght, FontStyle.Regular)

        ' Numbers are taken from insatuPage only when that value is ahead of pageCounter. This
        ' lets the counter jump forward but never move back. For example, insatuPage(1) = 5 with
        ' pageCounter 3 prints 5 and leaves the counter at 6.
        If Checkページ印刷.Checked = True Then
            If pageKind = 31 And Check平面図.Checked = True And insatuPage(1) > 0 And insatuPage(1) > pageCounter Then
                lineText = ma.ml.nsy & insatuPage(1)
                pageCounter = insatuPage(1)
            ElseIf pageKind = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And insatuPage(30) + 1 > 0 And insatuPage(30) + 1 > pageCounter Then
                lineText = ma.ml.nsy & insatuPage(30) + 1
                pageCounter = insatuPage(30) + 1
            Else
                ' With a cover page, or with a start number that is not positive (non-numeric text
                ' gives 0), the counter is printed as is. Otherwise start - 1 is added, so counter
                ' 4 with start 10 prints 13.
                If Check表紙.Checked = True Then
                    lineText = ma.ml.nsy & pageCounter
                ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                    lineText = ma.ml.nsy & pageCounter
                Else
                    lineText = ma.ml.nsy & pageCounter + Fix(Val(Text印刷開始番号.Text)) - 1
                End If
            End If

            pageCounter = pageCounter + 1

            ' When centred at the bottom, the text is centred on PLeft + 90 and its bottom edge
            ' rests on PTop + 275. Otherwise its right edge is aligned to PLeft + 175 and its top
            ' sits at PTop - 10. Any insatuScale other than exactly 1 uses the wider offsets 180
            ' and 385.
            If Check頁印刷中央下.Checked = True Then
                lineText = lineText & ma.ml.nsz
                strSize = g.MeasureString(lineText, AFont, 1000, sf)
                If insatuScale = 1 Then
                    PoteisizeX = ma.mh.PLeft + 90 - (strSize.Width / 2)
                Else
                    PoteisizeX = ma.mh.PLeft + 180 - (strSize.Width / 2)
                End If
                PoteisizeY = ma.mh.PTop + 275 - strSize.Height
                g.DrawString(lineText, AFont, Brushes.Black, PoteisizeX, PoteisizeY)
            Else
                strSize = g.MeasureString(lineText, AFont, 1000, sf)
                If insatuScale = 1 Then
                    PoteisizeX = ma.mh.PLeft + 175 - strSize.Width
                Else
                    PoteisizeX = ma.mh.PLeft + 385 - strSize.Width
                End If
                PoteisizeY = ma.mh.PTop - 10
                g.DrawString(lineText, AFont, Brushes.Black, PoteisizeX, PoteisizeY)
            End If
        End If

        AFont.Dispose()
        Pen1.Dispose()
        FontBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Flips the Y axis so that it points up, and divides all coordinates by drawScale. Because
    ''' TranslateTransform prepends by default, the shift applies in drawing units before scaling:
    ''' the drawing point (drawWidth/2, drawHeight/2 + 13) lands on the page origin.
    ''' </summary>
    Private Sub SetDrawTransform(ByVal g As Graphics)

        g.ScaleTransform(1 / drawScale, -1 / drawScale)

        g.TranslateTransform(-drawWidth / 2, -drawHeight / 2 - 13)

        ' Waits 100 ms, then processes pending window messages before the caller draws with the
        ' new transform.
        System.Threading.Thread.Sleep(100)
        System.Windows.Forms.Application.DoEvents()
    End Sub

End Class
