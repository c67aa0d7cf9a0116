' Draws parts of a printed page onto the Graphics passed in: a header block with title, version
' and item lines, a large grey text repeated down the page, and a page number; a centred page
' heading chosen by bpn; and brace shapes taken from CadData rows for the current bpn. 立面図見出し描画1
' switches the Graphics to millimetres and sets the shared margins PLeft and PTop, which 平面図2枠描画
' reads but never sets, so the header routine must run first on a page. RunningPageNo is shared
' state that goes up by one each time a page number is drawn. 印刷ブレース keeps whatever page unit the
' Graphics has and draws in CadData's coordinate units.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class insatu
    Inherits System.Windows.Forms.Form


	Private Sub 立面図見出し描画1(ByVal aa As Graphics)

		Dim Pen As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
		Dim transBrush As Drawing.SolidBrush
		transBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))

        Dim Size As Single
        Size = 9 ' フォントサイズ
        Dim font As System.Drawing.Font
        font = New Font(InsatuFont, Size, FontStyle.Regular)
        Dim Cx, Cy As Single
        Dim rectF1 As System.Drawing.SizeF
        Dim sf As New StringFormat


        ' All later coordinates, including PLeft, PTop and the 205 and 105 centres, are in
        ' millimetres only because of this setting.
        aa.PageUnit = GraphicsUnit.Millimeter


        ' Left margin shrinks as PrintableOffsetX grows: PrintableOffsetX 3 gives 17 mm, and any PrintableOffsetX above 5 is held at 15
        ' mm.
        If PrintableOffsetX <= 5 Then
            PLeft = 20 - PrintableOffsetX
        Else
            PLeft = 15
        End If

        ' Same rule for the top margin: PrintableOffsetY 2 gives 14 mm, above 5 it stays at 11 mm.
        If PrintableOffsetY <= 5 Then
            PTop = 16 - PrintableOffsetY
        Else
            PTop = 11
        End If
        ' When the page number is centred at the bottom, the left margin moves 4 mm further left,
        ' so PrintableOffsetX 3 gives 13 mm.
        If Check頁印刷中央下.Checked = True Then
            PLeft = PLeft - 4
        End If
        Dim words As String = ""
        ' Mid is 1-based, so only the part of mh.VERSION from its fifth character on is used.
        words = ml.Λҹ() + Mid(mh.VERSION, 5)
        ' Val returns 0 for blank or non-numeric text too, so those cases take the ml.nsp prefix.
        If Val(bsv) = 0 Then
            btv = ml.nsp() + words + VERSIONSUB + ml.mfo()
        Else
            btv = bsv & ml.ΛҺ() & words & VERSIONSUB & ml.mfo()
        End If
        '２０２２．０５．１６参照倍率表示
        If KeisanHoho = 11 Then
            If 建物重量選択Chk = True Then
                btv = btv & ml.Λһ()
            Else
                btv = btv & ml.ΛӘ()
            End If
        ElseIf KeisanHoho = 12 Then
            If 建物重量選択3Chk = 1 Then
                btv = btv & ml.Λә()
            ElseIf 建物重量選択3Chk = 2 Then
                btv = btv & ml.ΛӨ()
            ElseIf 建物重量選択3Chk = 3 Then
                btv = btv & ml.Λө()
            End If
        End If

        Size = 8 ' フォントサイズ
        font = New Font(InsatuFont, Size, FontStyle.Regular)

        Cx = PLeft
        ' Header rows are 3 mm apart; when YousiBairitu is 1.4 the whole block sits 5 mm lower than
        ' otherwise.
        If YousiBairitu = 1.4 Then
            Cy = PTop - 5
        Else
            Cy = PTop - 10
        End If
        aa.DrawString(btv, font, System.Drawing.Brushes.Black, Cx, Cy)



        ' Komoku(0) is always drawn, on the second row 3 mm below the title row.
        btv = Komoku(0)
        Cx = PLeft
        If YousiBairitu = 1.4 Then
            Cy = PTop - 2
        Else
            Cy = PTop - 7
        End If
        aa.DrawString(btv, font, System.Drawing.Brushes.Black, Cx, Cy)
        ' The Komoku(7) and Komoku(4) rows are drawn only when btp is 1, and each one is skipped
        ' when its text is empty.
        If btp = 1 Then
            If Komoku(7) <> "" Then
                btv = ml.sne() & Komoku(7)
                Cx = PLeft
                If YousiBairitu = 1.4 Then
                    Cy = PTop + 1
                Else
                    Cy = PTop - 4
                End If
                aa.DrawString(btv, font, System.Drawing.Brushes.Black, Cx, Cy)

            End If

            If Komoku(4) <> "" Then
                btv = ml.snf() & Komoku(4)
                ' If Komoku(7) was not drawn, Komoku(4) moves up into its row so no gap is left:
                ' with YousiBairitu 1.4 it goes to PTop + 1 instead of PTop + 4.
                If Komoku(7) <> "" Then
                    If YousiBairitu = 1.4 Then
                        Cy = PTop + 4
                    Else
                        Cy = PTop - 1
                    End If
                Else

                    If YousiBairitu = 1.4 Then

                        Cy = PTop + 1

                    Else
                        Cy = PTop - 4

                    End If


                End If
                Cx = PLeft
                aa.DrawString(btv, font, System.Drawing.Brushes.Black, Cx, Cy)
            End If
        End If
        ' The 72 pt text is measured once and drawn five times, centred on y = PTop + 40 up to
        ' PTop + 240 in 50 mm steps; horizontally it is centred on 205 mm, so a 100 mm wide string
        ' starts at Cx = 155.
        If YousiBairitu = 1.4 Then
            Size = 72 ' フォントサイズ
            font = New Font(ml.Ό(), Size, FontStyle.Bold)

            btw = ml.sng()
            ' The 5000 mm layout width is wide enough that the measurement is taken on a single
            ' line.
            rectF1 = aa.MeasureString(btw, font, 5000, sf)
            Cx = 205 - (rectF1.Width) / 2
            Cy = PTop + 40 - rectF1.Height / 2
            aa.DrawString(btw, font, System.Drawing.Brushes.Gray, Cx, Cy)
            Cx = 205 - (rectF1.Width) / 2
            Cy = PTop + 90 - rectF1.Height / 2
            aa.DrawString(btw, font, System.Drawing.Brushes.Gray, Cx, Cy)
            Cx = 205 - (rectF1.Width) / 2
            Cy = PTop + 140 - rectF1.Height / 2
            aa.DrawString(btw, font, System.Drawing.Brushes.Gray, Cx, Cy)

            Cx = 205 - (rectF1.Width) / 2
            Cy = PTop + 190 - rectF1.Height / 2
            aa.DrawString(btw, font, System.Drawing.Brushes.Gray, Cx, Cy)
            ' buh is set in both branches, so after this method it holds the watermark text just
            ' drawn.
            buh = btw
            Cx = 205 - (rectF1.Width) / 2
            Cy = PTop + 240 - rectF1.Height / 2
            aa.DrawString(btw, font, System.Drawing.Brushes.Gray, Cx, Cy)
        Else
            Size = 72 ' フォントサイズ
            font = New Font(ml.Ό(), Size, FontStyle.Bold)

            ' With YousiBairitu other than 1.4 the watermark text changes and is centred on x = 105 mm.
            btw = ml.nsq()
            rectF1 = aa.MeasureString(btw, font, 5000, sf)
            Cx = 105 - (rectF1.Width) / 2
            Cy = PTop + 40 - rectF1.Height / 2
            aa.DrawString(btw, font, System.Drawing.Brushes.Gray, Cx, Cy)
            Cx = 105 - (rectF1.Width) / 2
            Cy = PTop + 90 - rectF1.Height / 2
            aa.DrawString(btw, font, System.Drawing.Brushes.Gray, Cx, Cy)
            Cx = 105 - (rectF1.Width) / 2
            Cy = PTop + 140 - rectF1.Height / 2
            aa.DrawString(btw, font, System.Drawing.Brushes.Gray, Cx, Cy)

            buh = btw
            Cx = 105 - (rectF1.Width) / 2
            Cy = PTop + 190 - rectF1.Height / 2
            aa.DrawString(btw, font, System.Drawing.Brushes.Gray, Cx, Cy)
            Cx = 105 - (rectF1.Width) / 2
            Cy = PTop + 240 - rectF1.Height / 2
            aa.DrawString(btw, font, System.Drawing.Brushes.Gray, Cx, Cy)

        End If

        Size = 10.5 ' フォントサイズ
        font = New Font(InsatuFont, Size, FontStyle.Regular)


        '＊２０１９．２．１５ページ数修正（CheckPage印刷全て）START
        If Checkページ印刷.Checked = True Then
            ' A stored page number from SectionStartPage is used only when it is above the running counter RunningPageNo,
            ' so numbers never go backwards; RunningPageNo then jumps to it.
            If bpj = 31 And Check平面図.Checked = True And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
                btv = ml.nsy() & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)
                '２０１９．６．９x
            ElseIf bpj = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                ' In VB, + binds tighter than &, so the sum is computed before it is joined to the
                ' text: SectionStartPage(30) 12 prints 13.
                btv = ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf Check表紙.Checked = True Then
                btv = ml.nsy() & RunningPageNo
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                btv = ml.nsy() & RunningPageNo

            Else
                ' Offset by the start number: RunningPageNo 3 with start 5 prints 7.
                btv = ml.nsy() & RunningPageNo + (Fix(Val(Text印刷開始番号.Text))) - 1

            End If
            ' RunningPageNo advances once per header drawn, whichever branch set the text.
            RunningPageNo = RunningPageNo + 1
            If Check頁印刷中央下.Checked = True Then 'チェックされているとき
                ' The ml.nsz() suffix is added only in centred-bottom mode, before measuring, so
                ' the centring covers the whole string.
                btv = btv + ml.nsz()

                rectF1 = aa.MeasureString(btv, font, 1000, sf)
                If YousiBairitu = 1 Then

                    ' Centred on PLeft + 90 when YousiBairitu is 1, else on PLeft + 180; the bottom edge
                    ' ends at PTop + 275.
                    Cx = PLeft + 90 - rectF1.Width / 2
                Else
                    Cx = PLeft + 90 * 2 - rectF1.Width / 2

                End If
                Cy = PTop + 275 - rectF1.Height

                aa.DrawString(btv, font, System.Drawing.Brushes.Black, Cx, Cy)
            Else
                rectF1 = aa.MeasureString(btv, font, 1000, sf)
                If YousiBairitu = 1 Then

                    ' Right-aligned so the text ends at PLeft + 175, or PLeft + 385 when YousiBairitu is
                    ' not 1.
                    Cx = PLeft + 175 - rectF1.Width

                Else
                    Cx = PLeft + 385 - rectF1.Width

                End If
                ' This places the right-aligned number at the same height as the title row when
                ' YousiBairitu is not 1.4.
                Cy = PTop - 10 ' 2012.09.12計算書位置調整 
                aa.DrawString(btv, font, System.Drawing.Brushes.Black, Cx, Cy)
            End If
        End If

	End Sub

	''' <summary>
	''' Draws a 12 pt heading centred in a 170 mm band starting at PLeft, 2 mm below PTop. Its text
	''' depends on bpn being 1, 2 or 3; for any other bpn the shared btv is not reset, so whatever
	''' text it last held is drawn.
	''' </summary>
	Private Sub 平面図2枠描画(ByVal aa As Graphics)

        Dim Size As Single = 9
        Dim font As New System.Drawing.Font(InsatuFont, Size, System.Drawing.FontStyle.Regular)

		Dim Cx, Cy As Single
        Dim rectF1 As System.Drawing.SizeF
        Dim sf As New StringFormat

        '頁表示（上部中央）
        Size = 12 ' フォントサイズ
        font = New Font(InsatuFont, Size, FontStyle.Regular)

        If bpn = 1 Then
            btv = ml.柱符号記号頁1()
        End If
        If bpn = 2 Then
            btv = ml.柱符号記号頁2()
        End If
        If bpn = 3 Then
            btv = ml.柱符号記号頁3()
        End If
        rectF1 = aa.MeasureString(btv, font, 2000, sf)
        ' Math.Round to 0 places rounds halves to even: a 49 mm wide heading gives (170 − 49) / 2
        ' = 60.5, rounded to an offset of 60.
        Cx = PLeft + Math.Round((170 - rectF1.Width) / 2, 0)
        Cy = PTop + 2
        aa.DrawString(btv, font, System.Drawing.Brushes.Black, Cx, Cy)
    End Sub

	''' <summary>
	''' Walks CadData rows 1 to LineCount, drawing only rows whose column 8 equals bpn; column 0
	''' selects the shape. With Radio枠組壁工法 checked, only kind 4 is drawn, as a 150-unit-wide
	''' outline. Otherwise kind 4 is an 80-wide line with a 160-unit square on each end, kind 41
	''' draws just the two end squares and kind 6 draws one square at its first point.
	''' </summary>
	Private Sub 印刷ブレース(ByVal aa As Graphics)
        Dim Pen As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim transBrush As Drawing.SolidBrush
        transBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim POINT(6) As Single
		Dim I As Integer
        Dim I1 As Integer

        ' A LineCount of zero skips the loop, and a negative one would leave the loop empty
        ' anyway.
        If LineCount <> 0 Then
            For I = 1 To LineCount


                If maincad.Radio枠組壁工法.Checked = True Then
                    Pen.Width = 40
                    If CadData(I, 8) = bpn And CadData(I, 0) = 4 Then

                        ' A vertical brace becomes an upright box centred on its x:
                        ' (1000,200)-(1000,800) gives X 925, Y 200, width 150, height 600.
                        If CadData(I, 1) = CadData(I, 3) Then
                            Dim point1 As New Rectangle
                            point1.X = CInt(Val(CadData(I, 1)) - 75)
                            point1.Y = CInt(Math.Min(Val(CadData(I, 2)), Val(CadData(I, 4))))
                            point1.Width = 150
                            point1.Height = CInt(Int(Math.Abs(Val(CadData(I, 2)) - Val(CadData(I, 4)))))
                            aa.DrawRectangle(Pen, point1)
                        ElseIf CadData(I, 2) = CadData(I, 4) Then
                            Dim point1 As New Rectangle
                            point1.X = CInt(Math.Min(Val(CadData(I, 1)), Val(CadData(I, 3))))
                            point1.Y = CInt(Val(CadData(I, 2)) - 75)
                            point1.Width = CInt(Int(Math.Abs(Val(CadData(I, 1)) - Val(CadData(I, 3)))))
                            point1.Height = 150
                            aa.DrawRectangle(Pen, point1)
                        Else
                            ' For a slanted brace, (dx, dy) is scaled to length 75 and used as the
                            ' perpendicular offset (dy, −dx). For (0,0)-(300,400), dx is −300, dy
                            ' is −400, the length is 500 and ルート is 0.15, so POINT(5) = −45 and
                            ' POINT(6) = −60. One long side then runs from (−60,45) to (240,445),
                            ' and four lines close a 150-wide band.
                            Dim 四隅X十Y, 四隅X一Y As Object
                            Dim ルート As Object
                            四隅X十Y = Val(CadData(I, 1)) - Val(CadData(I, 3))
                            四隅X一Y = Val(CadData(I, 2)) - Val(CadData(I, 4))
                            ルート = 75 / Math.Sqrt(((四隅X十Y ^ 2 + 四隅X一Y ^ 2)))

                            For I1 = 1 To 4
                                POINT(I1) = Val(CadData(I, I1))
                            Next I1


                            POINT(5) = 四隅X十Y * ルート
                            POINT(6) = 四隅X一Y * ルート

                            aa.DrawLine(Pen, POINT(1) + POINT(6), POINT(2) - POINT(5), POINT(3) + POINT(6), POINT(4) - POINT(5))
                            aa.DrawLine(Pen, POINT(1) - POINT(6), POINT(2) + POINT(5), POINT(3) - POINT(6), POINT(4) + POINT(5))
                            aa.DrawLine(Pen, POINT(1) + POINT(6), POINT(2) - POINT(5), POINT(1) - POINT(6), POINT(2) + POINT(5))
                            aa.DrawLine(Pen, POINT(3) + POINT(6), POINT(4) - POINT(5), POINT(3) - POINT(6), POINT(4) + POINT(5))
                        End If
                    End If
                ElseIf CadData(I, 8) = bpn And CadData(I, 0) = 4 Then
                    ' The Pen is shared across rows, so its width is set again in each branch
                    ' before drawing.
                    Pen.Width = 80
                    For I1 = 1 To 4
                        ' Int drops the fractional part of the coordinates here, while the frame
                        ' branch uses Val values as they are.
                        POINT(I1) = Int(Val(CadData(I, I1)))
                    Next I1


                    aa.DrawLine(Pen, POINT(1), POINT(2), POINT(3), POINT(4))
                    '２００８．４．１５ブレース変更により追加
                    aa.FillRectangle(System.Drawing.Brushes.Black, (POINT(1) - 80), (POINT(2) - 80), (160), (160))
                    ' Each square is 160 units wide and centred on its endpoint, 80 units to
                    ' either side.
                    aa.FillRectangle(System.Drawing.Brushes.Black, (POINT(3) - 80), (POINT(4) - 80), (160), (160))

                    '追加　12.08.04
                ElseIf CadData(I, 8) = bpn And CadData(I, 0) = 41 Then
                    ' Kind 41 draws the same end squares as kind 4 but leaves out the connecting
                    ' line.
                    For I1 = 1 To 4
                        POINT(I1) = Int(Val(CadData(I, I1)))
                    Next I1

                    '２００８．４．１５ブレース変更により追加
                    aa.FillRectangle(System.Drawing.Brushes.Black, (POINT(1) - 80), (POINT(2) - 80), (160), (160))
                    aa.FillRectangle(System.Drawing.Brushes.Black, (POINT(3) - 80), (POINT(4) - 80), (160), (160))

                    '追加　２０１８.11.06
                ElseIf CadData(I, 8) = bpn And CadData(I, 0) = 6 Then
                    ' Kind 6 reads only the first point and draws a single square there.
                    For I1 = 1 To 2
                        POINT(I1) = Int(Val(CadData(I, I1)))
                    Next I1


                    aa.FillRectangle(System.Drawing.Brushes.Black, (POINT(1) - 80), (POINT(2) - 80), (160), (160))
                End If

            Next


        End If

	End Sub

End Class
