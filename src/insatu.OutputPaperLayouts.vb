' Draws the fixed page decorations for printed output, with all positions in millimetres.
' Sub出力する用紙設定1 works out the top-left origin ma.mh.PLeft/ma.mh.PTop from PAGEX/PAGEY and draws the
' title line, property fields, a large grey text repeated down the page, and a running page
' number. Sub出力する用紙設定6 draws a heading, two small notes and a three-row, eleven-column table. It
' reads ma.mh.PLeft/PTop without setting them, so it uses whatever values were last stored there,
' such as those set by Sub出力する用紙設定1. The two routines share SEIGOULINE as a scratch string; SAIVW
' carries the page counter from one call to the next.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses the numbering rule in Sub出力する用紙設定1: the values 31 and 32 can make the page number
    ''' jump to a value taken from PageBangou.
    ''' </summary>
    Dim PAGEVw As Integer
    Dim KasiraKuiRyouKanaKou As Integer
    ''' <summary>
    ''' Horizontal offset subtracted from the 20 mm base margin. Only values up to 5 are taken as
    ''' given; anything larger counts as 5.
    ''' </summary>
    Dim PAGEX As Integer
    ''' <summary>
    ''' Vertical offset subtracted from the 16 mm base margin, with the same cap at 5.
    ''' </summary>
    Dim PAGEY As Integer
    Dim KabeBairituFlg As Boolean
    Dim HousinFlg As Boolean
    ''' <summary>
    ''' Page counter for the running number. Each numbered page prints it and then adds 1, so its
    ''' value carries over between calls.
    ''' </summary>
    Dim SAIVW As Integer
    ''' <summary>
    ''' Only elements 1 and 30 are read here. Each is a page number to jump to when it is ahead of
    ''' SAIVW.
    ''' </summary>
    Dim PageBangou() As Object
    ''' <summary>
    ''' Compared with 1.4 and 1 through late-bound Object comparison. It picks between two sets of
    ''' coordinates: different vertical offsets, the grey text column at 205 or 105 mm, and the
    ''' page-number position.
    ''' </summary>
    Dim Kokudo As Object
    Dim PAGECenter As Object
    Dim SEIGOULINE As String
    Dim SEIGOULINE2 As String
    Dim SEIGOULINE3 As String

    ''' <summary>
    ''' Sets the origin and draws everything top-down: the title at 8 pt, then the property lines,
    ''' then five 72 pt grey strings, then the page number at 10.5 pt. The same Font variable is
    ''' disposed and recreated at each size change.
    ''' </summary>
    Private Sub Sub出力する用紙設定1(ByVal g As Graphics)

        Dim KASENekei, kasene_fid As Pen
        Dim KASENAbrs, kasene_sobrs As SolidBrush '塗りつぶす時の色設定
        Dim KASENAfnt As Font
        Dim KASENAsiz As Single
        Dim stg As StringFormat
        Dim drawWidth As Single
        Dim drawHeigt As Single
        Dim xx As Integer
        Dim yy As Integer

        Dim LINEPEN As System.Drawing.Pen
        Dim LINEPEN2 As System.Drawing.Pen
        Dim LINEPEN3 As System.Drawing.Pen
        LINEPEN = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))                        '黒色

        Dim x As Integer
        Dim y As Integer

        'キー(黒）生成
        kasene_sobrs = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        KASENAsiz = 9                                 '固定文字のポイント
        KASENAfnt = New Font(ma.mh.InsatuFont, KASENAsiz, FontStyle.Regular)
        Dim drawX As Single
        Dim drawY As Single
        Dim saizuS As SizeF
        Dim cFmt As StringFormat


        Dim FIRSTPT As Single '印刷開始位置 cm->Points 
        cFmt = New System.Drawing.StringFormat

        ' From here on, every coordinate and measured size is in millimetres; only font sizes stay
        ' in points.
        g.PageUnit = System.Drawing.GraphicsUnit.Millimeter

        '印刷用紙左上座標
        If PAGEX <= 5 Then
            ' Example: PAGEX = 3 gives PLeft 17; PAGEX = 8 is capped and gives 15. A negative
            ' PAGEX is not capped, so -2 gives 22.
            ma.mh.PLeft = 20 - PAGEX
        Else
            ma.mh.PLeft = 20 - 5
        End If
        If PAGEY <= 5 Then
            ' Example: PAGEY = 2 gives PTop 14, and any value above 5 gives 11.
            ma.mh.PTop = 16 - PAGEY
        Else
            ma.mh.PTop = 16 - 5
        End If

        If Check頁印刷中央下.Checked Then
            ' Moves the whole layout 4 mm left when the page number is printed at the bottom
            ' centre.
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If

        '-------TITLE出力1---------

        Dim buf As String = ""
        ' Mid from position 5 drops the first four characters of VERSION; "abcdefg" gives "efg".
        buf = ma.ml.Λҹ() + Mid(ma.mh.VERSION, 5)

        ' Val returns 0 for a blank or non-numeric PAGE. In that case PAGE itself is left out and
        ' a different prefix is used.
        If Val(PAGE) = 0 Then
            SEIGOULINE = ma.ml.nsp() + buf + ma.mh.VERSIONSUB + ma.ml.mfo()
        Else
            SEIGOULINE = PAGE & ma.ml.ΛҺ() & buf & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If


        ' Only KeisanHoho 11 and 12 add a suffix. For 12, a 建物重量選択3Chk value other than 1, 2 or 3
        ' adds nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk = True Then
                SEIGOULINE += ma.ml.Λһ()
            Else
                SEIGOULINE += ma.ml.ΛӘ()
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                SEIGOULINE += ma.ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                SEIGOULINE += ma.ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                SEIGOULINE += ma.ml.Λө()

            End If

        End If

        KASENAsiz = 8
        KASENAfnt.Dispose()
        KASENAfnt = New Font(ma.mh.InsatuFont, KASENAsiz, FontStyle.Regular)
        drawX = ma.mh.PLeft
        ' The title sits 5 mm above PTop in the 1.4 case and 10 mm above it otherwise. All lines
        ' below it keep the same 3 mm spacing.
        If Kokudo = 1.4 Then
            '国土交通省の場合だけ上にずらす
            drawY = ma.mh.PTop - 5
        Else
            drawY = ma.mh.PTop - 10
        End If
        g.DrawString(SEIGOULINE, KASENAfnt, System.Drawing.Brushes.Black, drawX, drawY)

        '物件名
        SEIGOULINE = ma.mh.Komoku(0)

        ' The property name goes 3 mm below the title in both cases (-5 to -2, or -10 to -7).
        drawX = ma.mh.PLeft
        '国土交通省の場合だけ上にずらす
        If Kokudo = 1.4 Then
            drawY = (ma.mh.PTop) - 2
        Else
            drawY = (ma.mh.PTop) - 7
        End If

        g.DrawString(SEIGOULINE, KASENAfnt, System.Drawing.Brushes.Black, drawX, drawY)
        ' The extra fields print only when PAGECenter is 1, with empty fields skipped.
        If PAGECenter = 1 Then

            If ma.mh.Komoku(7) <> "" Then

                SEIGOULINE = ma.ml.sne() & ma.mh.Komoku(7)
                drawX = ma.mh.PLeft
                If Kokudo = 1.4 Then
                    '国土交通省の場合だけ下にずらす
                    drawY = (ma.mh.PTop) + 1
                Else
                    drawY = (ma.mh.PTop) - 4
                End If

                g.DrawString(SEIGOULINE, KASENAfnt, System.Drawing.Brushes.Black, drawX, drawY)
            End If

            If ma.mh.Komoku(4) <> "" Then

                SEIGOULINE = ma.ml.snf() & ma.mh.Komoku(4)
                ' Komoku(4) takes the next 3 mm slot below Komoku(7). If Komoku(7) is empty,
                ' Komoku(4) moves up into that slot.
                If ma.mh.Komoku(7) <> "" Then
                    If Kokudo = 1.4 Then
                        '国土交通省の場合だけ下にずらす
                        drawY = (ma.mh.PTop) + 4
                    Else
                        drawY = (ma.mh.PTop) - 1
                    End If

                Else
                    If Kokudo = 1.4 Then
                        '国土交通省の場合だけ下にずらす
                        drawY = (ma.mh.PTop) + 1
                    Else
                        drawY = (ma.mh.PTop) - 4
                    End If

                End If


                drawX = ma.mh.PLeft
                g.DrawString(SEIGOULINE, KASENAfnt, System.Drawing.Brushes.Black, drawX, drawY)

            End If

        End If

        '頁数
        If Kokudo = 1.4 Then
            'キー(黒）生成
            KASENAsiz = 72
            KASENAfnt.Dispose()
            KASENAfnt = New Font(ma.ml.Ό(), KASENAsiz, FontStyle.Bold)
            SEIGOULINE2 = ma.ml.sng()
            ' A layout width of 5000 stops wrapping. Each copy is centred on x = 205 mm, with
            ' vertical centres at PTop + 40, 90, 140, 190 and 240 (a 50 mm step).
            saizuS = g.MeasureString(SEIGOULINE2, KASENAfnt, 5000, cFmt)
            drawX = 205 - saizuS.Width / 2

            drawY = ma.mh.PTop + 40 - (saizuS.Height / 2)

            g.DrawString(SEIGOULINE2, KASENAfnt, System.Drawing.Brushes.Gray, drawX, drawY)

            drawX = 205 - saizuS.Width / 2

            drawY = (ma.mh.PTop) + 90 - (saizuS.Height / 2)

            g.DrawString(SEIGOULINE2, KASENAfnt, System.Drawing.Brushes.Gray, drawX, drawY)

            drawX = 205 - saizuS.Width / 2

            drawY = (ma.mh.PTop) + 140 - (saizuS.Height / 2)

            g.DrawString(SEIGOULINE2, KASENAfnt, System.Drawing.Brushes.Gray, drawX, drawY)

            drawX = 205 - saizuS.Width / 2

            drawY = (ma.mh.PTop) + 190 - (saizuS.Height / 2)

            g.DrawString(SEIGOULINE2, KASENAfnt, System.Drawing.Brushes.Gray, drawX, drawY)
            SEIGOULINE3 = SEIGOULINE2
            drawX = 205 - saizuS.Width / 2

            drawY = (ma.mh.PTop) + 240 - (saizuS.Height / 2)

            g.DrawString(SEIGOULINE2, KASENAfnt, System.Drawing.Brushes.Gray, drawX, drawY)
        Else
            'キー(黒）生成
            KASENAsiz = 72
            KASENAfnt.Dispose()
            KASENAfnt = New Font(ma.ml.Ό(), KASENAsiz, FontStyle.Bold)
            SEIGOULINE2 = ma.ml.nsq()
            ' Same pattern as the other branch, but centred on x = 105 mm.
            saizuS = g.MeasureString(SEIGOULINE2, KASENAfnt, 5000, cFmt)
            drawX = 105 - saizuS.Width / 2

            drawY = (ma.mh.PTop) + 40 - (saizuS.Height / 2)

            g.DrawString(SEIGOULINE2, KASENAfnt, System.Drawing.Brushes.Gray, drawX, drawY)

            drawX = 105 - saizuS.Width / 2

            drawY = (ma.mh.PTop) + 90 - (saizuS.Height / 2)

            g.DrawString(SEIGOULINE2, KASENAfnt, System.Drawing.Brushes.Gray, drawX, drawY)

            drawX = 105 - saizuS.Width / 2

            drawY = (ma.mh.PTop) + 140 - (saizuS.Height / 2)

            g.DrawString(SEIGOULINE2, KASENAfnt, System.Drawing.Brushes.Gray, drawX, drawY)
            SEIGOULINE3 = SEIGOULINE2
            drawX = 105 - saizuS.Width / 2

            drawY = (ma.mh.PTop) + 190 - (saizuS.Height / 2)

            g.DrawString(SEIGOULINE2, KASENAfnt, System.Drawing.Brushes.Gray, drawX, drawY)

            drawX = 105 - saizuS.Width / 2

            drawY = (ma.mh.PTop) + 240 - (saizuS.Height / 2)

            g.DrawString(SEIGOULINE2, KASENAfnt, System.Drawing.Brushes.Gray, drawX, drawY)
        End If
        'フォント再生成
        KASENAsiz = 10.5      '連番
        KASENAfnt.Dispose()
        KASENAfnt = New Font(ma.mh.InsatuFont, KASENAsiz, FontStyle.Regular)
        '連番表示

        If Checkページ印刷.Checked = True Then
            ' A jump happens only when the stored page number is positive and greater than SAIVW.
            ' Example: SAIVW 3 and PageBangou(1) = 7 prints 7 and then leaves SAIVW at 8.
            If PAGEVw = 31 And Check平面図.Checked = True And PageBangou(1) > 0 And PageBangou(1) > SAIVW Then
                SEIGOULINE = ma.ml.nsy() & PageBangou(1)
                SAIVW = PageBangou(1)
            ElseIf PAGEVw = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And PageBangou(30) + 1 > 0 And PageBangou(30) + 1 > SAIVW Then
                ' + binds tighter than &, so the number is added before joining. PageBangou(30) =
                ' 10 prints 11.
                SEIGOULINE = ma.ml.nsy() & PageBangou(30) + 1
                SAIVW = PageBangou(30) + 1
            ElseIf PAGEVw = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And PageBangou(30) + 1 > 0 And PageBangou(30) + 1 > SAIVW Then
                SEIGOULINE = ma.ml.nsy() & PageBangou(30) + 1
                SAIVW = PageBangou(30) + 1
            Else

                ' With a cover page, SAIVW prints unchanged. Otherwise the start number shifts it:
                ' start "5" with SAIVW 1 prints 5.
                If Check表紙.Checked Then
                    SEIGOULINE = ma.ml.nsy() & SAIVW
                Else
                    ' Fix(Val(...)) truncates, so "2.7" counts as 2. A blank or zero start number
                    ' gives no offset.
                    If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                        SEIGOULINE = ma.ml.nsy() & SAIVW
                    Else
                        SEIGOULINE = ma.ml.nsy() & SAIVW + Fix(Val(Text印刷開始番号.Text)) - 1
                    End If


                End If
            End If

            ' Runs after every branch, so the next page always follows the number just chosen.
            SAIVW = SAIVW + 1

            If Check頁印刷中央下.Checked = True Then

                SEIGOULINE = SEIGOULINE & ma.ml.nsz()

                ' Centred on PLeft + 90 when Kokudo is 1 and on PLeft + 180 otherwise. The bottom
                ' edge of the text sits at PTop + 275.
                saizuS = g.MeasureString(SEIGOULINE, KASENAfnt, 1000, cFmt)
                If Kokudo = 1 Then
                    drawX = ma.mh.PLeft + 90 - (saizuS.Width / 2)
                Else
                    drawX = ma.mh.PLeft + 180 - (saizuS.Width / 2)
                End If

                drawY = ma.mh.PTop + 275 - saizuS.Height
                g.DrawString(SEIGOULINE, KASENAfnt, System.Drawing.Brushes.Black, drawX, drawY)


            Else
                ' Right-aligned: the text ends at PLeft + 175 when Kokudo is 1, otherwise at PLeft
                ' + 385. It sits 10 mm above PTop.
                saizuS = g.MeasureString(SEIGOULINE, KASENAfnt, 1000, cFmt)
                If Kokudo = 1 Then
                    '国土交通省は１／２なので2倍にする
                    drawX = ma.mh.PLeft + 175 - saizuS.Width
                Else
                    drawX = ma.mh.PLeft + 385 - saizuS.Width
                End If

                drawY = ma.mh.PTop - 10
                g.DrawString(SEIGOULINE, KASENAfnt, System.Drawing.Brushes.Black, drawX, drawY)

            End If


        End If

        ' Disposes the last font created and the shared brush and pen. Only the final instance of
        ' each remains undisposed at this point.
        KASENAfnt.Dispose()
        kasene_sobrs.Dispose()
        LINEPEN.Dispose()

    End Sub


    '方針
    Private Sub Sub出力する用紙設定6(ByVal g As Graphics)
        ' Draws a 12 pt heading, two 7 pt notes and, unless 金物数量 is checked, a 9 pt quantity table
        ' with a total line. It then updates KabeBairituFlg and HousinFlg.
        Dim KASENekei As Pen
        Dim KASENAbrs As SolidBrush
        Dim KASENAfnt As Font
        Dim KASENAsiz As Single
        Dim stg As StringFormat
        Dim saizu As SizeF
        Dim Point() As Single
        Dim LINEPEN As System.Drawing.Pen
        Dim x, y As Single


        KASENekei = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))                        '黒色

        Dim kasene_fid As Pen

        Dim kasene_fbrs As SolidBrush
        Dim kasene_fngs As StringFormat
        Dim FIRSTPT As Single '印刷開始位置 cm->Points 
        Dim drawWidth As Single
        Dim drawHeigt As Single
        Dim xx, yy As Integer

        'キー(黒）生成
        KASENAbrs = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        KASENAsiz = 9                                 '固定文字のポイント
        KASENAfnt = New Font(ma.mh.InsatuFont, KASENAsiz, FontStyle.Regular)
        Dim saizuS As SizeF
        Dim cFmt As StringFormat
        cFmt = New System.Drawing.StringFormat


        ' Holds five elements, but only indexes 1 to 4 are used, as x1, y1, x2, y2 for each line.
        Point = New Single(4) {}


        '-----------------------文章
        KASENAsiz = 12
        KASENAfnt.Dispose()
        KASENAfnt = New Font(ma.mh.InsatuFont, KASENAsiz, FontStyle.Regular)

        ' When KasiraKuiRyouKanaKou is neither 1 nor 2, SEIGOULINE keeps whatever text it last
        ' held.
        If KasiraKuiRyouKanaKou = 1 Then
            SEIGOULINE = ma.ml.Οк()
        End If
        If KasiraKuiRyouKanaKou = 2 Then
            SEIGOULINE = ma.ml.Οл()
        End If
        saizu = g.MeasureString(SEIGOULINE, KASENAfnt, 3000, cFmt)
        ' Centres the heading in a 170 mm span. A 40 mm wide heading starts at PLeft + 65.
        x = ma.mh.PLeft + (17 * 10 - saizu.Width) / 2
        y = ma.mh.PTop + 2
        g.DrawString(SEIGOULINE, KASENAfnt, System.Drawing.Brushes.Black, x, y)


        KASENAsiz = 7
        KASENAfnt.Dispose()
        KASENAfnt = New Font(ma.mh.InsatuFont, KASENAsiz, FontStyle.Regular)
        ' Tests whether the checkbox is enabled, not whether it is checked.
        If Check軸組斜め方向.Enabled Then
            SEIGOULINE = ma.ml.Οм()
        Else
            SEIGOULINE = ma.ml.Οн()
        End If

        saizu = g.MeasureString(SEIGOULINE, KASENAfnt, 3000, cFmt)
        x = ma.mh.PLeft + 11 * 10
        y = ma.mh.PTop + 2
        g.DrawString(SEIGOULINE, KASENAfnt, System.Drawing.Brushes.Black, x, y)
        SEIGOULINE = ma.ml.Οо()
        saizu = g.MeasureString(SEIGOULINE, KASENAfnt, 3000, cFmt)
        ' The second note sits in the same column, 2.5 mm below the first.
        x = ma.mh.PLeft + 110
        y = ma.mh.PTop + 4.5
        g.DrawString(SEIGOULINE, KASENAfnt, System.Drawing.Brushes.Black, x, y)

        KASENAsiz = 9
        KASENAfnt.Dispose()
        KASENAfnt = New Font(ma.mh.InsatuFont, KASENAsiz, FontStyle.Regular)

        If Check金物数量.Checked = True Then

        Else

            KASENekei.Width = 0.1


            Dim ZZSUU, ZZsueK As Integer


            Dim bx, by As Object

            ' Table origin. Kokudo 1 gives a base of (39, 225); any other value gives (270, 20).
            ' PAGEX/PAGEY are subtracted with the same cap at 5.
            If Kokudo = 1 Then
                If PAGEX <= 5 Then
                    bx = 39 - PAGEX
                Else
                    bx = 39 - 5
                End If
                If PAGEY <= 5 Then
                    by = 225 - PAGEY
                Else
                    by = 225 - 5
                End If
            Else
                If PAGEX <= 5 Then
                    bx = 270 - PAGEX
                Else
                    bx = 270 - 5
                End If
                If PAGEY <= 5 Then
                    by = 20 - PAGEY
                Else
                    by = 20 - 5
                End If
            End If

            ' Three horizontal rules at by, by + 7 and by + 14, each 132 mm long, make two 7 mm
            ' rows.
            For ZZSUU = 0 To 2
                Point(1) = bx
                Point(2) = by + ZZSUU * 7                              '（横線を描く）始点
                Point(3) = bx + 132
                Point(4) = by + ZZSUU * 7
                g.DrawLine(KASENekei, Point(1), Point(2), Point(3), Point(4))
            Next ZZSUU


            ' Eleven cells 12 mm wide. The loop draws their left borders, and the right border at
            ' bx + 132 is drawn after it. Cell i is centred at bx + 6 + 12i, with row centres at
            ' by + 3.5 and by + 10.5.
            For ZZSUU = 0 To 10
                Point(1) = bx + ZZSUU * 12
                Point(2) = by
                Point(3) = bx + ZZSUU * 12
                Point(4) = by + 14
                g.DrawLine(KASENekei, Point(1), Point(2), Point(3), Point(4))
                SEIGOULINE = ma.mh.KanaITIRAN(0, ZZSUU)
                saizu = g.MeasureString(SEIGOULINE, KASENAfnt, 3000, cFmt)
                x = bx + 6 + ZZSUU * 12 - saizu.Width / 2
                y = by + 3.5 - saizu.Height / 2
                g.DrawString(SEIGOULINE, KASENAfnt, System.Drawing.Brushes.Black, x, y)


                ' The second row reads KanaITIRAN row 1 or row 2 depending on the mode. For any
                ' other mode, the cell repeats the first-row text.
                If KasiraKuiRyouKanaKou = 1 Then
                    SEIGOULINE = ma.mh.KanaITIRAN(1, ZZSUU)                                               '（ 個数）

                ElseIf KasiraKuiRyouKanaKou = 2 Then
                    SEIGOULINE = ma.mh.KanaITIRAN(2, ZZSUU)
                End If
                saizu = g.MeasureString(SEIGOULINE, KASENAfnt, 3000, cFmt)
                x = bx + 6 + ZZSUU * 12 - saizu.Width / 2
                y = by + 10.5 - saizu.Height / 2
                g.DrawString(SEIGOULINE, KASENAfnt, System.Drawing.Brushes.Black, x, y)

            Next ZZSUU


            Point(1) = bx + 132
            Point(2) = by
            Point(3) = bx + 132
            Point(4) = by + 14
            g.DrawLine(KASENekei, Point(1), Point(2), Point(3), Point(4))


            SEIGOULINE = ma.ml.luy()
            saizu = g.MeasureString(SEIGOULINE, KASENAfnt, 2000, cFmt)


            ' The total line starts at bx and is centred 17.5 mm below by, just under the table.
            ' It embeds KanaITIRAN(0, 0).
            SEIGOULINE = ma.ml.Οп() & ma.mh.KanaITIRAN(0, 0) & ma.ml.Οр()  '合計重量 kN
            saizu = g.MeasureString(SEIGOULINE, KASENAfnt, 3000, cFmt)
            x = bx
            y = by + 17.5 - saizu.Height / 2
            g.DrawString(SEIGOULINE, KASENAfnt, System.Drawing.Brushes.Black, x, y)


        End If

        ' This only ever clears KabeBairituFlg; nothing here sets it back to True.
        If Check壁倍率表示.Checked = False Then KabeBairituFlg = False

        ' Set on every call, marking that this layout has been drawn.
        HousinFlg = True

        KASENAfnt.Dispose()
        KASENAbrs.Dispose()
        KASENekei.Dispose()

    End Sub


End Class
