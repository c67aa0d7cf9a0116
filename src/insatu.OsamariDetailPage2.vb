' Draws one two-column calculation table onto a Graphics surface for the data set chosen by bpn
' (1, 2 or 3), using the form-level cursor bqx for the vertical position. Before it draws
' anything, it rewrites shared values in ma.mh. It zeroes the required-wall and ratio entries
' whose area is zero, then derives a mark and a smaller-over-larger ratio for each direction. The
' table follows: area-times-coefficient rows picked by GoTo jumps on the area arrays, a totals
' row, a per-entry listing sized by bqt and bqu, sum and ratio rows, and a closing frame. Left and
' right columns mirror each other 91 units apart. A runtime error after setup diverts to a handler
' that prints a large silver message in place of the table.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' sg1 receives every line and string; x positions are offsets from ma.mh.PLeft across a
    ''' 181-unit width, and y comes from bqx. Besides drawing, the method writes
    ''' ma.mh.JusokuKabeHantei, JusokuKabeRitu and possibly zeroes into HituyoKabe1P4X/Y and
    ''' JusokuRituX/Y, and it leaves bqx at the bottom line of the frame.
    ''' </summary>
    Private Sub 納まり詳細描画2(ByVal sg1 As Graphics)

        ' Starts at default width; the code switches it between 0.3 for heavy rules and 0.1 for
        ' thin rules and always restores 0.1 after a heavy line.
        Dim PenBlack As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim FontBase As Font
        Dim n1, n5 As Integer
        Dim bln1(3), bln2(3) As Boolean
        Dim p1, p5 As Single
        Dim format1 As New System.Drawing.StringFormat
        Dim FontHei As Single
        Dim strTKjokenMrnj As String
        Dim nGJr, Jusho As Integer
        Dim zSize2 As SizeF

        ' Holds the left (index 0) and right (index 1) column areas for the current table row;
        ' each row block overwrites both before drawing, and later rows reuse the array.
        Dim Mens(1) As Object


        FontHei = 9
        ' FontBase is replaced several times below; each replacement disposes the old font first,
        ' and both exit paths dispose whichever font is current.
        FontBase = New Font(ma.mh.InsatuFont, FontHei, FontStyle.Regular)

        n1 = 0
        nGJr = 0
        n5 = 0
        strTKjokenMrnj = ""

        ' From here on, any runtime error (including a negative count passed to Space by the
        ' padding below) jumps to ErrorPrint; the font and pen created above are outside this
        ' protection.
        On Error GoTo ErrorPrint
        PenBlack.Width = 0.1

        ' A zero area in one slot forces the matching required-wall and ratio entries to zero.
        ' Slot 3 maps to X index 1, slot 2 to X index 0, slot 0 to Y index 0 and slot 1 to Y index
        ' 1. This must run before the mark and ratio steps below, which read these arrays.
        If ma.mh.MaxTakakuMenseki(bpn, 3) = 0 Then
            '壁量計算書用途制限非該当(住倍)の時
            ma.mh.HituyoKabe1P4X(bpn, 1) = 0
            ma.mh.JusokuRituX(bpn, 1) = 0
        End If
        If ma.mh.MaxTakakuMenseki(bpn, 2) = 0 Then
            '壁量計算書用途制限非該当(学校)の時
            ma.mh.HituyoKabe1P4X(bpn, 0) = 0
            ma.mh.JusokuRituX(bpn, 0) = 0
        End If
        If ma.mh.MaxTakakuMenseki(bpn, 0) = 0 Then
            '壁量計算書用途制限非該当(2Fの時
            ma.mh.HituyoKabe1P4Y(bpn, 0) = 0
            ma.mh.JusokuRituY(bpn, 0) = 0
        End If
        If ma.mh.MaxTakakuMenseki(bpn, 1) = 0 Then
            '壁量計算書用途制限非該当(2Fの時
            ma.mh.HituyoKabe1P4Y(bpn, 1) = 0
            ma.mh.JusokuRituY(bpn, 1) = 0
        End If

        'ADD 2009.04 長手方向の壁倍率表示
        '○の時壁の水平力に対する倍率が記号表示の時
        If ma.mh.JusokuRituY(bpn, 0) >= 1 And ma.mh.JusokuRituY(bpn, 1) >= 1 Then
            ma.mh.JusokuKabeHantei(bpn, 0) = ma.ml.okp
        Else
            ma.mh.JusokuKabeHantei(bpn, 0) = ma.ml.okq
        End If

        ' Stores the smaller Y ratio divided by the larger, truncated (not rounded) to two
        ' decimals, so the result lies between 0 and 1. Example: 0.8 and 1.2 give 0.666…, times
        ' 100 is 66.67, Fix gives 66, stored as 0.66. A larger value of zero or less stores 0 and
        ' avoids dividing by zero.
        If ma.mh.JusokuRituY(bpn, 0) <= ma.mh.JusokuRituY(bpn, 1) Then
            If ma.mh.JusokuRituY(bpn, 1) <= 0 Then
                ma.mh.JusokuKabeRitu(bpn, 0) = 0
            Else
                ma.mh.JusokuKabeRitu(bpn, 0) = Fix(((ma.mh.JusokuRituY(bpn, 0) / ma.mh.JusokuRituY(bpn, 1)) * 100)) / 100
            End If
        Else
            If ma.mh.JusokuRituY(bpn, 0) > ma.mh.JusokuRituY(bpn, 1) Then
                If ma.mh.JusokuRituY(bpn, 0) <= 0 Then
                    ma.mh.JusokuKabeRitu(bpn, 0) = 0
                Else
                    ma.mh.JusokuKabeRitu(bpn, 0) = Fix(((ma.mh.JusokuRituY(bpn, 1) / ma.mh.JusokuRituY(bpn, 0)) * 100)) / 100
                End If
            End If
        End If

        '○の時壁の水平力に対する倍率が記号表示の時
        If ma.mh.JusokuRituX(bpn, 0) >= 1 And ma.mh.JusokuRituX(bpn, 1) >= 1 Then
            ma.mh.JusokuKabeHantei(bpn, 1) = ma.ml.okp
        Else
            ma.mh.JusokuKabeHantei(bpn, 1) = ma.ml.okq
        End If

        ' Same smaller-over-larger truncated ratio as the Y pair above, for X, stored in
        ' JusokuKabeRitu slot 1.
        If ma.mh.JusokuRituX(bpn, 0) <= ma.mh.JusokuRituX(bpn, 1) Then
            If ma.mh.JusokuRituX(bpn, 1) <= 0 Then
                ma.mh.JusokuKabeRitu(bpn, 1) = 0
            Else
                ma.mh.JusokuKabeRitu(bpn, 1) = Fix(((ma.mh.JusokuRituX(bpn, 0) / ma.mh.JusokuRituX(bpn, 1)) * 100)) / 100
            End If
        Else
            If ma.mh.JusokuRituX(bpn, 0) > ma.mh.JusokuRituX(bpn, 1) Then
                If ma.mh.JusokuRituX(bpn, 0) <= 0 Then
                    ma.mh.JusokuKabeRitu(bpn, 1) = 0
                Else
                    ma.mh.JusokuKabeRitu(bpn, 1) = Fix(((ma.mh.JusokuRituX(bpn, 1) / ma.mh.JusokuRituX(bpn, 0)) * 100)) / 100
                End If
            End If
        End If

        '必要壁量計算書Ⅰ
        If boz <= 36 Then
            bqx = bpa + 8
            bqy = bqx

            PenBlack.Width = 0.3
            sg1.DrawLine(PenBlack, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)
            PenBlack.Width = 0.1
        Else
            'タイトル
            FontHei = 12
            FontBase.Dispose()
            FontBase = New Font(ma.mh.InsatuFont, FontHei, FontStyle.Regular)
            ' Only bpn 1 and 2 assign a title here; for any other bpn, btv keeps whatever it last
            ' held.
            If bpn = 1 Then btv = ma.ml.Οч()
            If bpn = 2 Then btv = ma.ml.Οц()
            zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
            ' Centres the 12-point title over the 180-unit width: a 60-unit-wide title starts at
            ' PLeft + 60.
            p1 = ma.mh.PLeft + ((180 - zSize2.Width) / 2)
            p5 = ma.mh.PTop + 2
            sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
            FontHei = 9
            FontBase.Dispose()
            ' Switches back to the 9-point body font before any table text is measured.
            FontBase = New Font(ma.mh.InsatuFont, FontHei, FontStyle.Regular)
            bqx = ma.mh.PTop + 8
            bqy = bqx
            PenBlack.Width = 0.3
            sg1.DrawLine(PenBlack, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)
            PenBlack.Width = 0.1
        End If
        ' bqx now marks the vertical centre of the heading text; each text line is drawn at bqx
        ' minus half its measured height, so bqx acts as a baseline-centre cursor.
        bqx = bqx + 3

        btv = ma.ml.ksa() '"1.方向別による力の釣り合い"
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + ((180 - zSize2.Width) / 2)
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
        bqx = bqx + 3
        ' ColumnLineTopY is taken below the section 1 heading, so the centre divider does not cut through the
        ' heading.
        ColumnLineTopY = bqx
        PenBlack.Width = 0.3
        sg1.DrawLine(PenBlack, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)
        PenBlack.Width = 0.1
        bqx = bqx + 3

        ' Column headers are centred at PLeft+45 and PLeft+136, the midpoints of the two halves
        ' split at PLeft+91.
        btv = ma.ml.kjd()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 45 - (zSize2.Width / 2)
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = ma.ml.kje()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 136 - (zSize2.Width / 2)
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        bqx = bqx + 3
        sg1.DrawLine(PenBlack, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)

        bqx = bqx + 3
        ' The same label is drawn left-aligned at PLeft+6 and again at PLeft+97; every paired
        ' position in this table differs by 91.
        btv = ma.ml.ojc()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 6
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        p1 = ma.mh.PLeft + 97
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = ma.ml.lyc()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        ' Subtracting the full measured width right-aligns the text so that its right edge sits at
        ' PLeft+35 (and PLeft+126 for the right column).
        p1 = ma.mh.PLeft + 35 - zSize2.Width
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        p1 = ma.mh.PLeft + 126 - zSize2.Width
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = ma.ml.ttq()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        ' Subtracting half the width centres this header on PLeft+49 / PLeft+139, the centre line
        ' of the coefficient column.
        p1 = ma.mh.PLeft + 49 - (zSize2.Width / 2)
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        p1 = ma.mh.PLeft + 139 - (zSize2.Width / 2)
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = ma.ml.lsv()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        ' Right-aligned at PLeft+76 / PLeft+167, the right edge of the product column.
        p1 = ma.mh.PLeft + 76 - zSize2.Width
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        p1 = ma.mh.PLeft + 167 - zSize2.Width
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = ma.ml.ojp()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        ' This one starts at PLeft+76, just right of the product column's right edge, rather than
        ' ending there.
        p1 = ma.mh.PLeft + 76
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        p1 = ma.mh.PLeft + 167
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)


        bqx = bqx + 3
        sg1.DrawLine(PenBlack, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)

        ' bqx now points at the centre of the first data row; each drawn row below advances it by
        ' 4.
        bqx = bqx + 3

        ' Row 1 is chosen per side. For bpn 1 and 2, a side is drawn only when its
        ' JusikuKaiMenseki(0, side) is not positive, and both sides positive skips the row and its
        ' advance. For bpn 3, both sides are always drawn.
        If bpn = 1 Then
            '1_3階の場合の処理
            If (ma.mh.JusikuKaiMenseki1(0, 0) > 0 And ma.mh.JusikuKaiMenseki1(0, 1) > 0) Then
                GoTo Row2
            End If
            ' The area is the maximum area minus the Koya parts, which are shown separately in the
            ' last row, rounded to two decimals by adding 0.5 before Fix. Example: 12.345 becomes
            ' 1234.5 + 0.5 = 1235, giving 12.35; 12.344 becomes 1234.9, giving 12.34.
            Mens(0) = Fix((ma.mh.MaxTakakuMenseki(1, 0) - ma.mh.JusikuKoyaMenseki(1, 0) - ma.mh.JusikuKoyaMensekiTA1(2, 0) - ma.mh.JusikuKoyaMensekiTA1(3, 0)) * 100 + 0.5) / 100
            Mens(1) = Fix((ma.mh.MaxTakakuMenseki(1, 1) - ma.mh.JusikuKoyaMenseki(1, 1) - ma.mh.JusikuKoyaMensekiTA1(2, 1) - ma.mh.JusikuKoyaMensekiTA1(3, 1)) * 100 + 0.5) / 100
            ' Only the left side is suppressed; the area values are already computed, so the right
            ' half can still use Mens(1).
            If ma.mh.JusikuKaiMenseki1(0, 0) > 0 Then
                GoTo Row1Right
            End If
        ElseIf bpn = 2 Then
            '2_2階の場合の処理
            If (ma.mh.JusikuKaiMenseki2(0, 0) > 0 And ma.mh.JusikuKaiMenseki2(0, 1) > 0) Then
                GoTo Row2
            End If
            Mens(0) = Fix((ma.mh.MaxTakakuMenseki(2, 0) - ma.mh.JusikuKoyaMenseki(2, 0) - ma.mh.JusikuKoyaMensekiTA2(3, 0)) * 100 + 0.5) / 100
            Mens(1) = Fix((ma.mh.MaxTakakuMenseki(2, 1) - ma.mh.JusikuKoyaMenseki(2, 1) - ma.mh.JusikuKoyaMensekiTA2(3, 1)) * 100 + 0.5) / 100
            If ma.mh.JusikuKaiMenseki2(0, 0) > 0 Then
                GoTo Row1Right
            End If
        ElseIf bpn = 3 Then
            '2_1階の場合の処理
            Mens(0) = Fix((ma.mh.MaxTakakuMenseki(3, 0) - ma.mh.JusikuKoyaMenseki(3, 0)) * 100 + 0.5) / 100

            Mens(1) = Fix((ma.mh.MaxTakakuMenseki(3, 1) - ma.mh.JusikuKoyaMenseki(3, 1)) * 100 + 0.5) / 100
        End If

        ' Row label chosen per bpn, left-aligned at PLeft+6.
        If bpn = 1 Then
            btv = ma.ml.Οш()
        ElseIf bpn = 2 Then
            btv = ma.ml.ojg()
        ElseIf bpn = 3 Then
            btv = ma.ml.ojh()
        End If
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 6
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        ' The formatted value is left-padded with spaces to 10 bytes as counted by
        ' StringByteLength.LenB, then right-aligned at PLeft+35. A value longer than 10 bytes
        ' makes Space receive a negative count, which raises an error and ends in ErrorPrint.
        btv = CStr(Format(Mens(0), ma.ml.kfa()))
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 35 - zSize2.Width
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        ' The coefficient for row 1 is SonotaJisinRyoku(bpn, 0) for bpn 1 and 2, or JisinRyoku(3)
        ' for bpn 3. It is drawn as stored, centred on PLeft+49.
        If bpn = 1 Then
            btv = ma.mh.SonotaJisinRyoku(1, 0)
        ElseIf bpn = 2 Then
            btv = ma.mh.SonotaJisinRyoku(2, 0)
        ElseIf bpn = 3 Then
            btv = ma.mh.JisinRyoku(bpn)
        End If
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 49 - zSize2.Width / 2
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        ' p1 is computed from the width of the Οщ string, not from the product drawn at the end of
        ' this block. The product therefore starts where that string would start if it were
        ' right-aligned at PLeft+76.
        btv = ma.ml.Οщ()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 76 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        If bpn = 1 Then
            ' The product is truncated to three decimals before formatting. Example: 0.33 × 12.35
            ' = 4.0755, times 1000 is 4075.5, Fix gives 4075, printed from 4.075.
            btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(1, 0) * Mens(0) * 1000) / 1000, ma.ml.kfa))
        ElseIf bpn = 2 Then
            btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(2, 0) * Mens(0) * 1000) / 1000, ma.ml.kfa))
        ElseIf bpn = 3 Then
            btv = CStr(Format(Fix(ma.mh.JisinRyoku(bpn) * Mens(0) * 1000) / 1000, ma.ml.kfa))
        End If

        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv

        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

' Reached directly when the left half was skipped. The right half repeats the left-half steps with
' x shifted by 91 and uses Mens(1).
Row1Right:
        If bpn = 1 Then
            If ma.mh.JusikuKaiMenseki1(0, 1) > 0 Then
                GoTo Row1End
            End If
            btv = ma.ml.Οш()
        ElseIf bpn = 2 Then
            If ma.mh.JusikuKaiMenseki2(0, 1) > 0 Then
                GoTo Row1End
            End If
            btv = ma.ml.ojg()
        ElseIf bpn = 3 Then
            btv = ma.ml.ojh()
        End If
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 97
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = CStr(Format(Mens(1), ma.ml.kfa()))
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 126 - zSize2.Width
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        If bpn = 1 Then
            btv = ma.mh.SonotaJisinRyoku(1, 0)
        ElseIf bpn = 2 Then
            btv = ma.mh.SonotaJisinRyoku(2, 0)
        ElseIf bpn = 3 Then
            btv = ma.mh.JisinRyoku(bpn)
        End If
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 139 - zSize2.Width / 2
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = ma.ml.Οщ()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 167 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        If bpn = 1 Then
            btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(1, 0) * Mens(1) * 1000) / 1000, ma.ml.kfa))
        ElseIf bpn = 2 Then
            btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(2, 0) * Mens(1) * 1000) / 1000, ma.ml.kfa))
        ElseIf bpn = 3 Then
            btv = CStr(Format(Fix(ma.mh.JisinRyoku(bpn) * Mens(1) * 1000) / 1000, ma.ml.kfa))
        End If
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

' The row advance happens whenever either half was considered; only the both-positive case jumped
' past it to Row2.
Row1End:
        bqx = bqx + 4
        ' Data set 3 has no second or third area row, so it goes straight to the Koya row.
        If bpn = 3 Then
            GoTo Row4
        End If

' Row 2 is drawn for the sides whose JusikuKaiMenseki(0, side) is non-zero. For non-negative areas
' this is the complement of row 1, so each side normally gets exactly one of rows 1 and 2. Both
' zero skips the row and its advance.
Row2:
        If bpn = 1 Then
            '4_3階の場合の処理
            If (ma.mh.JusikuKaiMenseki1(0, 0) = 0 And ma.mh.JusikuKaiMenseki1(0, 1) = 0) Then
                GoTo Row3
            End If
            ' Same area formula as row 1 for the same bpn; it is recomputed because a jump from
            ' row 1 may have bypassed the earlier assignment.
            Mens(0) = Fix((ma.mh.MaxTakakuMenseki(1, 0) - ma.mh.JusikuKoyaMenseki(1, 0) - ma.mh.JusikuKoyaMensekiTA1(2, 0) - ma.mh.JusikuKoyaMensekiTA1(3, 0)) * 100 + 0.5) / 100
            Mens(1) = Fix((ma.mh.MaxTakakuMenseki(1, 1) - ma.mh.JusikuKoyaMenseki(1, 1) - ma.mh.JusikuKoyaMensekiTA1(2, 1) - ma.mh.JusikuKoyaMensekiTA1(3, 1)) * 100 + 0.5) / 100
            If ma.mh.JusikuKaiMenseki1(0, 0) = 0 Then
                GoTo Row2Right
            End If
        ElseIf bpn = 2 Then
            '4_2階の場合の処理
            If (ma.mh.JusikuKaiMenseki2(0, 0) = 0 And ma.mh.JusikuKaiMenseki2(0, 1) = 0) Then
                GoTo Row3
            End If
            Mens(0) = Fix((ma.mh.MaxTakakuMenseki(2, 0) - ma.mh.JusikuKoyaMenseki(2, 0) - ma.mh.JusikuKoyaMensekiTA2(3, 0)) * 100 + 0.5) / 100
            Mens(1) = Fix((ma.mh.MaxTakakuMenseki(2, 1) - ma.mh.JusikuKoyaMenseki(2, 1) - ma.mh.JusikuKoyaMensekiTA2(3, 1)) * 100 + 0.5) / 100
            If ma.mh.JusikuKaiMenseki2(0, 0) = 0 Then
                GoTo Row2Right
            End If
        End If

        ' Labels here come from separate ml entries, not the row 1 labels, so the two rows stay
        ' distinguishable.
        If bpn = 1 Then
            btv = ma.ml.oji()
        ElseIf bpn = 2 Then
            btv = ma.ml.ojj()
        End If
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 6
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
        btv = CStr(Format(Mens(0), ma.ml.kfa()))
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 35 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        ' Row 2 uses coefficient index 1 of SonotaJisinRyoku for the same bpn.
        If bpn = 1 Then
            btv = ma.mh.SonotaJisinRyoku(1, 1)
        ElseIf bpn = 2 Then
            btv = ma.mh.SonotaJisinRyoku(2, 1)
        End If

        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 49 - zSize2.Width / 2
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = ma.ml.Οщ()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 76 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        If bpn = 1 Then
            btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(1, 1) * Mens(0) * 1000) / 1000, ma.ml.kfa))
        ElseIf bpn = 2 Then
            btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(2, 1) * Mens(0) * 1000) / 1000, ma.ml.kfa))
        End If
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

' Entered directly when only the right side has a non-zero area.
Row2Right:
        If bpn = 1 Then
            '5_3階の場合の処理
            If ma.mh.JusikuKaiMenseki1(0, 1) = 0 Then
                GoTo Row2End
            End If
            btv = ma.ml.oji()
        ElseIf bpn = 2 Then
            If ma.mh.JusikuKaiMenseki2(0, 1) = 0 Then
                GoTo Row2End
            End If
            btv = ma.ml.ojj()
        End If
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 97
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = CStr(Format(Mens(1), ma.ml.kfa()))
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 126 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        If bpn = 1 Then
            btv = ma.mh.SonotaJisinRyoku(1, 1)
        ElseIf bpn = 2 Then
            btv = ma.mh.SonotaJisinRyoku(2, 1)
        End If
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 139 - zSize2.Width / 2
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = ma.ml.Οщ()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 167 - zSize2.Width
        p5 = bqx - zSize2.Height / 2

        If bpn = 1 Then
            btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(1, 1) * Mens(1) * 1000) / 1000, ma.ml.kfa))
        ElseIf bpn = 2 Then
            btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(2, 1) * Mens(1) * 1000) / 1000, ma.ml.kfa))
        End If
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

' Advances the cursor only when row 2 was not skipped entirely.
Row2End:
        bqx = bqx + 4

' Row 3 exists only for bpn 1; bpn 2 skips it by this test, and bpn 3 jumped past it earlier.
Row3:
        If bpn <> 2 Then

            If bpn = 1 Then
                '7_3階の場合の処理
                If (ma.mh.JusikuKaiMenseki1(1, 0) = 0 And ma.mh.JusikuKaiMenseki1(1, 1) = 0) Then
                    GoTo Row4
                End If
                ' Unlike rows 1 and 2, this area subtracts only JusikuKoyaMenseki and not the TA1
                ' terms, with the same two-decimal rounding.
                Mens(0) = Fix((ma.mh.MaxTakakuMenseki(1, 0) - ma.mh.JusikuKoyaMenseki(1, 0)) * 100 + 0.5) / 100
                Mens(1) = Fix((ma.mh.MaxTakakuMenseki(1, 1) - ma.mh.JusikuKoyaMenseki(1, 1)) * 100 + 0.5) / 100
                If ma.mh.JusikuKaiMenseki1(1, 0) = 0 Then
                    GoTo Row3Right
                End If
            End If

            ' Rounded areas of zero on both sides also skip the row and its advance, even when
            ' JusikuKaiMenseki1 row 1 is non-zero.
            If Mens(0) = 0 And Mens(1) = 0 Then
                GoTo Row4
            End If

            If Mens(0) = 0 Then

            Else
                btv = ma.ml.ojk()
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 6
                p5 = bqx - zSize2.Height / 2
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
                btv = CStr(Format(Mens(0), ma.ml.kfa()))
                btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 35 - zSize2.Width
                p5 = bqx - zSize2.Height / 2
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

                ' The coefficient here is padded to 8 bytes and right-aligned at PLeft+52, instead
                ' of being centred on PLeft+49 as in rows 1 and 2.
                btv = ma.mh.SonotaJisinRyoku(1, 2)
                btv = Space(8 - ma.mh.StringByteLength.LenB(btv)) + btv
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 52 - zSize2.Width
                p5 = bqx - zSize2.Height / 2
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)


                btv = ma.ml.Οщ()
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 76 - zSize2.Width
                p5 = bqx - zSize2.Height / 2

                btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(1, 2) * Mens(0) * 1000) / 1000, ma.ml.kfa))
                btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

            End If

' The right side tests JusikuKaiMenseki1(1, 1) directly, so a jump here bypasses the zero-area
' test on Mens above.
Row3Right:
            If ma.mh.JusikuKaiMenseki1(1, 1) = 0 Then
            Else
                btv = ma.ml.ojk()
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 97
                p5 = bqx - zSize2.Height / 2
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
                btv = CStr(Format(Mens(1), ma.ml.kfa()))
                btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 126 - zSize2.Width
                p5 = bqx - zSize2.Height / 2
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

                ' Mirror of the left coefficient: 8-byte padding, right-aligned at PLeft+143.
                btv = ma.mh.SonotaJisinRyoku(1, 2)
                btv = Space(8 - ma.mh.StringByteLength.LenB(btv)) + btv
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 143 - zSize2.Width
                p5 = bqx - zSize2.Height / 2
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

                btv = ma.ml.Οщ()
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 167 - zSize2.Width
                p5 = bqx - zSize2.Height / 2

                btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(1, 2) * Mens(1) * 1000) / 1000, ma.ml.kfa))
                btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
            End If

            ' Advances only when row 3 was processed, since both skip paths jump to Row4.
            bqx = bqx + 4
        End If

' The last area row shows the Koya parts that rows 1–3 subtracted; they are summed without
' rounding.
Row4:
        If bpn = 1 Then
            Mens(0) = ma.mh.JusikuKoyaMenseki(1, 0) + ma.mh.JusikuKoyaMensekiTA1(2, 0) + ma.mh.JusikuKoyaMensekiTA1(3, 0)
            Mens(1) = ma.mh.JusikuKoyaMenseki(1, 1) + ma.mh.JusikuKoyaMensekiTA1(2, 1) + ma.mh.JusikuKoyaMensekiTA1(3, 1)
        ElseIf bpn = 2 Then
            Mens(0) = ma.mh.JusikuKoyaMenseki(2, 0) + ma.mh.JusikuKoyaMensekiTA2(3, 0)
            Mens(1) = ma.mh.JusikuKoyaMenseki(2, 1) + ma.mh.JusikuKoyaMensekiTA2(3, 1)
        ElseIf bpn = 3 Then
            Mens(0) = ma.mh.JusikuKoyaMenseki(3, 0)
            Mens(1) = ma.mh.JusikuKoyaMenseki(3, 1)
        End If

        ' Nothing is drawn, and bqx does not advance, when both Koya sums are zero.
        If Mens(0) = 0 And Mens(1) = 0 Then

        Else
            If Mens(0) = 0 Then

            Else
                btv = ma.ml.ljr()
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 6
                p5 = bqx - zSize2.Height / 2
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
                btv = CStr(Format(Mens(0), ma.ml.kfa()))
                btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 35 - zSize2.Width
                p5 = bqx - zSize2.Height / 2
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

                ' The coefficient follows the deepest upper row present on this side. For bpn 1:
                ' both JusikuKaiMenseki1(0, 0) and (1, 0) zero selects index 0, only (1, 0) zero
                ' selects index 1, otherwise index 2. For bpn 2: a zero selects index 0, otherwise
                ' index 1.
                If bpn = 1 Then
                    If ma.mh.JusikuKaiMenseki1(0, 0) = 0 And ma.mh.JusikuKaiMenseki1(1, 0) = 0 Then
                        btv = ma.mh.SonotaJisinRyoku(1, 0)
                    ElseIf ma.mh.JusikuKaiMenseki1(1, 0) = 0 Then
                        btv = ma.mh.SonotaJisinRyoku(1, 1)
                    Else
                        btv = ma.mh.SonotaJisinRyoku(1, 2)
                    End If
                ElseIf bpn = 2 Then
                    If ma.mh.JusikuKaiMenseki2(0, 0) = 0 Then
                        btv = ma.mh.SonotaJisinRyoku(2, 0)
                    Else
                        btv = ma.mh.SonotaJisinRyoku(2, 1)
                    End If
                ElseIf bpn = 3 Then
                    btv = ma.mh.JisinRyoku(bpn)
                End If
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 49 - zSize2.Width / 2
                p5 = bqx - zSize2.Height / 2
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

                btv = ma.ml.Οщ()
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 76 - zSize2.Width
                p5 = bqx - zSize2.Height / 2
                ' The product repeats the coefficient choice above, so the two must be changed
                ' together; as in row 1, p1 comes from the Οщ width.
                If bpn = 1 Then
                    If ma.mh.JusikuKaiMenseki1(0, 0) = 0 And ma.mh.JusikuKaiMenseki1(1, 0) = 0 Then
                        btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(1, 0) * Mens(0) * 1000) / 1000, ma.ml.kfa))
                    ElseIf ma.mh.JusikuKaiMenseki1(1, 0) = 0 Then
                        btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(1, 1) * Mens(0) * 1000) / 1000, ma.ml.kfa))
                    Else
                        btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(1, 2) * Mens(0) * 1000) / 1000, ma.ml.kfa))
                    End If
                ElseIf bpn = 2 Then
                    If ma.mh.JusikuKaiMenseki2(0, 0) = 0 Then
                        btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(2, 0) * Mens(0) * 1000) / 1000, ma.ml.kfa))
                    Else
                        btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(2, 1) * Mens(0) * 1000) / 1000, ma.ml.kfa))
                    End If
                ElseIf bpn = 3 Then
                    btv = CStr(Format(Fix(ma.mh.JisinRyoku(bpn) * Mens(0) * 1000) / 1000, ma.ml.kfa))
                End If
                btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
            End If

            ' The right side applies the same rules using column index 1 of the area arrays and
            ' Mens(1).
            If Mens(1) = 0 Then

            Else
                btv = ma.ml.ljr()
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 97
                p5 = bqx - zSize2.Height / 2
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
                btv = CStr(Format(Mens(1), ma.ml.kfa()))
                btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 126 - zSize2.Width
                p5 = bqx - zSize2.Height / 2
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

                ' Same deepest-row selection as the left side, using column 1 of JusikuKaiMenseki1
                ' and JusikuKaiMenseki2.
                If bpn = 1 Then
                    If ma.mh.JusikuKaiMenseki1(0, 1) = 0 And ma.mh.JusikuKaiMenseki1(1, 1) = 0 Then
                        btv = ma.mh.SonotaJisinRyoku(1, 0)
                    ElseIf ma.mh.JusikuKaiMenseki1(1, 1) = 0 Then
                        btv = ma.mh.SonotaJisinRyoku(1, 1)
                    Else
                        btv = ma.mh.SonotaJisinRyoku(1, 2)
                    End If
                ElseIf bpn = 2 Then
                    If ma.mh.JusikuKaiMenseki2(0, 1) = 0 Then
                        btv = ma.mh.SonotaJisinRyoku(2, 0)
                    Else
                        btv = ma.mh.SonotaJisinRyoku(2, 1)
                    End If
                ElseIf bpn = 3 Then
                    btv = ma.mh.JisinRyoku(bpn)
                End If
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 139 - zSize2.Width / 2
                p5 = bqx - zSize2.Height / 2
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

                btv = ma.ml.Οщ()
                zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
                p1 = ma.mh.PLeft + 167 - zSize2.Width
                p5 = bqx - zSize2.Height / 2
                If bpn = 1 Then
                    If ma.mh.JusikuKaiMenseki1(0, 1) = 0 And ma.mh.JusikuKaiMenseki1(1, 1) = 0 Then
                        btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(1, 0) * Mens(1) * 1000) / 1000, ma.ml.kfa))
                    ElseIf ma.mh.JusikuKaiMenseki1(1, 1) = 0 Then
                        btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(1, 1) * Mens(1) * 1000) / 1000, ma.ml.kfa))
                    Else
                        btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(1, 2) * Mens(1) * 1000) / 1000, ma.ml.kfa))
                    End If
                ElseIf bpn = 2 Then
                    If ma.mh.JusikuKaiMenseki2(0, 1) = 0 Then
                        btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(2, 0) * Mens(1) * 1000) / 1000, ma.ml.kfa))
                    Else
                        btv = CStr(Format(Fix(ma.mh.SonotaJisinRyoku(2, 1) * Mens(1) * 1000) / 1000, ma.ml.kfa))
                    End If
                ElseIf bpn = 3 Then
                    btv = CStr(Format(Fix(ma.mh.JisinRyoku(bpn) * Mens(1) * 1000) / 1000, ma.ml.kfa))
                End If
                btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
                sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
            End If

            bqx = bqx + 4
        End If

        ' The totals row is always drawn, even when every area row above was skipped.
        btv = ma.ml.ojm()

        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 6
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        p1 = ma.mh.PLeft + 97
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        ' The total shows MaxTakakuMenseki unrounded, not the sum of the rounded row values, so
        ' the printed rows need not add up to it exactly.
        btv = CStr(Format(ma.mh.MaxTakakuMenseki(bpn, 0), ma.ml.kfa()))
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 35 - zSize2.Width
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = CStr(Format(ma.mh.MaxTakakuMenseki(bpn, 1), ma.ml.kfa()))
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 126 - zSize2.Width
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        ' Required values come from HituyoKabe1P4Y, which the opening step may have zeroed.
        btv = CStr(Format(ma.mh.HituyoKabe1P4Y(bpn, 0), ma.ml.kfa()))
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 76 - zSize2.Width
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = CStr(Format(ma.mh.HituyoKabe1P4Y(bpn, 1), ma.ml.kfa()))
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 167 - zSize2.Width
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)


        bqx = bqx + 3
        sg1.DrawLine(PenBlack, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)
        bqx = bqx + 3

        ' The heading is drawn twice, centred on each half at PLeft+45 and PLeft+136.
        btv = ma.ml.lzp() '"2.必要壁量、存在壁量、壁量充足率、壁量充足率及び形態係数の算定"
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)

        p1 = ma.mh.PLeft + 45 - (zSize2.Width / 2)
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        p1 = ma.mh.PLeft + 136 - (zSize2.Width / 2)
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        bqx = bqx + 3
        sg1.DrawLine(PenBlack, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)
        bqx = bqx + 3

        ' Four header positions per side, right-aligned at 19, 37, 56 and 76 (plus 91 on the
        ' right); the data loops below use the same right edges.
        btv = ma.ml.kfw()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 19 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        p1 = ma.mh.PLeft + 110 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = ma.ml.ojn()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 37 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        p1 = ma.mh.PLeft + 128 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = ma.ml.oku()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 56 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        p1 = ma.mh.PLeft + 146 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = ma.ml.ojo()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)

        p1 = ma.mh.PLeft + 76 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        p1 = ma.mh.PLeft + 166 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        ' A second header line, 3 units lower, with its own labels for three of the four columns.
        bqx = bqx + 3
        btv = ma.ml.lsc()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 19 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
        p1 = ma.mh.PLeft + 110 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = ma.ml.ojp()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 56 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
        p1 = ma.mh.PLeft + 147 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = ma.ml.ojp()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 76 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
        p1 = ma.mh.PLeft + 167 - zSize2.Width
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        ' After the rule, bqx steps back 2, so the first listing row (at bqx + 1 × 3) has its top
        ' 1 unit below the rule.
        bqx = bqx + 3
        sg1.DrawLine(PenBlack, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)
        bqx = bqx - 2

        ' Lists bqt(bpn) left-side entries. An upper bound below 1 draws nothing. Each row's top
        ' edge is at bqx + n1 × 3; the centring used above is not applied here, and bqx itself is
        ' not changed inside the loop.
        For n1 = 1 To bqt(bpn)
            If bpn = 1 Then
                ' Column 0 is divided by 1000 and formatted with the lmt pattern. Example: 2730
                ' becomes 2.73 before formatting.
                btv = CStr(Format(ma.mh.KabeJusokuData1LY(n1, 0) / 1000, ma.ml.lmt()))
            End If
            If bpn = 2 Then
                btv = CStr(Format(ma.mh.KabeJusokuData2LY(n1, 0) / 1000, ma.ml.lmt()))
            End If
            If bpn = 3 Then
                btv = CStr(Format(ma.mh.KabeJusokuData3LY(n1, 0) / 1000, ma.ml.lmt()))
            End If
            btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
            zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
            p1 = ma.mh.PLeft + 19 - zSize2.Width
            p5 = bqx + (n1 * 3)
            sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
            ' Clears btv, so for bpn 3, which assigns no second-column value below, an empty
            ' string is what gets padded.
            btv = ""

            strTKjokenMrnj = ""
            Jusho = 0

            ' A note is attached only when column 5 holds a valid index from 1 to 20, the
            ' condition below holds, and the row belongs to bpn 1 or 2.
            If bpn = 1 Then
                '1_3階の場合の処理
                nGJr = Val(ma.mh.KabeJusokuData1LY(n1, 5))
                ' Shifts the 1-based code to a 0-based row of KabeYoso; values outside 1–20 never
                ' index it.
                If nGJr >= 1 And nGJr <= 20 Then
                    '' *** 20110105 変数名の変更 "nGJr = 0～19 ⇒ nGJr = 1～20" ***
                    nGJr = nGJr - 1
                    ' `And` binds tighter than `Or`, so this reads (TokusyuKabeJkeisanChk And
                    ' column 1 > 5) Or KabeYoso(nGJr, 13) > KabeYoso(nGJr, 6), and then it also
                    ' requires column 1 > column 6, both truncated to one decimal. Example: 6.27
                    ' and 6.29 both truncate to 6.2, so no note is attached.
                    If (ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData1LY(n1, 1)) > 5 Or _
                    Val(ma.mh.KabeYoso(nGJr, 13)) > Val(ma.mh.KabeYoso(nGJr, 6))) AndAlso _
                    Fix(Val(ma.mh.KabeJusokuData1LY(n1, 1)) * 10) / 10 > Fix(Val(ma.mh.KabeJusokuData1LY(n1, 6)) * 10) / 10 Then
                        Jusho = Val(ma.mh.KabeJusokuData1LY(n1, 5))
                    End If
                End If
                ' Column 1 is formatted as stored, whatever the note test decided.
                btv = Format(ma.mh.KabeJusokuData1LY(n1, 1), ma.ml.kfa)
            Else
                If bpn = 2 Then
                    '2_2階の場合の処理
                    nGJr = Val(ma.mh.KabeJusokuData2LY(n1, 5))
                    If nGJr >= 1 And nGJr <= 20 Then
                        nGJr = nGJr - 1
                        If (ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData2LY(n1, 1)) > 5 Or _
                        Val(ma.mh.KabeYoso(nGJr, 13)) > Val(ma.mh.KabeYoso(nGJr, 6))) AndAlso _
                        Fix(Val(ma.mh.KabeJusokuData2LY(n1, 1)) * 10) / 10 > Fix(Val(ma.mh.KabeJusokuData2LY(n1, 6)) * 10) / 10 Then
                            Jusho = Val(ma.mh.KabeJusokuData2LY(n1, 5))
                        End If
                    End If
                    btv = Format(ma.mh.KabeJusokuData2LY(n1, 1), ma.ml.kfa)
                End If
            End If
            ' Codes 1–20 each select a fixed note string; the mapping is duplicated in the
            ' right-side loop, so edit both together.
            If Jusho > 0 Then
                If Jusho = 1 Then strTKjokenMrnj = ma.ml.owv()
                If Jusho = 2 Then strTKjokenMrnj = ma.ml.oww()
                If Jusho = 3 Then strTKjokenMrnj = ma.ml.owx()
                If Jusho = 4 Then strTKjokenMrnj = ma.ml.owy()
                If Jusho = 5 Then strTKjokenMrnj = ma.ml.trd()
                If Jusho = 6 Then strTKjokenMrnj = ma.ml.owz()
                If Jusho = 7 Then strTKjokenMrnj = ma.ml.oxa()
                If Jusho = 8 Then strTKjokenMrnj = ma.ml.oxb()
                If Jusho = 9 Then strTKjokenMrnj = ma.ml.oxc()
                If Jusho = 10 Then strTKjokenMrnj = ma.ml.oxd()
                If Jusho = 11 Then strTKjokenMrnj = ma.ml.oxe()
                If Jusho = 12 Then strTKjokenMrnj = ma.ml.oxf()
                If Jusho = 13 Then strTKjokenMrnj = ma.ml.kro()
                If Jusho = 14 Then strTKjokenMrnj = ma.ml.oxg()
                If Jusho = 15 Then strTKjokenMrnj = ma.ml.oxh()
                If Jusho = 16 Then strTKjokenMrnj = ma.ml.oxi()
                If Jusho = 17 Then strTKjokenMrnj = ma.ml.oxj()
                If Jusho = 18 Then strTKjokenMrnj = ma.ml.krl()
                If Jusho = 19 Then strTKjokenMrnj = ma.ml.oxk()
                If Jusho = 20 Then strTKjokenMrnj = ma.ml.oxl()
                ' n5 = 10 records that at least one row received a note; it is never cleared, and
                ' it gates the footnote at the end.
                n5 = 10
            End If
            ' p1 is fixed from the padded value alone, so appending the suffix and note extends
            ' the text to the right of PLeft+37 rather than shifting it.
            btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
            zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
            p1 = ma.mh.PLeft + 37 - zSize2.Width
            p5 = bqx + (n1 * 3)
            btv = btv & ma.ml.lme() & strTKjokenMrnj
            sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
            ' A value of 7 in column 4 replaces the figure with the Μр string; otherwise column 2
            ' is divided by 10. Example: 25 prints from 2.5.
            If bpn = 1 Then
                If ma.mh.KabeJusokuData1LY(n1, 4) = 7 Then
                    btv = ma.ml.Μр()
                Else
                    btv = Format(ma.mh.KabeJusokuData1LY(n1, 2) / 10, ma.ml.kfa)
                End If
            End If
            If bpn = 2 Then
                If ma.mh.KabeJusokuData2LY(n1, 4) = 7 Then
                    btv = ma.ml.Μр()
                Else
                    btv = Format(ma.mh.KabeJusokuData2LY(n1, 2) / 10, ma.ml.kfa)
                End If
            End If

            If bpn = 3 Then
                If ma.mh.KabeJusokuData3LY(n1, 4) = 7 Then

                    btv = ma.ml.Μр()

                Else
                    btv = Format(ma.mh.KabeJusokuData3LY(n1, 2) / 10, ma.ml.kfa)

                End If
            End If
            btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
            zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
            p1 = ma.mh.PLeft + 56 - zSize2.Width
            p5 = bqx + (n1 * 3)
            sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

            ' Column 3 goes in the last column; the same suffix and note text are appended here as
            ' well, so a noted row shows its note twice.
            btv = ""
            If bpn = 1 Then
                btv = Format(ma.mh.KabeJusokuData1LY(n1, 3), ma.ml.kfa)
            End If
            If bpn = 2 Then
                btv = Format(ma.mh.KabeJusokuData2LY(n1, 3), ma.ml.kfa)
            End If
            If bpn = 3 Then
                btv = Format(ma.mh.KabeJusokuData3LY(n1, 3), ma.ml.kfa)
            End If

            btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
            zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
            p1 = ma.mh.PLeft + 76 - zSize2.Width
            p5 = bqx + (n1 * 3)
            btv = btv & ma.ml.lme() & strTKjokenMrnj
            sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
        Next
        ' Right-side listing over bqu(bpn) rows, with the same structure as the left loop at x +
        ' 91; row tops line up with the left rows of the same n1.
        For n1 = 1 To bqu(bpn)

            If bpn = 1 Then
                btv = CStr(Format(ma.mh.KabeJusokuData1RY(n1, 0) / 1000, ma.ml.lmt()))
            End If
            If bpn = 2 Then
                btv = CStr(Format(ma.mh.KabeJusokuData2RY(n1, 0) / 1000, ma.ml.lmt()))
            End If
            If bpn = 3 Then
                btv = CStr(Format(ma.mh.KabeJusokuData3RY(n1, 0) / 1000, ma.ml.lmt()))
            End If

            btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
            zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
            p1 = ma.mh.PLeft + 110 - zSize2.Width
            p5 = bqx + (n1 * 3)
            sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

            ' Each row resets the note state, so a note never carries over to the next row, unlike
            ' the n5 flag.
            btv = ""
            strTKjokenMrnj = ""
            Jusho = 0

            If bpn = 1 Then
                '1_3階の場合の処理
                nGJr = Val(ma.mh.KabeJusokuData1RY(n1, 5))
                If nGJr >= 1 And nGJr <= 20 Then
                    nGJr = nGJr - 1
                    ' Same note condition as the left loop, applied to the right-side data arrays.
                    If (ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData1RY(n1, 1)) > 5 Or _
                    Val(ma.mh.KabeYoso(nGJr, 13)) > Val(ma.mh.KabeYoso(nGJr, 6))) AndAlso _
                    Fix(Val(ma.mh.KabeJusokuData1RY(n1, 1)) * 10) / 10 > Fix(Val(ma.mh.KabeJusokuData1RY(n1, 6)) * 10) / 10 Then
                        Jusho = Val(ma.mh.KabeJusokuData1RY(n1, 5))
                    End If
                End If
                btv = Format(ma.mh.KabeJusokuData1RY(n1, 1), ma.ml.kfa)
            Else
                If bpn = 2 Then
                    '2_2階の場合の処理
                    nGJr = Val(ma.mh.KabeJusokuData2RY(n1, 5))
                    If nGJr >= 1 And nGJr <= 20 Then
                        nGJr = nGJr - 1
                        If (ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData2RY(n1, 1)) > 5 Or _
                        Val(ma.mh.KabeYoso(nGJr, 13)) > Val(ma.mh.KabeYoso(nGJr, 6))) AndAlso _
                        Fix(Val(ma.mh.KabeJusokuData2RY(n1, 1)) * 10) / 10 > Fix(Val(ma.mh.KabeJusokuData2RY(n1, 6)) * 10) / 10 Then
                            Jusho = Val(ma.mh.KabeJusokuData2RY(n1, 5))
                        End If
                    End If
                    btv = Format(ma.mh.KabeJusokuData2RY(n1, 1), ma.ml.kfa)
                End If
            End If
            If Jusho > 0 Then
                If Jusho = 1 Then strTKjokenMrnj = ma.ml.owv()
                If Jusho = 2 Then strTKjokenMrnj = ma.ml.oww()
                If Jusho = 3 Then strTKjokenMrnj = ma.ml.owx()
                If Jusho = 4 Then strTKjokenMrnj = ma.ml.owy()
                If Jusho = 5 Then strTKjokenMrnj = ma.ml.trd()
                If Jusho = 6 Then strTKjokenMrnj = ma.ml.owz()
                If Jusho = 7 Then strTKjokenMrnj = ma.ml.oxa()
                If Jusho = 8 Then strTKjokenMrnj = ma.ml.oxb()
                If Jusho = 9 Then strTKjokenMrnj = ma.ml.oxc()
                If Jusho = 10 Then strTKjokenMrnj = ma.ml.oxd()
                If Jusho = 11 Then strTKjokenMrnj = ma.ml.oxe()
                If Jusho = 12 Then strTKjokenMrnj = ma.ml.oxf()
                If Jusho = 13 Then strTKjokenMrnj = ma.ml.kro()
                If Jusho = 14 Then strTKjokenMrnj = ma.ml.oxg()
                If Jusho = 15 Then strTKjokenMrnj = ma.ml.oxh()
                If Jusho = 16 Then strTKjokenMrnj = ma.ml.oxi()
                If Jusho = 17 Then strTKjokenMrnj = ma.ml.oxj()
                If Jusho = 18 Then strTKjokenMrnj = ma.ml.krl()
                If Jusho = 19 Then strTKjokenMrnj = ma.ml.oxk()
                If Jusho = 20 Then strTKjokenMrnj = ma.ml.oxl()
                n5 = 10
            End If
            ' The padded value ends at PLeft+128 before the suffix and any note are appended.
            btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
            zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
            p1 = ma.mh.PLeft + 128 - zSize2.Width
            p5 = bqx + (n1 * 3)
            btv = btv & ma.ml.lme() & strTKjokenMrnj
            sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

            ' Same substitution of the Μр string for column 4 = 7 as in the left loop.
            If bpn = 1 Then
                If ma.mh.KabeJusokuData1RY(n1, 4) = 7 Then
                    btv = ma.ml.Μр()
                Else
                    btv = Format(ma.mh.KabeJusokuData1RY(n1, 2) / 10, ma.ml.kfa)
                End If
            End If
            If bpn = 2 Then
                If ma.mh.KabeJusokuData2RY(n1, 4) = 7 Then
                    btv = ma.ml.Μр()
                Else
                    btv = Format(ma.mh.KabeJusokuData2RY(n1, 2) / 10, ma.ml.kfa)
                End If
            End If
            If bpn = 3 Then
                If ma.mh.KabeJusokuData3RY(n1, 4) = 7 Then
                    btv = ma.ml.Μр()
                Else
                    btv = Format(ma.mh.KabeJusokuData3RY(n1, 2) / 10, ma.ml.kfa)
                End If
            End If
            btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
            zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
            p1 = ma.mh.PLeft + 147 - zSize2.Width
            p5 = bqx + (n1 * 3)
            sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
            btv = ""
            If bpn = 1 Then
                btv = Format(ma.mh.KabeJusokuData1RY(n1, 3), ma.ml.kfa)
            End If
            If bpn = 2 Then
                btv = Format(ma.mh.KabeJusokuData2RY(n1, 3), ma.ml.kfa)
            End If
            If bpn = 3 Then
                btv = Format(ma.mh.KabeJusokuData3RY(n1, 3), ma.ml.kfa)
            End If
            btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
            zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
            p1 = ma.mh.PLeft + 167 - zSize2.Width
            p5 = bqx + (n1 * 3)
            btv = btv & ma.ml.lme() & strTKjokenMrnj
            sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        Next

        ' The cursor skips past the longer of the two listings. Example: bqt = 4 and bqu = 6 give
        ' n1 = 6, so bqx grows by 5 + 18 = 23.
        If bqt(bpn) < bqu(bpn) Then
            n1 = bqu(bpn)
        Else
            n1 = bqt(bpn)
        End If
        bqx = bqx + 5 + (n1 * 3)
        sg1.DrawLine(PenBlack, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)
        bqx = bqx + 3
        ' The sum row draws the same label at PLeft+22 and PLeft+113 and right-aligns SumKabe1P4Y
        ' values at 76 and 167.
        btv = ma.ml.okk()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 22
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        p1 = ma.mh.PLeft + 113
        p5 = bqx - zSize2.Height / 2
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = CStr(Format(ma.mh.SumKabe1P4Y(bpn, 0), ma.ml.kfa()))
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 76 - zSize2.Width
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = CStr(Format(ma.mh.SumKabe1P4Y(bpn, 1), ma.ml.kfa()))
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 167 - zSize2.Width
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)


        bqx = bqx + 3
        sg1.DrawLine(PenBlack, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)
        bqx = bqx + 3
        ' The ratio row shows JusokuRituY as possibly zeroed by the opening step, not the derived
        ' JusokuKabeRitu.
        btv = ma.ml.okl()
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 22
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        p1 = ma.mh.PLeft + 113
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = CStr(Format(ma.mh.JusokuRituY(bpn, 0), ma.ml.kfa()))
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 76 - zSize2.Width
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        btv = CStr(Format(ma.mh.JusokuRituY(bpn, 1), ma.ml.kfa()))
        btv = Space(10 - ma.mh.StringByteLength.LenB(btv)) + btv
        zSize2 = sg1.MeasureString(btv, FontBase, 1000, format1)
        p1 = ma.mh.PLeft + 167 - zSize2.Width
        p5 = bqx - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)

        ' The frame closes here. The centre divider starts at ColumnLineTopY, the side borders
        ' start at bqy (the top rule), and all four lines end at the final bqx.
        bqx = bqx + 3
        PenBlack.Width = 0.3
        sg1.DrawLine(PenBlack, ma.mh.PLeft + 91, ColumnLineTopY, ma.mh.PLeft + 91, bqx)
        sg1.DrawLine(PenBlack, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
        sg1.DrawLine(PenBlack, ma.mh.PLeft + 181, bqy, ma.mh.PLeft + 181, bqx)
        sg1.DrawLine(PenBlack, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)
        PenBlack.Width = 0.1

        ' Empty branches act as a pass test. The footnote is considered only when
        ' TokusyuKabeJkeisanChk is set and Jusoku50upChk(bpn − 1) is true; any other combination,
        ' including a bpn outside 1–3, jumps to the normal exit.
        If bpn = 1 And ma.mh.TokusyuKabeJkeisanChk And ma.mh.Jusoku50upChk(0) Then
        ElseIf bpn = 2 And ma.mh.TokusyuKabeJkeisanChk And ma.mh.Jusoku50upChk(1) Then
        ElseIf bpn = 3 And ma.mh.TokusyuKabeJkeisanChk And ma.mh.Jusoku50upChk(2) Then
        Else
            GoTo Error40
        End If
        ' Only when some listing row received a note is an 8-point footnote drawn, right-aligned
        ' at PLeft+180, 3 units below the frame.
        If n5 = 10 Then
            FontHei = 8
            FontBase.Dispose()
            FontBase = New Font(ma.mh.InsatuFont, FontHei, FontStyle.Regular)
            bqx = bqx + 3
            btv = ma.ml.Οъ()
            zSize2 = sg1.MeasureString(btv, FontBase, 3000, format1)
            p1 = ma.mh.PLeft + 180 - zSize2.Width
            p5 = bqx - (zSize2.Height / 2)
            sg1.DrawString(btv, FontBase, Brushes.Black, p1, p5)
            FontHei = 9
            FontBase.Dispose()
            FontBase = New Font(ma.mh.InsatuFont, FontHei, FontStyle.Regular)
        End If
' Normal exit path, also reached by the jump above. It disposes the current font, the string
' format and the pen; Exit Sub keeps control from falling into the error handler.
Error40:
        FontBase.Dispose()
        format1.Dispose()
        PenBlack.Dispose()
        Exit Sub

' Reached only through On Error. It replaces the body font with a 72-point bold font and draws the
' nxn string in silver. Drawing already done before the error stays on the surface.
ErrorPrint:
        FontHei = 72
        FontBase.Dispose()
        FontBase = New Font(ma.ml.Ό(), FontHei, FontStyle.Bold)
        btv = ma.ml.nxn
        zSize2 = sg1.MeasureString(btv, FontBase, 5000, format1)
        ' The x centre is the absolute value 105, not an offset from PLeft; y is 140 units below
        ' PTop.
        p1 = 105 - (zSize2.Width / 2)
        p5 = ma.mh.PTop + 140 - (zSize2.Height / 2)
        sg1.DrawString(btv, FontBase, Brushes.Silver, p1, p5)
        FontBase.Dispose()
        format1.Dispose()
        PenBlack.Dispose()

    End Sub

End Class
