' Draws the header, a repeated gray mark and the page number for one printed page onto a Graphics,
' with all coordinates in millimetres. pICON first sets the left and top margins in the ma.mh
' fields from the printable offsets. It then builds the small header lines above that margin and
' stamps a large gray string five times down the page. Last, when Checkページ印刷 is checked, it prints
' the page number. The number comes from RunningPageNo, which each numbered call reads and
' advances by one, so pages must be drawn in order for their numbers to run on.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class insatu
	Inherits System.Windows.Forms.Form

    Private Sub pICON(ByVal g As Graphics)
        Const FontSize As Double = 9 'フォントサイズ
        Const FontSizeL As Single = 10.5 '大きいフォントサイズ

        Dim MyFont As Font
        Dim MyFontSize As Single
        Dim myPen As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myBrush As New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))

        ' Option Strict Off lets the Double constant narrow to Single here without a cast.
        MyFontSize = FontSize
        MyFont = New Font(ma.mh.InsatuFont, MyFontSize, FontStyle.Regular)

        Dim PointX As Single, PointY As Single
        Dim sf As New StringFormat
        Dim zz As SizeF
        ' Millimetre page units make every position below, and every size returned by
        ' MeasureString, a distance in mm from the page origin.
        g.PageUnit = GraphicsUnit.Millimeter

        ' The left margin shrinks by PrintableOffsetX up to 5 mm and never falls below 15; PrintableOffsetX 3 gives 17.
        If (PrintableOffsetX <= 5) Then
            ' PLeft and PTop are stored in ma.mh fields rather than locals, so their values
            ' outlast this call.
            ma.mh.PLeft = 20 - PrintableOffsetX
        Else
            ma.mh.PLeft = 15
        End If

        ' Same rule for the top margin with a floor of 11; PrintableOffsetY 2 gives 14.
        If (PrintableOffsetY <= 5) Then
            ma.mh.PTop = 16 - PrintableOffsetY
        Else
            ma.mh.PTop = 11
        End If

        'プリンタの不具合調整
        If Check頁印刷中央下.Checked = True Then
            ' This shift is applied after the floor rule, so the left margin can reach 11;
            ' PrintableOffsetX 3 gives 17, then 13.
            ma.mh.PLeft -= 4
        End If

        Dim Tmp1 As String
        Tmp1 = ""

        ' Mid from position 5 keeps the version text from its fifth character on; "ABCDEFG" gives
        ' "EFG".
        Tmp1 = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)

        ' Val returns 0 for blank or non-numeric bsv, so such text takes this first form.
        If Val(bsv) = 0 Then
            btv = ma.ml.nsp() & Tmp1 & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            'pageが添付図の場合　又は、２棟の開始位置
            btv = bsv & ma.ml.ΛҺ() & Tmp1 & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If

        If (ma.mh.KeisanHoho = 11) Then
            If (ma.mh.建物重量選択Chk = True) Then
                btv = btv & ma.ml.Λһ()
            Else
                btv = btv & ma.ml.ΛӘ()
            End If
        ElseIf (ma.mh.KeisanHoho = 12) Then
            ' A value outside 1 to 3 matches no case, and nothing is appended.
            Select Case ma.mh.建物重量選択3Chk
                Case 1
                    btv = btv & ma.ml.Λә()
                Case 2
                    btv = btv & ma.ml.ΛӨ()
                Case 3
                    btv = btv & ma.ml.Λө()
            End Select
        End If

        MyFont.Dispose()
        MyFontSize = 8
        MyFont = New Font(ma.mh.InsatuFont, MyFontSize, FontStyle.Regular)

        PointX = ma.mh.PLeft
        ' With YousiBairitu 1.4 each header line sits 5 mm lower than otherwise; PTop 14 puts this
        ' line at 9 instead of 4.
        If YousiBairitu = 1.4 Then
            PointY = ma.mh.PTop - 5
        Else
            PointY = ma.mh.PTop - 10
        End If
        g.DrawString(btv, MyFont, Brushes.Black, PointX, PointY)

        '工事名左上（全て）
        btv = ma.mh.Komoku(0)
        PointX = ma.mh.PLeft
        If YousiBairitu = 1.4 Then
            PointY = ma.mh.PTop - 2
        Else
            PointY = ma.mh.PTop - 7
        End If
        g.DrawString(btv, MyFont, Brushes.Black, PointX, PointY)

        ' The Komoku(7) and Komoku(4) lines are drawn only when btp is 1.
        If btp = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                btv = ma.ml.sne() & ma.mh.Komoku(7)
                PointX = ma.mh.PLeft
                If YousiBairitu = 1.4 Then
                    PointY = ma.mh.PTop + 1
                Else
                    PointY = ma.mh.PTop - 4
                End If
                g.DrawString(btv, MyFont, Brushes.Black, PointX, PointY)
            End If

            If ma.mh.Komoku(4) <> "" Then
                btv = ma.ml.snf() & ma.mh.Komoku(4)
                ' When Komoku(7) is empty, the Komoku(4) line moves up into the slot that
                ' Komoku(7) would have used.
                If ma.mh.Komoku(7) <> "" Then
                    If YousiBairitu = 1.4 Then
                        PointY = ma.mh.PTop + 4
                    Else
                        PointY = ma.mh.PTop - 1
                    End If
                Else
                    If YousiBairitu = 1.4 Then
                        PointY = ma.mh.PTop + 1
                    Else
                        PointY = ma.mh.PTop - 4
                    End If
                End If
                PointX = ma.mh.PLeft
                g.DrawString(btv, MyFont, Brushes.Black, PointX, PointY)
            End If
        End If

        If YousiBairitu = 1.4 Then
            MyFont.Dispose()
            MyFontSize = 72
            MyFont = New Font(ma.ml.Ό(), MyFontSize, FontStyle.Bold)

            btw = ma.ml.sng()
            ' The measured size is used to centre each copy: x is the centre column minus half the
            ' width, and y is the row centre minus half the height.
            zz = g.MeasureString(btw, MyFont, 5000, sf)

            ' Copies are centred on x = 205 and on rows PTop+40 to PTop+240, spaced 50 mm apart.
            PointX = 205 - zz.Width / 2
            PointY = ma.mh.PTop + 40 - zz.Height / 2
            g.DrawString(btw, MyFont, Brushes.Gray, PointX, PointY)

            PointX = 205 - zz.Width / 2
            PointY = ma.mh.PTop + 90 - zz.Height / 2
            g.DrawString(btw, MyFont, Brushes.Gray, PointX, PointY)

            PointX = 205 - zz.Width / 2
            PointY = ma.mh.PTop + 140 - zz.Height / 2
            g.DrawString(btw, MyFont, Brushes.Gray, PointX, PointY)

            PointX = 205 - zz.Width / 2
            PointY = ma.mh.PTop + 190 - zz.Height / 2
            g.DrawString(btw, MyFont, Brushes.Gray, PointX, PointY)

            ' buh receives the same string that is stamped on the page.
            buh = btw

            PointX = 205 - zz.Width / 2
            PointY = ma.mh.PTop + 240 - zz.Height / 2
            g.DrawString(btw, MyFont, Brushes.Gray, PointX, PointY)
        Else
            MyFont.Dispose()
            MyFontSize = 72
            MyFont = New Font(ma.ml.Ό(), MyFontSize, FontStyle.Bold)

            btw = ma.ml.nsq()
            zz = g.MeasureString(btw, MyFont, 5000, sf)
            ' This branch uses a different string and a centre column of 105, with the same five
            ' rows.
            PointX = 105 - zz.Width / 2
            PointY = ma.mh.PTop + 40 - zz.Height / 2
            g.DrawString(btw, MyFont, Brushes.Gray, PointX, PointY)

            PointX = 105 - zz.Width / 2
            PointY = ma.mh.PTop + 90 - zz.Height / 2
            g.DrawString(btw, MyFont, Brushes.Gray, PointX, PointY)

            PointX = 105 - zz.Width / 2
            PointY = ma.mh.PTop + 140 - zz.Height / 2
            g.DrawString(btw, MyFont, Brushes.Gray, PointX, PointY)

            buh = btw

            PointX = 105 - zz.Width / 2
            PointY = ma.mh.PTop + 190 - zz.Height / 2
            g.DrawString(btw, MyFont, Brushes.Gray, PointX, PointY)

            PointX = 105 - zz.Width / 2
            PointY = ma.mh.PTop + 240 - zz.Height / 2
            g.DrawString(btw, MyFont, Brushes.Gray, PointX, PointY)
        End If


        ' The page number is drawn in the larger 10.5 pt regular font.
        MyFont.Dispose()
        MyFontSize = FontSizeL 'フォントサイズ
        MyFont = New Font(ma.mh.InsatuFont, MyFontSize, FontStyle.Regular)

        If Checkページ印刷.Checked = True Then
            ' And does not short-circuit and the first test always runs, so SectionStartPage(1) is read on
            ' every numbered page and SectionStartPage(30) whenever that test fails; SectionStartPage must then hold at
            ' least 31 entries.
            If (bpj = 31 And Check平面図.Checked = True And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo) Then
                btv = ma.ml.nsy() & SectionStartPage(1)
                ' The counter only jumps forward, so a stored page number at or below RunningPageNo never
                ' rewinds numbering.
                RunningPageNo = SectionStartPage(1)
            ElseIf (bpj = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo) Then
                btv = ma.ml.nsy() & (SectionStartPage(30) + 1)
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf (bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo) Then
                btv = ma.ml.nsy() & (SectionStartPage(30) + 1)
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf Check表紙.Checked = True Then
                btv = ma.ml.nsy() & RunningPageNo
            Else
                ' Val and Fix turn blank or non-numeric text into 0 and truncate fractions, so
                ' such input prints RunningPageNo unchanged.
                If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                    Select Case bpj
                        Case Else
                            btv = ma.ml.nsy() & RunningPageNo
                    End Select
                Else
                    Select Case bpj
                        Case Else
                            ' + binds tighter than &, so the number is summed before joining; RunningPageNo
                            ' 3 with start 10 prints 12.
                            btv = ma.ml.nsy() & RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1
                    End Select
                End If
            End If
            ' The counter advances after every printed number, including one that has just jumped
            ' forward, so the next page gets the following number.
            RunningPageNo = RunningPageNo + 1

            If Check頁印刷中央下.Checked = True Then
                btv = btv & ma.ml.nsz()

                zz = g.MeasureString(btv, MyFont, 1000, sf)
                If YousiBairitu = 1 Then
                    ' The text is centred on PLeft+90, or on PLeft+180 for any YousiBairitu other
                    ' than 1; subtracting the full height puts its bottom edge at PTop+275.
                    PointX = ma.mh.PLeft + 90 - zz.Width / 2
                Else
                    PointX = ma.mh.PLeft + 180 - zz.Width / 2
                End If
                PointY = ma.mh.PTop + 275 - zz.Height
                g.DrawString(btv, MyFont, Brushes.Black, PointX, PointY)
            Else
                zz = g.MeasureString(btv, MyFont, 1000, sf)
                If YousiBairitu = 1 Then
                    ' The number is right-aligned so that it ends at PLeft+175, or at PLeft+385;
                    ' with PLeft 17 and a width of 20 it starts at 172.
                    PointX = ma.mh.PLeft + 175 - zz.Width
                Else
                    PointX = ma.mh.PLeft + 385 - zz.Width
                End If

                PointY = ma.mh.PTop - 10
                g.DrawString(btv, MyFont, Brushes.Black, PointX, PointY)
            End If
        End If

        ' Each drawing object created in this method is disposed before returning.
        MyFont.Dispose()
        sf.Dispose()
        myBrush.Dispose()
        myPen.Dispose()
        Return 'ユーザー定義関数から戻る
    End Sub

End Class
