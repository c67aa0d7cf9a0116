' Draws the heading block of one printed page in millimetre units. It first sets the shared
' margins ma.mh.PLeft and ma.mh.PTop from the printable offsets, and every later position is taken
' from them. A title line is built in btv from the version text and the calculation-method
' options, followed by item rows from ma.mh.Komoku. A large grey bold text is then repeated five
' times down the page, and btw and buh keep that text. When page printing is ticked, a page number
' is drawn and the shared RunningPageNo counter advances once per call.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Other drawing for the same page that reads ma.mh.PLeft or ma.mh.PTop should run after this
    ''' method, because this is where those margins are set.
    ''' </summary>
    Private Sub 水平構面仕様見出し描画(ByVal g As Graphics)

        Dim fnt As Font
        Dim fntSize As Single

        Dim blackBrush As SolidBrush
        Dim blackPen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        blackBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        fntSize = 9
        fnt = New System.Drawing.Font(ma.mh.InsatuFont, fntSize, System.Drawing.FontStyle.Regular)

        Dim posX As Single
        Dim posY As Single

        Dim fmt As New StringFormat

        ' Only positions and sizes become millimetres; Font sizes created below stay in points,
        ' the Font constructor's default unit.
        g.PageUnit = GraphicsUnit.Millimeter
        Dim textSize As SizeF

        ' All coordinates are in millimetres. Offsets up to 5 pull the left margin in from 20, so
        ' PrintableOffsetX = 3 gives 17. Any larger offset fixes it at 15.
        If PrintableOffsetX <= 5 Then
            ma.mh.PLeft = 20 - PrintableOffsetX
        Else
            ma.mh.PLeft = 15
        End If
        If PrintableOffsetY <= 5 Then
            ' PrintableOffsetY = 2 gives a top margin of 14. Any offset above 5 fixes it at 11.
            ma.mh.PTop = 16 - PrintableOffsetY
        Else
            ma.mh.PTop = 11
        End If
        ' Bottom-centre page numbering pulls the margin a further 4 mm in, so PrintableOffsetX = 3
        ' gives 20 - 3 - 4 = 13.
        If Check頁印刷中央下.Checked = True Then
            ma.mh.PLeft -= 4
        End If

        Dim versionText As String = ""

        ' Mid from position 5 drops the first four characters of ma.mh.VERSION.
        versionText = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)

        ' Val gives 0 for blank, non-numeric or zero bsv, so all of these take the first prefix.
        If Val(bsv) = 0 Then

            btv = ma.ml.nsp() & versionText & ma.mh.VERSIONSUB & ma.ml.mfo

        Else

            btv = bsv & ma.ml.ΛҺ() & versionText & ma.mh.VERSIONSUB & ma.ml.mfo
        End If

        ' KeisanHoho 11 appends one of two suffixes chosen by a Boolean, and 12 appends one of
        ' three chosen by 1, 2 or 3. Any other method or choice adds nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk Then
                btv = btv & ma.ml.Λһ()
            Else
                btv = btv & ma.ml.ΛӘ()
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                btv = btv & ma.ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                btv = btv & ma.ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                btv = btv & ma.ml.Λө()
            End If
        End If

        fnt.Dispose()
        ' The header rows are drawn at 8 pt.
        fntSize = 8
        fnt = New System.Drawing.Font(ma.mh.InsatuFont, fntSize, System.Drawing.FontStyle.Regular)
        posX = ma.mh.PLeft
        ' With YousiBairitu = 1.4 each header row sits 5 mm lower than otherwise.
        If YousiBairitu = 1.4 Then
            posY = ma.mh.PTop - 5
        Else
            posY = ma.mh.PTop - 10
        End If

        ' The title row and the Komoku(0) row below it are 3 mm apart in either layout.
        g.DrawString(btv, fnt, Brushes.Black, posX, posY)

        btv = ma.mh.Komoku(0)
        posX = ma.mh.PLeft
        If YousiBairitu = 1.4 Then
            posY = ma.mh.PTop - 2
        Else
            posY = ma.mh.PTop - 7
        End If

        g.DrawString(btv, fnt, Brushes.Black, posX, posY)

        ' With btp = 1 the Komoku(7) and Komoku(4) rows follow, each 3 mm lower. If Komoku(7) is
        ' empty, Komoku(4) moves up into its slot. With YousiBairitu = 1 and PTop = 14, the four
        ' rows sit at 4, 7, 10 and 13 mm.
        If btp = 1 Then

            If ma.mh.Komoku(7) <> "" Then
                btv = ma.ml.sne() & ma.mh.Komoku(7)
                posX = ma.mh.PLeft
                If YousiBairitu = 1.4 Then
                    posY = ma.mh.PTop + 1
                Else
                    posY = ma.mh.PTop - 4
                End If
                g.DrawString(btv, fnt, Brushes.Black, posX, posY)
            End If

            If ma.mh.Komoku(4) <> "" Then

                btv = ma.ml.snf() & ma.mh.Komoku(4)

                If ma.mh.Komoku(7) <> "" Then
                    If YousiBairitu = 1.4 Then
                        posY = ma.mh.PTop + 4
                    Else
                        posY = ma.mh.PTop - 1
                    End If
                Else
                    If YousiBairitu = 1.4 Then
                        posY = ma.mh.PTop + 1
                    Else
                        posY = ma.mh.PTop - 4
                    End If
                End If

                posX = ma.mh.PLeft
                g.DrawString(btv, fnt, Brushes.Black, posX, posY)
            End If

        End If

        ' The 72 pt text is centred horizontally on x = 205 for YousiBairitu = 1.4 and on x = 105
        ' otherwise. Its vertical centres are PTop + 40 through PTop + 240 in 50 mm steps. A
        ' measuring width of 5000 keeps it on one line.
        If YousiBairitu = 1.4 Then

            fnt.Dispose()
            fntSize = 72
            fnt = New System.Drawing.Font(ma.ml.Ό, fntSize, System.Drawing.FontStyle.Bold)
            btw = ma.ml.sng()

            textSize = g.MeasureString(btw, fnt, 5000, fmt)

            'y=40
            posX = 205 - (textSize.Width / 2)
            posY = (ma.mh.PTop + 40) - (textSize.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, posX, posY)

            'y=90
            posX = 205 - (textSize.Width / 2)
            posY = (ma.mh.PTop + 90) - (textSize.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, posX, posY)

            'y=140
            posX = 205 - (textSize.Width / 2)
            posY = (ma.mh.PTop + 140) - (textSize.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, posX, posY)

            'y=190
            posX = 205 - (textSize.Width / 2)
            posY = (ma.mh.PTop + 190) - (textSize.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, posX, posY)

            ' buh keeps the repeated text after this method returns.
            buh = btw

            'y=240
            posX = 205 - (textSize.Width / 2)
            posY = (ma.mh.PTop + 240) - (textSize.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, posX, posY)

        Else

            fnt.Dispose()
            fntSize = 72
            fnt = New System.Drawing.Font(ma.ml.Ό, fntSize, System.Drawing.FontStyle.Bold)
            btw = ma.ml.nsq()

            textSize = g.MeasureString(btw, fnt, 5000, fmt)

            'y=40
            posX = 105 - (textSize.Width / 2)
            posY = (ma.mh.PTop + 40) - (textSize.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, posX, posY)

            'y=90
            posX = 105 - (textSize.Width / 2)
            posY = (ma.mh.PTop + 90) - (textSize.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, posX, posY)

            'y=140
            posX = 105 - (textSize.Width / 2)
            posY = (ma.mh.PTop + 140) - (textSize.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, posX, posY)

            buh = btw

            'y=190
            posX = 105 - (textSize.Width / 2)
            posY = (ma.mh.PTop + 190) - (textSize.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, posX, posY)

            'y=240
            posX = 105 - (textSize.Width / 2)
            posY = (ma.mh.PTop + 240) - (textSize.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, posX, posY)

        End If

        fnt.Dispose()
        ' The page number is drawn at 10.5 pt.
        fntSize = 10.5
        fnt = New System.Drawing.Font(ma.mh.InsatuFont, fntSize, System.Drawing.FontStyle.Regular)

        If Checkページ印刷.Checked = True Then

            ' RunningPageNo is the running page counter. These branches jump it to a section's first page
            ' only when that page is ahead of the counter, so numbering never goes backwards.
            If bpj = 31 And Check平面図.Checked = True And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then

                ' SectionStartPage(1) must be positive and ahead of the counter, otherwise the
                ' later branches apply.
                btv = ma.ml.nsy() & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)

            ElseIf bpj = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then

                ' In VB + binds tighter than &, so the number is added before joining:
                ' SectionStartPage(30) = 6 prints 7.
                btv = ma.ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1

            ElseIf bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then

                btv = ma.ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1

            ElseIf Check表紙.Checked = True Then

                btv = ma.ml.nsy() & RunningPageNo

            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then

                btv = ma.ml.nsy() & RunningPageNo

            Else

                ' The start number offsets the counter: RunningPageNo = 1 with a start of 5 prints 5. Blank
                ' or non-numeric text gives Val 0 and falls to the branch above.
                btv = ma.ml.nsy() & RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1

            End If

            ' The counter advances after every printed number, including after a jump, so a jump
            ' to 7 leaves it at 8.
            RunningPageNo += 1

            ' The suffix from nsz is joined before measuring, so the centring includes it.
            If Check頁印刷中央下.Checked = True Then

                btv &= ma.ml.nsz()

                ' In this layout the number's bottom edge sits at PTop + 275 and it is centred
                ' horizontally.
                textSize = g.MeasureString(btv, fnt, 1000, fmt)

                ' Only YousiBairitu = 1 uses the narrow positions; any other value, including 1.4, uses the
                ' wide ones.
                If YousiBairitu = 1 Then
                    posX = (ma.mh.PLeft + 90) - (textSize.Width / 2)
                Else
                    posX = (ma.mh.PLeft + 180) - (textSize.Width / 2)
                End If
                posY = (ma.mh.PTop + 275) - textSize.Height
                g.DrawString(btv, fnt, Brushes.Black, posX, posY)

            Else

                ' In this layout the number's right edge sits at PLeft + 175 or PLeft + 385, so
                ' wider numbers grow to the left.
                textSize = g.MeasureString(btv, fnt, 1000, fmt)

                If YousiBairitu = 1 Then
                    posX = (ma.mh.PLeft + 175) - textSize.Width
                Else
                    posX = (ma.mh.PLeft + 385) - textSize.Width
                End If

                ' This is the same height as the title row when YousiBairitu is not 1.4.
                posY = ma.mh.PTop - 10

                g.DrawString(btv, fnt, Brushes.Black, posX, posY)

            End If

        End If

        ' Each font before this one was disposed before being replaced, so only the last one is
        ' released here.
        fnt.Dispose()
        fmt.Dispose()
        blackBrush.Dispose()
        blackPen.Dispose()

    End Sub
End Class
