' Draws one printed page of a beam table onto a Graphics in millimetres, taking beam rows from the
' kijyun_kiso_teima array, two rows per block and up to three blocks per page. The margins n3
' (left edge of the 180 mm table) and n4 (top of the title) come from bChu, n1819 and n1820. The
' r1ymd field carries the starting row between calls. Each call leaves r1ymd at the row the next
' call should start from, sets BetaPrintSheetNo to 2 when rows remain and to 1 when they do not,
' bumps the shared counter ベタ基礎印刷頁, and disposes the Graphics it was given.
Partial Public Class betakiso
    Inherits Form

    ''' <summary>
    ''' Row index of the left beam in the current block. printbuiltin reads and advances it but
    ''' never resets it, so it must be set before the first page. Row r1ymd + 1 is always read, so
    ''' r1ymd must be at most 8 on entry; even starts (0, 2, 4, 6, 8) keep every read within rows 0
    ''' to 9.
    ''' </summary>
    Private r1ymd As Integer
    ''' <summary>
    ''' Table of 10 rows (0 to 9) by 18 columns (0 to 17), read as Object and passed either to
    ''' string comparison or to Val. Column 0 is printed as the block heading, and an empty column 0
    ''' ends the data. Column 2 is matched against ml.STATUS_SIZAI() to decide whether the lower
    ''' tiers are filled. Columns 1, 3 to 6, 11 to 13, 16 and 17 supply the printed numbers.
    ''' </summary>
    Private kijyun_kiso_teima(9, 17) As Object
    ''' <summary>
    ''' When False the margins are fixed at 15 and 10 mm; when True they are derived from n1819 and
    ''' n1820.
    ''' </summary>
    Private bChu As Boolean
    ''' <summary>
    ''' Offsets used only when bChu is True. n1819 values up to 5 shift the left margin, and n1820
    ''' values up to 5 shift the top margin; larger values fall back to 15 and 11 mm.
    ''' </summary>
    Private n1819 As Single
    Private n1820 As Single

    ''' <summary>
    ''' 室内側基礎梁印刷用
    ''' </summary>
    ''' <param name="g1">グラフィック</param>
    Private Sub printbuiltin(ByVal g1 As System.Drawing.Graphics)
        Dim slashText As String
        Dim pageNo As Integer
        Dim 基礎梁印刷状態 As Integer
        ' Draws the foundation beam table onto g1 as one page: the header, a watermark, an
        ' optional page number, then up to three blocks of two beams. Rows come from
        ' kijyun_kiso_teima, starting at r1ymd; BetaPrintSheetNo 2 asks for a page for the rest.
        Dim f1, x1, y1 As Single
        Dim f2 As Font
        Dim fP As Integer
        ' y2 is the running vertical cursor in mm. y0 holds the top of the current block for the
        ' outer frame, and y3 holds the top of the current section for the thin column dividers.
        Dim y2 As Single = 0
        Dim y3 As Single = 0
        Dim y0 As Single = 0
        Dim y4 As Single = 0
        ' Counts blocks already drawn on this page. It is local, so it restarts at 0 on every
        ' call, which caps a page at three blocks.
        Dim m3 As Integer
        Dim p1 As Pen
        Dim n3 As Object
        Dim n4 As Object
        Dim xx1 As Single
        Dim yy1 As Single
        Dim scnstr As StringFormat
        Dim sizef As SizeF
        Dim s1 As String
        Dim s2 As String = ""
        Dim s3 As String = ""
        Dim s4 As String = ""
        Dim s5 As String = ""
        Dim sd As String = ""
        Dim yy2 As Single = 0

        s1 = ""
        s3 = ""
        s4 = ""
        s5 = ""
        sd = ""
        fP = 0
        m3 = 0
        ' Both flags are recomputed at the top of every block.
        Dim hs1 As Boolean = False
        Dim t1 As Boolean = False

        ' f2 is replaced by a new Font for each text style below. The string from ml.Ό() is passed
        ' as the font family name.
        f2 = New Font(ml.Ό(), 9, FontStyle.Regular)
        scnstr = New StringFormat
        xx1 = 0 : yy1 = 0
        f1 = 0 : x1 = 0 : y1 = 0
        p1 = New Pen(Color.Black)
        ' Pen widths are in page units. PageUnit becomes millimetres before any line is drawn, so
        ' the widths 0.1 and 0.3 used below are millimetres.
        p1.Width = 0.1
        'グラフィックの単位をミリメートルに設定
        g1.PageUnit = GraphicsUnit.Millimeter
        ' Komoku(0) is overwritten from the main form on every call and is then printed as the
        ' second header line.
        ma.mh.Komoku(0) = My.Forms.maincad.Text工事名称.Text

        ' Worked margins: with bChu False, n3 = 15 and n4 = 10. With bChu True, n1819 = 3 gives n3
        ' = 17, n1819 = -2 gives n3 = 22, and n1819 = 8 gives 15. Likewise n1820 = 3 gives n4 = 13
        ' and n1820 = 8 gives 11. The value 5 gives the same result as the fallback on both axes
        ' (15 and 11), so the margin does not jump at the boundary.
        If bChu = False Then
            n3 = 15
            n4 = 10
        Else
            If n1819 <= 5 Then
                n3 = 20 - n1819
            Else
                n3 = 15
            End If
            If n1820 <= 5 Then
                n4 = 16 - n1820
            Else
                n4 = 11
            End If
        End If


        '会社名
        f2 = New Font(ml.Ό(), 8, FontStyle.Regular)
        s2 = ml.nsp() + mh.VERSION + ml.mfo()
        xx1 = n3
        ' The header line sits 10 mm above the title and the project name 7 mm above it. With n4 =
        ' 10 these land at y = 0 and y = 3 mm.
        yy1 = n4 - 10
        g1.DrawString(s2, f2, Brushes.Black, xx1, yy1)

        '工事名称
        s2 = ma.mh.Komoku(0)
        xx1 = n3
        yy1 = n4 - 7
        g1.DrawString(s2, f2, Brushes.Black, xx1, yy1)

        'スラッシュ
        f2 = New Font(ml.Ό(), 72, FontStyle.Bold)
        slashText = ml.nsq()
        ' The layout widths passed to MeasureString (5000, 1000, 3000) are far wider than any text
        ' here, so each string measures as one line, and that size is used for centring.
        sizef = g1.MeasureString(slashText, f2, 5000, scnstr)
        ' The watermark's horizontal centre is fixed at 105 mm and does not follow n3. Five copies
        ' are centred every 50 mm from n4 + 40; with n4 = 10 the centres fall at 50, 100, 150, 200
        ' and 250 mm.
        xx1 = 105 - sizef.Width / 2
        yy1 = n4 + 40 - sizef.Height / 2
        g1.DrawString(slashText, f2, Brushes.Gray, xx1, yy1)
        xx1 = 105 - sizef.Width / 2
        yy1 = n4 + 90 - sizef.Height / 2
        g1.DrawString(slashText, f2, Brushes.Gray, xx1, yy1)
        xx1 = 105 - sizef.Width / 2
        yy1 = n4 + 140 - sizef.Height / 2
        g1.DrawString(slashText, f2, Brushes.Gray, xx1, yy1)
        xx1 = 105 - sizef.Width / 2
        yy1 = n4 + 190 - sizef.Height / 2
        g1.DrawString(slashText, f2, Brushes.Gray, xx1, yy1)
        xx1 = 105 - sizef.Width / 2
        yy1 = n4 + 240 - sizef.Height / 2
        g1.DrawString(slashText, f2, Brushes.Gray, xx1, yy1)

        'ページ数
        pageNo = ベタ基礎印刷頁
        ' The counter advances on every call, even when ベタ基礎印刷頁有 is False and no number is drawn,
        ' so later pages still get their true position.
        pageNo = pageNo + 1
        ベタ基礎印刷頁 = pageNo
        If ベタ基礎印刷頁有 = True Then
            f2 = New Font(InsatuFont, 10.5, FontStyle.Regular)
            s2 = ml.nsy() & pageNo & ml.nsz()
            sizef = g1.MeasureString(s2, f2, 1000, scnstr)
            ' n3 + 90 is the middle of the 180 mm table; with n3 = 15 that is 105 mm, matching the
            ' watermark. The full text height is subtracted, so the text's bottom edge sits at n4
            ' + 275 (285 mm when n4 = 10).
            xx1 = n3 + 90 - sizef.Width / 2
            yy1 = n4 + 275 - sizef.Height
            g1.DrawString(s2, f2, Brushes.Black, xx1, yy1)

        End If

        '基礎梁配置図
        f2 = New Font(ml.Ό(), 12, FontStyle.Bold)
        s3 = ml.ktblexplt()
        sizef = g1.MeasureString(s3, f2, 1000, scnstr)
        xx1 = n3 + 90 - sizef.Width / 2
        ' The title's top edge is at n4, and the first block starts 8 mm below it.
        yy1 = n4
        g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

        '表枠
        f2 = New Font(ml.ntc(), 9, FontStyle.Regular)
        ' y2 starts the first block here; later blocks continue from wherever the previous block
        ' left y2.
        y2 = n4 + 8

        ' Each pass draws one block for two rows. Row r1ymd goes on the left half (24 to 102 mm)
        ' and row r1ymd + 1 on the right half (102 to 180 mm). r1ymd is not reset here, so it
        ' starts wherever the caller left it. It ends pointing at the last block's left row, or
        ' at the next page's first row when the page is full.
        While True
            '持ちフラグセット
            If kijyun_kiso_teima(r1ymd, 2) = ml.STATUS_SIZAI() Then
                ' t1 covers only the left row. The right row's status is tested inline at each
                ' use, usually together with hs1.
                t1 = True
            Else
                t1 = False
            End If

            ' When hs1 is False the right half gets no text. The horizontal rules and the dividers
            ' at 128, 154 and 180 are still drawn full width, so a last odd row leaves an empty
            ' right-hand grid.
            If kijyun_kiso_teima(r1ymd + 1, 0) <> "" Then
                hs1 = True
            Else
                hs1 = False
            End If

            ' y0 is kept until the end of the block, when the outer frame and the 24 and 102 mm
            ' dividers are drawn from it.
            y0 = y2

            '１段目 表頭
            p1.Width = 0.3
            g1.DrawLine(p1, n3, y2, n3 + 180, y2)
            ' Text rows follow one pattern: advance 2.5 mm to the row's centre line, draw the text
            ' at y2 minus half its height, then advance 2.5 mm to the next rule. Each single-line
            ' row is therefore 5 mm tall.
            y2 = y2 + 2.5
            s3 = ml.kt_syutsu()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            ' Column centres relative to n3: the label cell spans 0 to 24 (centre 12). The left
            ' beam cells span 24 to 50, 50 to 76 and 76 to 102 (centres 37, 63, 89). The right
            ' beam cells span 102 to 128, 128 to 154 and 154 to 180 (centres 115, 141, 167).
            xx1 = n3 + 12 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)


            s3 = kijyun_kiso_teima(r1ymd, 0)
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            ' 63 is the middle of the whole left half, (24 + 102) / 2, because this heading row is
            ' not split into cells. 141 is the matching centre of the right half, (102 + 180) / 2.
            xx1 = n3 + 63 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            If hs1 = True Then

                s3 = kijyun_kiso_teima(r1ymd + 1, 0)
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 141 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            End If


            '１段目 表頭（上端筋、下端筋)
            y2 = y2 + 2.5
            ' y3 marks the top of the first sub-header. The thin dividers are drawn from y3 only
            ' after the section is finished, so the heading row above stays one merged cell per
            ' beam.
            y3 = y2
            p1.Width = 0.1
            g1.DrawLine(p1, n3, y2, n3 + 180, y2)
            y2 = y2 + 2.5
            s3 = ml.kt_jyoutan()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 12 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            s3 = ml.kt_tatesen()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 37 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            s3 = ml.kt_nibanme()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 63 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            s3 = ml.kt_sannbanme()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 89 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            If hs1 = True Then

                s3 = ml.kt_tatesen()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 115 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = ml.kt_nibanme()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 141 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = ml.kt_sannbanme()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 167 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            End If

            ' This is a two-line cell: the second line's centre is 3.5 mm below the first, and the
            ' rule follows 2.5 mm later, giving 2.5 + 3.5 + 2.5 = 8.5 mm.
            y2 = y2 + 3.5

            '１段目 表頭（本数、径)
            s3 = ml.ktta_hon()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 37 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            s3 = ml.ktta_parokei()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 63 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            s3 = ml.ktta_saguriP()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 89 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            If hs1 = True Then

                s3 = ml.ktta_hon()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 115 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = ml.ktta_parokei()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 141 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = ml.ktta_saguriP()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 167 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            End If
            y2 = y2 + 2.5

            p1.Width = 0.1
            ' This rule starts at n3 + 24 rather than n3, so the label cell spans both header
            ' rows.
            g1.DrawLine(p1, n3 + 24, y2, n3 + 180, y2)
            y2 = y2 + 2.5

            s3 = kijyun_kiso_teima(r1ymd, 6)
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 37 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            s3 = ml.Mt_nagasa2()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 63 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            ' Val reads the leading numeric part of the cell, so an empty cell becomes 0 before
            ' Format applies ml.SUJI_FMT().
            s3 = Format(Val(kijyun_kiso_teima(r1ymd, 5)), ml.SUJI_FMT())
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 89 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            If hs1 = True Then

                s3 = kijyun_kiso_teima(r1ymd + 1, 6)
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 115 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = ml.Mt_nagasa2()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 141 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = Format(Val(kijyun_kiso_teima(r1ymd + 1, 5)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 167 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            End If
            y2 = y2 + 2.5

            p1.Width = 0.3
            g1.DrawLine(p1, n3, y2, n3 + 180, y2)
            p1.Width = 0.1
            ' The thin dividers split each half into three 26 mm cells, running from y3 to the
            ' current rule. Within the block this section spans 5 to 18.5 mm.
            g1.DrawLine(p1, n3 + 50, y3, n3 + 50, y2)
            g1.DrawLine(p1, n3 + 76, y3, n3 + 76, y2)
            g1.DrawLine(p1, n3 + 128, y3, n3 + 128, y2)
            g1.DrawLine(p1, n3 + 154, y3, n3 + 154, y2)
            y2 = y2 + 2.5

            s3 = ml.mk_muki()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 12 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            s3 = ml.Mt_nagasa()
            ' The caption is the Mt_nagasa prefix, column 1 formatted with SUJI_FMT, then the
            ' mmjyo suffix. It is centred with the larger 3000 layout width.
            s3 = s3 + Format(Val(kijyun_kiso_teima(r1ymd, 1)), ml.SUJI_FMT()) + ml.mmjyo()
            sizef = g1.MeasureString(s3, f2, 3000, scnstr)
            xx1 = n3 + 63 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            If hs1 = True Then

                s3 = ml.Mt_nagasa()
                s3 = s3 + Format(Val(kijyun_kiso_teima(r1ymd + 1, 1)), ml.SUJI_FMT()) + ml.mmjyo()
                sizef = g1.MeasureString(s3, f2, 3000, scnstr)
                xx1 = n3 + 141 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            End If
            y2 = y2 + 2.5
            ' This starts the second tier; its dividers and the diagonal use this new y3.
            y3 = y2

            '２段目 表頭
            p1.Width = 0.1
            g1.DrawLine(p1, n3, y2, n3 + 180, y2)
            y2 = y2 + 2.5
            s3 = ml.ktblMona()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 37 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            s3 = ml.kt_sannbanme()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 63 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            s3 = ml.konge()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 89 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            If hs1 = True Then

                s3 = ml.ktblMona()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 115 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = ml.kt_sannbanme()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 141 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = ml.konge()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 167 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            End If

            y2 = y2 + 3.5

            s3 = ml.nbtbasu()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 37 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            s3 = ml.ktta_saguriP()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 63 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            s3 = ml.bnBak()
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 89 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            If hs1 = True Then

                s3 = ml.nbtbasu()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 115 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = ml.ktta_saguriP()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 141 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = ml.bnBak()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 167 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            End If

            y2 = y2 + 2.5

            p1.Width = 0.1
            g1.DrawLine(p1, n3, y2, n3 + 180, y2)
            ' A diagonal from the label cell's top-left (at y3) to its bottom-right fills the
            ' label cell of the two-row header.
            g1.DrawLine(p1, n3, y3, n3 + 24, y2)

            y2 = y2 + 2.5

            '向きⅠ
            If Kaidate = 0 Then
                s3 = ml.ktta_muki1()
            Else
                s3 = ml.ktta_muki2()
            End If
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 12 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            '幅　上端筋
            s3 = Format(Val(kijyun_kiso_teima(r1ymd, 3)), ml.SUJI_FMT())
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 37 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            '長さ　上端筋
            s3 = Format(Val(kijyun_kiso_teima(r1ymd, 5)), ml.SUJI_FMT())
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 63 - sizef.Width / 2
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            '間隔　補強筋
            s3 = Format(Val(kijyun_kiso_teima(r1ymd, 12)), ml.SUJI_FMT())
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            ' The spacing value is left-aligned at n3 + 80, and the judgement text is
            ' right-aligned at n3 + 100 by subtracting its width. Both share the 76 to 102 cell.
            ' The right half mirrors this at 158 and 178.
            xx1 = n3 + 80
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

            'あき判定
            If Val(kijyun_kiso_teima(r1ymd, 12)) <= Val(kijyun_kiso_teima(r1ymd, 1)) Then
                s3 = ml.akinasi()
            Else
                s3 = ml.aki1()
            End If
            sizef = g1.MeasureString(s3, f2, 1000, scnstr)
            xx1 = n3 + 100 - sizef.Width
            yy1 = y2 - sizef.Height / 2
            g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)


            '下端筋
            If hs1 = True Then
                '幅　上端筋
                s3 = Format(Val(kijyun_kiso_teima(r1ymd + 1, 3)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 115 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                '長さ　上端筋
                s3 = Format(Val(kijyun_kiso_teima(r1ymd + 1, 5)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 141 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                '間隔　補強筋
                s3 = Format(Val(kijyun_kiso_teima(r1ymd + 1, 12)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 158
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                'あき判定
                If Val(kijyun_kiso_teima(r1ymd + 1, 12)) <= Val(kijyun_kiso_teima(r1ymd + 1, 1)) Then
                    s3 = ml.akinasi()
                Else
                    s3 = ml.aki1()
                End If
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 178 - sizef.Width
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
            End If

            y2 = y2 + 2.5
            p1.Width = 0.1
            g1.DrawLine(p1, n3, y2, n3 + 180, y2)   '横罫線

            ' This second direction row, filled only when Kaidate = 1, uses columns 4 and 16 in
            ' place of 3 and 12, with the same column 1 threshold.
            y2 = y2 + 2.5
            '向きⅠ
            If Kaidate = 1 Then
                s3 = ml.ktta_muki1()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 12 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                '幅　上端筋
                s3 = Format(Val(kijyun_kiso_teima(r1ymd, 4)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 37 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = Format(Val(kijyun_kiso_teima(r1ymd, 5)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 63 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = Format(Val(kijyun_kiso_teima(r1ymd, 16)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 80
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                'あき判定
                If Val(kijyun_kiso_teima(r1ymd, 16)) <= Val(kijyun_kiso_teima(r1ymd, 1)) Then
                    s3 = ml.akinasi()
                Else
                    s3 = ml.aki1()
                End If

                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 100 - sizef.Width
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                '下端筋
                If hs1 = True Then
                    '幅　上端筋
                    s3 = Format(Val(kijyun_kiso_teima(r1ymd + 1, 4)), ml.SUJI_FMT())
                    sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                    xx1 = n3 + 115 - sizef.Width / 2
                    yy1 = y2 - sizef.Height / 2
                    g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                    s3 = Format(Val(kijyun_kiso_teima(r1ymd + 1, 5)), ml.SUJI_FMT())
                    sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                    xx1 = n3 + 141 - sizef.Width / 2
                    yy1 = y2 - sizef.Height / 2
                    g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                    s3 = Format(Val(kijyun_kiso_teima(r1ymd + 1, 16)), ml.SUJI_FMT())
                    sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                    xx1 = n3 + 158
                    yy1 = y2 - sizef.Height / 2
                    g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                    'あき判定
                    If Val(kijyun_kiso_teima(r1ymd + 1, 16)) <= Val(kijyun_kiso_teima(r1ymd + 1, 1)) Then
                        s3 = ml.akinasi()
                    Else
                        s3 = ml.aki1()
                    End If

                    sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                    xx1 = n3 + 178 - sizef.Width
                    yy1 = y2 - sizef.Height / 2
                    g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
                End If
            End If

            '3段目　罫線
            y2 = y2 + 2.5
            ' The thick rule ends the second tier. The dividers below run from y3 (23.5 mm into
            ' the block) to here (42 mm).
            p1.Width = 0.3
            g1.DrawLine(p1, n3, y2, n3 + 180, y2)
            p1.Width = 0.1
            g1.DrawLine(p1, n3 + 50, y3, n3 + 50, y2)
            g1.DrawLine(p1, n3 + 76, y3, n3 + 76, y2)
            g1.DrawLine(p1, n3 + 128, y3, n3 + 128, y2)
            g1.DrawLine(p1, n3 + 154, y3, n3 + 154, y2)
            y2 = y2 + 2.5
            'フック
            If kijyun_kiso_teima(r1ymd, 2) = ml.STATUS_SIZAI() Or kijyun_kiso_teima(r1ymd + 1, 2) = ml.STATUS_SIZAI() Then
                s3 = ml.hunokh()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 12 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
            End If

            If t1 = True Then
                s3 = ml.Mt_nagasa()
                ' Column 1 is doubled here; for example "250" prints as 500 between the Mt_nagasa
                ' prefix and the mmjyo suffix.
                s3 = s3 + Format(Val(kijyun_kiso_teima(r1ymd, 1)) * 2, ml.SUJI_FMT()) + ml.mmjyo()
                sizef = g1.MeasureString(s3, f2, 3000, scnstr)
                xx1 = n3 + 63 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
            End If

            If hs1 = True AndAlso kijyun_kiso_teima(r1ymd + 1, 2) = ml.STATUS_SIZAI() Then
                s3 = ml.Mt_nagasa()
                s3 = s3 + Format(Val(kijyun_kiso_teima(r1ymd + 1, 1)) * 2, ml.SUJI_FMT()) + ml.mmjyo()
                sizef = g1.MeasureString(s3, f2, 3000, scnstr)
                xx1 = n3 + 141 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
            End If

            y2 = y2 + 2.5

            ' This starts the third section; the dividers and diagonal at the block's end run from
            ' this y3.
            y3 = y2

            p1.Width = 0.1
            g1.DrawLine(p1, n3, y2, n3 + 180, y2)   '横罫線

            y2 = y2 + 2.5
            If t1 = True Then
                s3 = ml.ckmse()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 37 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
                s3 = ml.ckmini()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 63 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
                s3 = ml.konge()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 89 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
            End If

            If hs1 = True AndAlso kijyun_kiso_teima(r1ymd + 1, 2) = ml.STATUS_SIZAI() Then
                s3 = ml.ckmse()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 115 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
                s3 = ml.ckmini()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 141 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
                s3 = ml.konge()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 167 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
            End If

            ' This is again the 3.5 mm step between the two lines of a two-line cell.
            y2 = y2 + 3.5
            If t1 = True Then
                s3 = ml.bnBak()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 37 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
                s3 = ml.bnBak()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 63 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
                s3 = ml.bnBak()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 89 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
            End If

            If hs1 = True AndAlso kijyun_kiso_teima(r1ymd + 1, 2) = ml.STATUS_SIZAI() Then
                s3 = ml.bnBak()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 115 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
                s3 = ml.bnBak()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 141 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
                s3 = ml.bnBak()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 167 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
            End If

            y2 = y2 + 2.5
            p1.Width = 0.1
            g1.DrawLine(p1, n3, y2, n3 + 180, y2)
            ' This diagonal closes the label cell of the third section's two-row header, as at the
            ' second tier.
            g1.DrawLine(p1, n3, y3, n3 + 24, y2)

            y2 = y2 + 2.5
            '向きⅠ
            If kijyun_kiso_teima(r1ymd, 2) = ml.STATUS_SIZAI() Or kijyun_kiso_teima(r1ymd + 1, 2) = ml.STATUS_SIZAI() Then
                If Kaidate = 0 Then
                    s3 = ml.ktta_muki1()
                Else
                    s3 = ml.ktta_muki2()
                End If
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 12 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
            End If

            If t1 = True Then
                s3 = Format(Val(kijyun_kiso_teima(r1ymd, 12)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 37 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = Format(Val(kijyun_kiso_teima(r1ymd, 11)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 63 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = Format(Val(kijyun_kiso_teima(r1ymd, 13)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 80
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                'あき判定
                If Val(kijyun_kiso_teima(r1ymd, 13)) <= Val(kijyun_kiso_teima(r1ymd, 1)) * 2 Then
                    s3 = ml.akinasi()
                Else
                    s3 = ml.aki1()
                End If
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 100 - sizef.Width
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
            End If

            If hs1 = True AndAlso kijyun_kiso_teima(r1ymd + 1, 2) = ml.STATUS_SIZAI() Then
                s3 = Format(Val(kijyun_kiso_teima(r1ymd + 1, 12)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 115 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = Format(Val(kijyun_kiso_teima(r1ymd + 1, 11)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 141 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = Format(Val(kijyun_kiso_teima(r1ymd + 1, 13)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 158
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                'あき判定
                If Val(kijyun_kiso_teima(r1ymd + 1, 13)) <= Val(kijyun_kiso_teima(r1ymd + 1, 1)) * 2 Then
                    s3 = ml.akinasi()
                Else
                    s3 = ml.aki1()
                End If
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 178 - sizef.Width
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
            End If

            y2 = y2 + 2.5
            p1.Width = 0.1
            g1.DrawLine(p1, n3, y2, n3 + 180, y2)   '横罫線

            y2 = y2 + 2.5
            '向きⅠ
            If (kijyun_kiso_teima(r1ymd, 2) = ml.STATUS_SIZAI() Or kijyun_kiso_teima(r1ymd + 1, 2) = ml.STATUS_SIZAI()) AndAlso Kaidate = 1 Then
                s3 = ml.ktta_muki1()
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 12 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
            End If

            ' This last row is filled only when Kaidate = 1. It uses columns 16 and 17 in place of
            ' 12 and 13, keeping column 11 and the doubled column 1 threshold.
            If t1 = True AndAlso Kaidate = 1 Then
                s3 = Format(Val(kijyun_kiso_teima(r1ymd, 16)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 37 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = Format(Val(kijyun_kiso_teima(r1ymd, 11)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 63 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = Format(Val(kijyun_kiso_teima(r1ymd, 17)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 80
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                'あき判定
                If Val(kijyun_kiso_teima(r1ymd, 17)) <= Val(kijyun_kiso_teima(r1ymd, 1)) * 2 Then
                    s3 = ml.akinasi()
                Else
                    s3 = ml.aki1()
                End If
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 100 - sizef.Width
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
            End If

            If hs1 = True AndAlso kijyun_kiso_teima(r1ymd + 1, 2) = ml.STATUS_SIZAI() AndAlso Kaidate = 1 Then
                s3 = Format(Val(kijyun_kiso_teima(r1ymd + 1, 16)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 115 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = Format(Val(kijyun_kiso_teima(r1ymd + 1, 11)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 141 - sizef.Width / 2
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                s3 = Format(Val(kijyun_kiso_teima(r1ymd + 1, 17)), ml.SUJI_FMT())
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 158
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)

                'あき判定
                If Val(kijyun_kiso_teima(r1ymd + 1, 17)) <= Val(kijyun_kiso_teima(r1ymd + 1, 1)) * 2 Then
                    s3 = ml.akinasi()
                Else
                    s3 = ml.aki1()
                End If
                sizef = g1.MeasureString(s3, f2, 1000, scnstr)
                xx1 = n3 + 178 - sizef.Width
                yy1 = y2 - sizef.Height / 2
                g1.DrawString(s3, f2, Brushes.Black, xx1, yy1)
            End If

            ' Every block has the same height. Summing the steps gives 65.5 mm from y0 to this
            ' final thick rule, whatever the data.
            y2 = y2 + 2.5
            p1.Width = 0.3
            g1.DrawLine(p1, n3, y2, n3 + 180, y2)   '罫線
            ' The outer frame and the 24 and 102 mm dividers are drawn once the block's bottom is
            ' known, spanning y0 to y2.
            g1.DrawLine(p1, n3, y0, n3, y2)   '罫線
            g1.DrawLine(p1, n3 + 24, y0, n3 + 24, y2) '向き1と上端筋を分ける罫線
            g1.DrawLine(p1, n3 + 102, y0, n3 + 102, y2) '上端筋間隔と表底を分ける罫線

            g1.DrawLine(p1, n3 + 180, y0, n3 + 180, y2)  '罫線


            p1.Width = 0.1
            ' The third section's thin dividers run from y3 (47 mm into the block) to the bottom
            ' (65.5 mm).
            g1.DrawLine(p1, n3 + 50, y3, n3 + 50, y2)
            g1.DrawLine(p1, n3 + 76, y3, n3 + 76, y2)
            g1.DrawLine(p1, n3 + 128, y3, n3 + 128, y2)
            g1.DrawLine(p1, n3 + 154, y3, n3 + 154, y2)
            ' The loop stops at row 8, the last possible pair, or when column 0 of the row after
            ' the current pair is empty. Otherwise the next block starts 3 mm below this one, or,
            ' after the third block (m3 counts them), on the next page.
            If r1ymd < 8 AndAlso kijyun_kiso_teima(r1ymd + 2, 0) <> "" Then
                ' The 3 mm gap makes blocks start 68.5 mm apart. With n4 = 10 the tops are at 18,
                ' 86.5 and 155 mm, and the third block ends at 220.5 mm, above the page number.
                y2 = y2 + 3
                ' Trace with rows 0 to 7 filled and r1ymd = 0: the first call draws rows 0–1, 2–3
                ' and 4–5, then stops with r1ymd = 6 and sheet number 2. The next call draws rows
                ' 6–7, finds row 8 empty, and ends with sheet number 1 and r1ymd left at 6.
                r1ymd = r1ymd + 2
                m3 = m3 + 1
                If m3 = 3 Then
                    BetaPrintSheetNo = 2
                    Exit While
                End If
            Else
                ' On this path r1ymd is not advanced, so it still points at this page's last left
                ' row.
                BetaPrintSheetNo = 1
                Exit While
            End If

        End While

        '基礎梁印刷状態 0=未 1=印刷済み
        基礎梁印刷状態 = 1
        ' The Graphics passed in is disposed here, so the caller must not draw on it after this
        ' call returns.
        g1.Dispose()

    End Sub

End Class
