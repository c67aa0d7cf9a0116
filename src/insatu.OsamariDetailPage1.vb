' Draws one table section of a printed page onto the supplied Graphics, for the data set picked by
' bpn (1, 2 or 3). It first adjusts and derives ratio values held in mh, then builds a two-half
' table from the top down, moving the shared cursor bqx down one row at a time. The left half
' carries the column-3 / X-index-1 values and the right half the column-2 / X-index-0 values,
' mirrored about 91 units to the right. A chain of GoTo labels uses the JusikuKaiMenseki1/2 areas
' to decide which summary rows appear, and two loops list one row per entry from the UX and DX
' arrays. The frame is drawn last, once the table height is known; after the handler is set, any
' runtime error jumps to ErrPrint.
Partial Public Class insatu
    Inherits Form

    Private Sub 納まり詳細描画1(ByVal g As Graphics)

        ' Black pen for every rule line; its width switches between 0.1 for inner rules and 0.3
        ' for the title band and the outer frame.
        Dim myPen As Pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myfont As Font
        Dim fontsize As Single
        Dim px As Integer
        Dim ym(3) As Boolean
        Dim ym2(3) As Boolean
        Dim ba As Integer
        Dim tu As Integer
        Dim Kai(1) As Object
        Dim mojiretu As String
        Dim KabeKijun As Integer
        fontsize = 9

        ' Base 9-point body font. The method replaces it several times, and each time it disposes
        ' the old Font first so no GDI font handle is left behind.
        myfont = New Font(mh.InsatuFont, fontsize, FontStyle.Regular)

        Dim textSize As SizeF
        Dim xx, yy As Single
        Dim stringdrawFormat As New StringFormat()
        ' Every y position from here on is derived from the running cursor bqx, not from fixed
        ' coordinates, so a row added or removed shifts everything below it.
        px = 0
        ba = 0
        ' tu works as a flag. It stays 0 unless a listed entry receives a marker suffix in one of
        ' the two loops, in which case it becomes 10 and lets the footnote near the end print.
        tu = 0
        ReDim ym(3)
        ReDim ym2(3)
        ReDim Kai(1)

        ' mojiretu holds the marker suffix for the current list row; each loop iteration resets it
        ' so a marker cannot carry over to the next entry.
        mojiretu = ""

        ' Errors raised from this point on go to ErrPrint. Errors raised earlier, such as in the
        ' first font creation, are not caught here. Errors can come from array indexes, from Val
        ' or Format input, or from Space receiving a negative count.
        On Error GoTo ErrPrint
        myPen.Width = 0.1

        ' When a MaxTakakuMenseki column is zero, the matching required and ratio values are
        ' forced to zero: column 3 clears X index 1, column 2 clears X index 0, column 0 clears Y
        ' index 0 and column 1 clears Y index 1. This must run before the derivations below so
        ' they see the zeroed values; it also changes the X values printed in the totals rows.
        If mh.MaxTakakuMenseki(bpn, 3) = 0 Then
            mh.HituyoKabe1P4X(bpn, 1) = 0
            mh.JusokuRituX(bpn, 1) = 0
        End If
        If mh.MaxTakakuMenseki(bpn, 2) = 0 Then
            mh.HituyoKabe1P4X(bpn, 0) = 0
            mh.JusokuRituX(bpn, 0) = 0
        End If
        If mh.MaxTakakuMenseki(bpn, 0) = 0 Then
            mh.HituyoKabe1P4Y(bpn, 0) = 0
            mh.JusokuRituY(bpn, 0) = 0
        End If
        If mh.MaxTakakuMenseki(bpn, 1) = 0 Then
            mh.HituyoKabe1P4Y(bpn, 1) = 0
            mh.JusokuRituY(bpn, 1) = 0
        End If


        ' Both Y ratios must reach 1 to store ml.OKp; otherwise ml.Okq is stored. Because of the
        ' zeroing above, a zero-area side always yields ml.Okq. The And evaluates both
        ' comparisons.
        If mh.JusokuRituY(bpn, 0) >= 1 And mh.JusokuRituY(bpn, 1) >= 1 Then
            mh.JusokuKabeHantei(bpn, 0) = ml.OKp
        Else
            mh.JusokuKabeHantei(bpn, 0) = ml.Okq
        End If
        ' JusokuKabeRitu is the smaller Y ratio divided by the larger, truncated to two decimals.
        ' Example: 0.8 and 1.25 give 0.64. With 1.3 and 1.0, the ElseIf branch computes 1.0 / 1.3
        ' = 0.769..., which is truncated to 0.76. If the larger value is zero or negative, the
        ' result is 0, so no division by zero occurs.
        If mh.JusokuRituY(bpn, 0) <= mh.JusokuRituY(bpn, 1) Then
            If mh.JusokuRituY(bpn, 1) <= 0 Then
                mh.JusokuKabeRitu(bpn, 0) = 0
            Else
                mh.JusokuKabeRitu(bpn, 0) = Fix((mh.JusokuRituY(bpn, 0) / mh.JusokuRituY(bpn, 1)) * 100) / 100
            End If
        ElseIf mh.JusokuRituY(bpn, 0) > mh.JusokuRituY(bpn, 1) Then
            If mh.JusokuRituY(bpn, 0) <= 0 Then
                mh.JusokuKabeRitu(bpn, 0) = 0
            Else
                mh.JusokuKabeRitu(bpn, 0) = Fix((mh.JusokuRituY(bpn, 1) / mh.JusokuRituY(bpn, 0)) * 100) / 100
            End If
        End If

        ' Same decision and ratio for the X pair, stored at index 1. Nothing later in this method
        ' reads JusokuKabeHantei or JusokuKabeRitu; the page prints only the raw X ratios in the
        ' last totals row.
        If mh.JusokuRituX(bpn, 0) >= 1 And mh.JusokuRituX(bpn, 1) >= 1 Then
            mh.JusokuKabeHantei(bpn, 1) = ml.OKp
        Else
            mh.JusokuKabeHantei(bpn, 1) = ml.Okq
        End If
        ' Same ordering as the Y case. The result is always at most 1 because the smaller value is
        ' divided by the larger. Example: 0.9 and 1.2 give 0.75.
        If mh.JusokuRituX(bpn, 0) <= mh.JusokuRituX(bpn, 1) Then
            If mh.JusokuRituX(bpn, 1) <= 0 Then
                mh.JusokuKabeRitu(bpn, 1) = 0
            Else
                mh.JusokuKabeRitu(bpn, 1) = Fix((mh.JusokuRituX(bpn, 0) / mh.JusokuRituX(bpn, 1)) * 100) / 100
            End If

        ElseIf mh.JusokuRituX(bpn, 0) > mh.JusokuRituX(bpn, 1) Then

            If mh.JusokuRituX(bpn, 0) <= 0 Then
                mh.JusokuKabeRitu(bpn, 1) = 0
            Else
                mh.JusokuKabeRitu(bpn, 1) = Fix((mh.JusokuRituX(bpn, 1) / mh.JusokuRituX(bpn, 0)) * 100) / 100
            End If
        End If

        'ヘッダー出力
        fontsize = 12

        ' Switch to the 12-point title font, disposing the 9-point one first.
        myfont.Dispose()
        myfont = New Font(mh.InsatuFont, fontsize, FontStyle.Regular)

        ' The title text is chosen by bpn and passed through the shared btV field, which the rest
        ' of the method reuses as its single scratch string.
        If bpn = 1 Then
            btV = ml.Οч
        End If
        If bpn = 2 Then
            btV = ml.Οц
        End If
        ' MeasureString uses a 1000-unit layout width, wide enough that none of these one-line
        ' labels wraps, so the returned width is the natural text width.
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        ' Centers the title in the 180-unit band. Example: a measured width of 40 gives x = PLeft
        ' + 70.
        xx = mh.PLeft + ((180 - textSize.Width) / 2)
        yy = mh.PTop + 2

        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        '壁位置出力
        fontsize = 9

        myfont.Dispose()
        myfont = New Font(mh.InsatuFont, fontsize, FontStyle.Regular)

        '');線
        bqx = mh.PTop + 8
        ' bqy keeps the y of this top rule so the outer left and right frame lines can start from
        ' it at the end.
        bqy = bqx
        ' The rules above and below the band title are the heavier 0.3 width; the pen returns to
        ' 0.1 after them.
        myPen.Width = 0.3
        '');線
        g.DrawLine(myPen, mh.PLeft, bqx, mh.PLeft + 181, bqx)
        '保有耐力・壁倍率表
        bqx = bqx + 3
        btV = ml.KSB
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + ((180 - textSize.Width) / 2)
        ' y is the cursor minus half the text height, so each label is vertically centered on bqx.
        ' Most single-line rows below use this pattern, with the cursor advanced 3 units before
        ' and after each row.
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        bqx = bqx + 3
        ' ColumnLineTopY marks where the vertical divider at PLeft + 91 starts, below the band
        ' title, so the title is not split by it.
        ColumnLineTopY = bqx
        '');線
        g.DrawLine(myPen, mh.PLeft, bqx, mh.PLeft + 181, bqx)
        myPen.Width = 0.1
        bqx = bqx + 3
        btV = ml.KJF
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        ' Half headings are centered at PLeft + 45 and PLeft + 136, the middles of the two halves
        ' either side of the divider at 91.
        xx = mh.PLeft + 45 - (textSize.Width / 2)
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        btV = ml.KJG
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 136 - (textSize.Width / 2)
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        bqx = bqx + 3
        '');線
        g.DrawLine(myPen, mh.PLeft, bqx, mh.PLeft + 181, bqx)
        bqx = bqx + 3
        btV = ml.OJC
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        ' Column layout shared by every later summary row: labels start at 6 (left) or 97 (right),
        ' numbers right-align at 35 or 126, a middle value centers on 49 or 139, and a second
        ' number right-aligns at 76 or 167.
        xx = mh.PLeft + 6
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 97
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        btV = ml.LYC
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        ' Right-alignment is done by subtracting the full measured width from the anchor x.
        xx = mh.PLeft + 35 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        xx = mh.PLeft + 126 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        btV = ml.TTQ
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 49 - (textSize.Width / 2)
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        xx = mh.PLeft + 139 - (textSize.Width / 2)
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        btV = ml.LSV
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 76 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        xx = mh.PLeft + 167 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        btV = ml.OJP
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        ' ml.OJP is placed starting exactly at 76 and 167, so it sits just right of the text that
        ' is right-aligned to those anchors.
        xx = mh.PLeft + 76
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        xx = mh.PLeft + 167
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        bqx = bqx + 3
        '');線
        g.DrawLine(myPen, mh.PLeft, bqx, mh.PLeft + 181, bqx)
        ' Start of the summary rows. Up to three rows can appear for bpn 1, up to two for bpn 2,
        ' and exactly one for bpn 3. Which halves of each row print depends on the
        ' JusikuKaiMenseki values.
        bqx = bqx + 3
        '必要壁量
        If bpn = 1 Then
            ' If both areas in row 0 are positive, this first row is skipped entirely and the
            ' second row is drawn instead; the +4 row advance at SkipInsatu3 is skipped along with
            ' it, so no empty gap is left.
            If mh.JusikuKaiMenseki1(0, 3) > 0 And mh.JusikuKaiMenseki1(0, 2) > 0 Then
                GoTo SkipInsatu01
            Else
                ' Each half value is MaxTakakuMenseki minus the listed deductions, rounded half-up
                ' to two decimals. Example: 52.345 becomes 5234.5 + 0.5 = 5235, truncated to 5235
                ' and divided by 100 to give 52.35.
                Kai(0) = Fix(((mh.MaxTakakuMenseki(1, 3) - mh.JusikuKoyaMenseki(1, 3) - mh.JusikuKoyaMensekiTA1(2, 3) - mh.JusikuKoyaMensekiTA1(3, 3)) * 100) + 0.5) / 100
                Kai(1) = Fix(((mh.MaxTakakuMenseki(1, 2) - mh.JusikuKoyaMenseki(1, 2) - mh.JusikuKoyaMensekiTA1(2, 2) - mh.JusikuKoyaMensekiTA1(3, 2)) * 100) + 0.5) / 100
                ' A positive column-3 area moves control straight to the right-half code, leaving
                ' the left half of this row blank.
                If mh.JusikuKaiMenseki1(0, 3) > 0 Then
                    GoTo SkipInsatu2
                End If
            End If
        ElseIf bpn = 2 Then
            ' Same logic as bpn 1, using the second area array and a single TA2 deduction per
            ' column.
            If mh.JusikuKaiMenseki2(0, 3) > 0 And mh.JusikuKaiMenseki2(0, 2) > 0 Then
                GoTo SkipInsatu01
            Else
                Kai(0) = Fix(((mh.MaxTakakuMenseki(2, 3) - mh.JusikuKoyaMenseki(2, 3) - mh.JusikuKoyaMensekiTA2(3, 3)) * 100) + 0.5) / 100
                Kai(1) = Fix(((mh.MaxTakakuMenseki(2, 2) - mh.JusikuKoyaMenseki(2, 2) - mh.JusikuKoyaMensekiTA2(3, 2)) * 100) + 0.5) / 100
                If mh.JusikuKaiMenseki2(0, 3) > 0 Then
                    GoTo SkipInsatu2
                End If
            End If

        ElseIf bpn = 3 Then
            ' For bpn 3 there are no area checks: both halves are always computed and drawn, and
            ' only the KoyaMenseki deduction applies.
            Kai(0) = Fix(((mh.MaxTakakuMenseki(3, 3) - mh.JusikuKoyaMenseki(3, 3)) * 100) + 0.5) / 100
            Kai(1) = Fix(((mh.MaxTakakuMenseki(3, 2) - mh.JusikuKoyaMenseki(3, 2)) * 100) + 0.5) / 100
        End If
' This label is reached only by falling through from the blocks above.
SkipInsatu:
        If bpn = 1 Then
            btV = ml.Οш
        ElseIf bpn = 2 Then
            btV = ml.OJg
        ElseIf bpn = 3 Then
            btV = ml.OJh
        End If

        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 6
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        ' Each number is right-padded to 10 characters before measuring. A formatted text longer
        ' than 10 characters would give Space a negative count and raise an error, which sends
        ' control to ErrPrint.
        btV = Format(Kai(0), ml.KFA)
        btV = Space(10 - Len(btV)) & btV
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 35 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        ' The middle value is the multiplier for this row: index 0 of SonotaJisinRyoku for bpn 1
        ' or 2, or JisinRyoku for bpn 3. The numeric value is converted to text when stored in
        ' btV.
        If bpn = 1 Then
            btV = mh.SonotaJisinRyoku(1, 0)
        ElseIf bpn = 2 Then
            btV = mh.SonotaJisinRyoku(2, 0)
        ElseIf bpn = 3 Then
            btV = mh.JisinRyoku(bpn)
        End If
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 49 - (textSize.Width / 2)
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        ' The x position is computed from the width of ml.Οщ, but the product is drawn there
        ' instead. The product's left edge therefore sits where ml.Οщ would start when
        ' right-aligned at 76.
        btV = ml.Οщ
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 76 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        If bpn = 1 Then
            ' The product is multiplier times half value, truncated to three decimals. Example:
            ' 0.22 * 45.67 = 10.0474, times 1000 = 10047.4, truncated to 10047, giving 10.047.
            btV = Format(Fix(mh.SonotaJisinRyoku(1, 0) * Kai(0) * 1000) / 1000, ml.KFA) '耐力
        ElseIf bpn = 2 Then
            btV = Format(Fix(mh.SonotaJisinRyoku(2, 0) * Kai(0) * 1000) / 1000, ml.KFA) '耐力
        ElseIf bpn = 3 Then
            btV = Format(Fix(mh.JisinRyoku(bpn) * Kai(0) * 1000) / 1000, ml.KFA) '耐力
        End If
        btV = Space(10 - Len(btV)) & btV
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

' Reached either by falling through after the left half or by the jump when the column-3 area is
' positive.
SkipInsatu2:
        If bpn = 1 Then
            ' If the column-2 area is positive, the right half is skipped here and that value
            ' prints in the second row instead. For non-negative areas, each half therefore
            ' appears in only one of the first two rows.
            If mh.JusikuKaiMenseki1(0, 2) > 0 Then
                GoTo SkipInsatu3
            Else
                btV = ml.Οш
            End If
        ElseIf bpn = 2 Then
            If mh.JusikuKaiMenseki2(0, 2) > 0 Then
                GoTo SkipInsatu3
            Else
                btV = ml.OJg
            End If
        ElseIf bpn = 3 Then
            btV = ml.OJh
        End If
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 97
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        ' Right-half value, drawn with the same formatting, padding and anchors as the left half,
        ' moved over by 91.
        btV = Format(Kai(1), ml.KFA)
        btV = Space(10 - Len(btV)) & btV

        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 126 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        If bpn = 1 Then
            btV = mh.SonotaJisinRyoku(1, 0)
        ElseIf bpn = 2 Then
            btV = mh.SonotaJisinRyoku(2, 0)
        ElseIf bpn = 3 Then
            btV = mh.JisinRyoku(bpn)
        End If
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 139 - (textSize.Width / 2)
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        btV = ml.Οщ
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 167 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        If bpn = 1 Then
            btV = Format(Fix(mh.SonotaJisinRyoku(1, 0) * Kai(1) * 1000) / 1000, ml.KFA) '耐力
        ElseIf bpn = 2 Then
            btV = Format(Fix(mh.SonotaJisinRyoku(2, 0) * Kai(1) * 1000) / 1000, ml.KFA) '耐力
        ElseIf bpn = 3 Then
            btV = Format(Fix(mh.JisinRyoku(bpn) * Kai(1) * 1000) / 1000, ml.KFA) '耐力
        End If
        btV = Space(10 - Len(btV)) & btV
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

' Closes the first row with a 4-unit advance. bpn 3 has only this row and jumps past rows two and
' three to the deduction row.
SkipInsatu3:
        bqx = bqx + 4
        If bpn = 3 Then GoTo SkipInsatu4
' Second row for bpn 1 and 2. It draws the halves whose row-0 area is non-zero, using multiplier
' index 1 and the same subtracted half values as the first row.
SkipInsatu01:
        If bpn = 1 Then
            ' When both row-0 areas are zero, every half was already shown in the first row, so
            ' this row and its advance are skipped.
            If mh.JusikuKaiMenseki1(0, 3) = 0 And mh.JusikuKaiMenseki1(0, 2) = 0 Then GoTo SkipInsatu02
            Kai(0) = Fix(((mh.MaxTakakuMenseki(1, 3) - mh.JusikuKoyaMenseki(1, 3) - mh.JusikuKoyaMensekiTA1(2, 3) - mh.JusikuKoyaMensekiTA1(3, 3)) * 100) + 0.5) / 100
            Kai(1) = Fix(((mh.MaxTakakuMenseki(1, 2) - mh.JusikuKoyaMenseki(1, 2) - mh.JusikuKoyaMensekiTA1(2, 2) - mh.JusikuKoyaMensekiTA1(3, 2)) * 100) + 0.5) / 100
            ' A zero column-3 area skips only the left half; the right half is still checked at
            ' SkipInsatu13.
            If mh.JusikuKaiMenseki1(0, 3) = 0 Then GoTo SkipInsatu13
        ElseIf bpn = 2 Then
            If mh.JusikuKaiMenseki2(0, 3) = 0 And mh.JusikuKaiMenseki2(0, 2) = 0 Then GoTo SkipInsatu02
            Kai(0) = Fix(((mh.MaxTakakuMenseki(2, 3) - mh.JusikuKoyaMenseki(2, 3) - mh.JusikuKoyaMensekiTA2(3, 3)) * 100) + 0.5) / 100
            Kai(1) = Fix(((mh.MaxTakakuMenseki(2, 2) - mh.JusikuKoyaMenseki(2, 2) - mh.JusikuKoyaMensekiTA2(3, 2)) * 100) + 0.5) / 100
            If mh.JusikuKaiMenseki2(0, 3) = 0 Then GoTo SkipInsatu13
        End If
        ' The row label is chosen per bpn; the value and product columns reuse the first row's
        ' layout.
        If bpn = 1 Then
            btV = ml.OJI
        ElseIf bpn = 2 Then
            btV = ml.OJj
        End If
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 6
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        btV = Format(Kai(0), ml.KFA)
        btV = Space(10 - Len(btV)) & btV

        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 35 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        ' Multiplier index 1 is used for this row instead of index 0.
        If bpn = 1 Then
            btV = mh.SonotaJisinRyoku(1, 1)
        ElseIf bpn = 2 Then
            btV = mh.SonotaJisinRyoku(2, 1)
        End If
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 49 - (textSize.Width / 2)
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        btV = ml.Οщ
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 76 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        If bpn = 1 Then
            btV = Format(Fix(mh.SonotaJisinRyoku(1, 1) * Kai(0) * 1000) / 1000, ml.KFA) '耐力
        ElseIf bpn = 2 Then
            btV = Format(Fix(mh.SonotaJisinRyoku(2, 1) * Kai(0) * 1000) / 1000, ml.KFA) '耐力
        End If
        btV = Space(10 - Len(btV)) & btV
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
' Right half of the second row, drawn only when the column-2 area is non-zero.
SkipInsatu13:
        If bpn = 1 Then
            If mh.JusikuKaiMenseki1(0, 2) = 0 Then GoTo SkipInsatu14
            btV = ml.OJI
        ElseIf bpn = 2 Then
            If mh.JusikuKaiMenseki2(0, 2) = 0 Then GoTo SkipInsatu14
            btV = ml.OJj
        End If
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 97
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        btV = Format(Kai(1), ml.KFA)
        btV = Space(10 - Len(btV)) & btV

        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 126 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        If bpn = 1 Then
            btV = mh.SonotaJisinRyoku(1, 1)
        ElseIf bpn = 2 Then
            btV = mh.SonotaJisinRyoku(2, 1)
        End If
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 139 - (textSize.Width / 2)
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        btV = ml.Οщ
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 167 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        If bpn = 1 Then
            btV = Format(Fix(mh.SonotaJisinRyoku(1, 1) * Kai(1) * 1000) / 1000, ml.KFA) '耐力
        ElseIf bpn = 2 Then
            btV = Format(Fix(mh.SonotaJisinRyoku(2, 1) * Kai(1) * 1000) / 1000, ml.KFA) '耐力
        End If
        btV = Space(10 - Len(btV)) & btV
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
' The 4-unit advance is applied only when the second row was not skipped.
SkipInsatu14:
        bqx = bqx + 4
' Third row, reached only by bpn 1: bpn 3 jumped to SkipInsatu4 earlier and bpn 2 fails this test.
' It uses the second area row JusikuKaiMenseki1(1, n) and multiplier index 2.
SkipInsatu02:
        If bpn <> 2 Then
            If bpn = 1 Then
                If mh.JusikuKaiMenseki1(1, 3) = 0 And mh.JusikuKaiMenseki1(1, 2) = 0 Then GoTo SkipInsatu4
                ' Here only KoyaMenseki is subtracted, without the two TA1 deductions used by the
                ' first two rows.
                Kai(0) = Fix(((mh.MaxTakakuMenseki(1, 3) - mh.JusikuKoyaMenseki(1, 3)) * 100) + 0.5) / 100
                Kai(1) = Fix(((mh.MaxTakakuMenseki(1, 2) - mh.JusikuKoyaMenseki(1, 2)) * 100) + 0.5) / 100
                If mh.JusikuKaiMenseki1(1, 3) = 0 Then GoTo SkipInsatu23
            End If
            btV = ml.OJk
            textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
            xx = mh.PLeft + 6
            yy = bqx - (textSize.Height / 2)
            g.DrawString(btV, myfont, Brushes.Black, xx, yy)

            btV = Format(Kai(0), ml.KFA)
            btV = Space(10 - Len(btV)) & btV

            textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
            xx = mh.PLeft + 35 - textSize.Width
            yy = bqx - (textSize.Height / 2)
            g.DrawString(btV, myfont, Brushes.Black, xx, yy)

            ' Unlike the other rows, the multiplier is padded to 8 characters and right-aligned at
            ' 52 rather than centered on 49.
            btV = mh.SonotaJisinRyoku(1, 2)
            btV = Space(8 - Len(btV)) & btV
            textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
            xx = mh.PLeft + 52 - textSize.Width
            yy = bqx - (textSize.Height / 2)
            g.DrawString(btV, myfont, Brushes.Black, xx, yy)

            btV = ml.Οщ
            textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
            xx = mh.PLeft + 76 - textSize.Width
            yy = bqx - (textSize.Height / 2)
            btV = Format(Fix(mh.SonotaJisinRyoku(1, 2) * Kai(0) * 1000) / 1000, ml.KFA) '耐力
            btV = Space(10 - Len(btV)) & btV
            g.DrawString(btV, myfont, Brushes.Black, xx, yy)
' Right half of the third row.
SkipInsatu23:
            ' The empty Then branch leaves the right half blank when the column-2 area of that row
            ' is zero.
            If mh.JusikuKaiMenseki1(1, 2) = 0 Then
            Else
                btV = ml.OJk
                textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
                xx = mh.PLeft + 97
                yy = bqx - (textSize.Height / 2)
                g.DrawString(btV, myfont, Brushes.Black, xx, yy)

                btV = Format(Kai(1), ml.KFA)
                btV = Space(10 - Len(btV)) & btV

                textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
                xx = mh.PLeft + 126 - textSize.Width
                yy = bqx - (textSize.Height / 2)
                g.DrawString(btV, myfont, Brushes.Black, xx, yy)

                btV = mh.SonotaJisinRyoku(1, 2)
                btV = Space(8 - Len(btV)) & btV
                textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
                xx = mh.PLeft + 143 - textSize.Width
                yy = bqx - (textSize.Height / 2)
                g.DrawString(btV, myfont, Brushes.Black, xx, yy)

                btV = ml.Οщ
                textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
                xx = mh.PLeft + 167 - textSize.Width
                yy = bqx - (textSize.Height / 2)
                btV = Format(Fix(mh.SonotaJisinRyoku(1, 2) * Kai(1) * 1000) / 1000, ml.KFA) '耐力
                btV = Space(10 - Len(btV)) & btV
                g.DrawString(btV, myfont, Brushes.Black, xx, yy)
            End If
            ' Advance after the third row. This runs even when only one half printed.
            bqx = bqx + 4
        End If
' Every bpn reaches this point. The row here shows the deducted amount itself, the same terms
' subtracted in the rows above, added together instead.
SkipInsatu4:
        '筋交耐力表
        If bpn = 1 Then
            ' bpn 1 adds the KoyaMenseki and both TA1 terms, bpn 2 adds KoyaMenseki and one TA2
            ' term, and bpn 3 uses KoyaMenseki alone.
            Kai(0) = mh.JusikuKoyaMenseki(1, 3) + mh.JusikuKoyaMensekiTA1(2, 3) + mh.JusikuKoyaMensekiTA1(3, 3)
            Kai(1) = mh.JusikuKoyaMenseki(1, 2) + mh.JusikuKoyaMensekiTA1(2, 2) + mh.JusikuKoyaMensekiTA1(3, 2)
        ElseIf bpn = 2 Then
            Kai(0) = mh.JusikuKoyaMenseki(2, 3) + mh.JusikuKoyaMensekiTA2(3, 3)
            Kai(1) = mh.JusikuKoyaMenseki(2, 2) + mh.JusikuKoyaMensekiTA2(3, 2)
        ElseIf bpn = 3 Then
            Kai(0) = mh.JusikuKoyaMenseki(3, 3)
            Kai(1) = mh.JusikuKoyaMenseki(3, 2)
        End If

        ' When both sums are zero, the row is omitted and the cursor does not move.
        If Kai(0) = 0 And Kai(1) = 0 Then

        Else
            If Kai(0) = 0 Then
            Else

                btV = ml.LJR
                textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
                xx = mh.PLeft + 6
                yy = bqx - (textSize.Height / 2)
                g.DrawString(btV, myfont, Brushes.Black, xx, yy)

                btV = Format(Kai(0), ml.KFA)
                btV = Space(10 - Len(btV)) & btV

                textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
                xx = mh.PLeft + 35 - textSize.Width
                yy = bqx - (textSize.Height / 2)
                g.DrawString(btV, myfont, Brushes.Black, xx, yy)

                If bpn = 1 Then
                    ' The multiplier comes from the highest area row with a non-zero value.
                    ' Example: if JusikuKaiMenseki1(0, 3) is non-zero and (1, 3) is zero, index 1
                    ' is used; if (1, 3) is non-zero, index 2 is used regardless of row 0.
                    If mh.JusikuKaiMenseki1(0, 3) = 0 And mh.JusikuKaiMenseki1(1, 3) = 0 Then
                        btV = mh.SonotaJisinRyoku(1, 0)
                    ElseIf mh.JusikuKaiMenseki1(1, 3) = 0 Then
                        btV = mh.SonotaJisinRyoku(1, 1)
                    Else
                        btV = mh.SonotaJisinRyoku(1, 2)
                    End If
                ElseIf bpn = 2 Then
                    ' bpn 2 has only two tiers: index 0 when its row-0 area is zero, otherwise
                    ' index 1.
                    If mh.JusikuKaiMenseki2(0, 3) = 0 Then
                        btV = mh.SonotaJisinRyoku(2, 0)
                    Else
                        btV = mh.SonotaJisinRyoku(2, 1)
                    End If
                ElseIf bpn = 3 Then
                    btV = mh.JisinRyoku(bpn)
                End If
                textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
                xx = mh.PLeft + 49 - (textSize.Width / 2)
                yy = bqx - (textSize.Height / 2)
                g.DrawString(btV, myfont, Brushes.Black, xx, yy)

                btV = ml.Οщ
                textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
                xx = mh.PLeft + 76 - textSize.Width
                yy = bqx - (textSize.Height / 2)
                If bpn = 1 Then
                    If mh.JusikuKaiMenseki1(0, 3) = 0 And mh.JusikuKaiMenseki1(1, 3) = 0 Then
                        btV = Format(Fix(mh.SonotaJisinRyoku(1, 0) * Kai(0) * 1000) / 1000, ml.KFA)
                    ElseIf mh.JusikuKaiMenseki1(1, 3) = 0 Then
                        btV = Format(Fix(mh.SonotaJisinRyoku(1, 1) * Kai(0) * 1000) / 1000, ml.KFA)
                    Else
                        btV = Format(Fix(mh.SonotaJisinRyoku(1, 2) * Kai(0) * 1000) / 1000, ml.KFA)
                    End If
                ElseIf bpn = 2 Then
                    If mh.JusikuKaiMenseki2(0, 3) = 0 Then
                        btV = Format(Fix(mh.SonotaJisinRyoku(2, 0) * Kai(0) * 1000) / 1000, ml.KFA)
                    Else
                        btV = Format(Fix(mh.SonotaJisinRyoku(2, 1) * Kai(0) * 1000) / 1000, ml.KFA)
                    End If
                ElseIf bpn = 3 Then
                    btV = Format(Fix(mh.JisinRyoku(bpn) * Kai(0) * 1000) / 1000, ml.KFA) '耐力
                End If
                btV = Space(10 - Len(btV)) & btV
                g.DrawString(btV, myfont, Brushes.Black, xx, yy)
            End If

            ' Right half of the deduction row. It follows the same tier rule but tests the
            ' column-2 areas instead.
            If Kai(1) = 0 Then
            Else

                btV = ml.LJR
                textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
                xx = mh.PLeft + 97
                yy = bqx - (textSize.Height / 2)
                g.DrawString(btV, myfont, Brushes.Black, xx, yy)

                btV = Format(Kai(1), ml.KFA)
                btV = Space(10 - Len(btV)) & btV

                textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
                xx = mh.PLeft + 126 - textSize.Width
                yy = bqx - (textSize.Height / 2)
                g.DrawString(btV, myfont, Brushes.Black, xx, yy)


                If bpn = 1 Then
                    If mh.JusikuKaiMenseki1(0, 2) = 0 And mh.JusikuKaiMenseki1(1, 2) = 0 Then
                        btV = mh.SonotaJisinRyoku(1, 0)
                    ElseIf mh.JusikuKaiMenseki1(1, 2) = 0 Then
                        btV = mh.SonotaJisinRyoku(1, 1)
                    Else
                        btV = mh.SonotaJisinRyoku(1, 2)
                    End If
                ElseIf bpn = 2 Then
                    If mh.JusikuKaiMenseki2(0, 2) = 0 Then
                        btV = mh.SonotaJisinRyoku(2, 0)
                    Else
                        btV = mh.SonotaJisinRyoku(2, 1)
                    End If
                ElseIf bpn = 3 Then
                    btV = mh.JisinRyoku(bpn)
                End If
                textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
                xx = mh.PLeft + 139 - (textSize.Width / 2)
                yy = bqx - (textSize.Height / 2)
                g.DrawString(btV, myfont, Brushes.Black, xx, yy)


                btV = ml.Οщ
                textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
                xx = mh.PLeft + 167 - textSize.Width
                yy = bqx - (textSize.Height / 2)

                If bpn = 1 Then
                    If mh.JusikuKaiMenseki1(0, 2) = 0 And mh.JusikuKaiMenseki1(1, 2) = 0 Then
                        btV = Format(Fix(mh.SonotaJisinRyoku(1, 0) * Kai(1) * 1000) / 1000, ml.KFA)
                    ElseIf mh.JusikuKaiMenseki1(1, 2) = 0 Then
                        btV = Format(Fix(mh.SonotaJisinRyoku(1, 1) * Kai(1) * 1000) / 1000, ml.KFA)
                    Else
                        btV = Format(Fix(mh.SonotaJisinRyoku(1, 2) * Kai(1) * 1000) / 1000, ml.KFA)
                    End If
                ElseIf bpn = 2 Then
                    If mh.JusikuKaiMenseki2(0, 2) = 0 Then
                        btV = Format(Fix(mh.SonotaJisinRyoku(2, 0) * Kai(1) * 1000) / 1000, ml.KFA) '耐力
                    Else
                        btV = Format(Fix(mh.SonotaJisinRyoku(2, 1) * Kai(1) * 1000) / 1000, ml.KFA) '耐力
                    End If
                ElseIf bpn = 3 Then
                    btV = Format(Fix(mh.JisinRyoku(bpn) * Kai(1) * 1000) / 1000, ml.KFA) '耐力
                End If
                btV = Space(10 - Len(btV)) & btV
                g.DrawString(btV, myfont, Brushes.Black, xx, yy)

            End If
            ' Advance only after a deduction row was actually drawn.
            bqx = bqx + 4
        End If
        ' Totals row: the same label on both halves, followed by the unadjusted MaxTakakuMenseki
        ' values and the required values.
        btV = ml.OJm
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 6
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 97
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        ' The raw MaxTakakuMenseki value is formatted here without the two-decimal rounding
        ' applied to the summary rows.
        btV = Format(mh.MaxTakakuMenseki(bpn, 3), ml.KFA)
        btV = Space(10 - Len(btV)) & btV
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 35 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        '必要壁量壁倍率
        btV = Format(mh.MaxTakakuMenseki(bpn, 2), ml.KFA)
        btV = Space(10 - Len(btV)) & btV
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 126 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        ' X index 1 pairs with column 3 on the left and X index 0 with column 2 on the right, the
        ' same pairing used by the zeroing at the top. A half with zero area therefore prints 0
        ' here.
        btV = Format(mh.HituyoKabe1P4X(bpn, 1), ml.KFA)
        btV = Space(10 - Len(btV)) & btV
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 76 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        btV = Format(mh.HituyoKabe1P4X(bpn, 0), ml.KFA)
        btV = Space(10 - Len(btV)) & btV
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 167 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        bqx = bqx + 3
        '');線
        g.DrawLine(myPen, mh.PLeft, bqx, mh.PLeft + 181, bqx)
        bqx = bqx + 3
        ' Heading for the per-entry list, centered in each half at 45 and 136.
        btV = ml.LZP
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 45 - (textSize.Width / 2)
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        xx = mh.PLeft + 136 - (textSize.Width / 2)
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        bqx = bqx + 3
        '');線
        g.DrawLine(myPen, mh.PLeft, bqx, mh.PLeft + 181, bqx)
        bqx = bqx + 3
        ' Two lines of column headings for the list. The first line right-aligns at 19, 37, 56 and
        ' 76 and their right-half counterparts; the second line at 728 uses anchors 19, 56 and 76.
        btV = ml.KFX
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 19 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        xx = mh.PLeft + 110 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        btV = ml.OJn
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 37 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        xx = mh.PLeft + 128 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        btV = ml.OKU
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 56 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        xx = mh.PLeft + 147 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        btV = ml.OJo
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 76 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        xx = mh.PLeft + 167 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        bqx = bqx + 3

        btV = ml.LSC
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 19 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        xx = mh.PLeft + 110 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        btV = ml.OJp
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 56 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        xx = mh.PLeft + 147 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        btV = ml.OJp
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 76 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        xx = mh.PLeft + 167 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        bqx = bqx + 3

        '');線
        g.DrawLine(myPen, mh.PLeft, bqx, mh.PLeft + 181, bqx)

        ' Moves the cursor up 2 because list rows are placed by their top edge at bqx + px * 3, so
        ' the first row starts 1 unit below the rule.
        bqx = bqx - 2

        ' One row per left-half entry, taken from the UX array chosen by bpn. A zero count in bqr
        ' draws nothing. Row px is placed 3 * px units down. Example: px = 1 is 3 units below the
        ' adjusted cursor, px = 2 is 6.
        For px = 1 To bqr(bpn)
            If bpn = 1 Then
                ' Column 0 is divided by 1000 and formatted with ml.LMT, then padded to 10
                ' characters and right-aligned at 19.
                btV = Format(mh.KabeJusokuData1UX(px, 0) / 1000, ml.LMT)
            End If
            If bpn = 2 Then
                btV = Format(mh.KabeJusokuData2UX(px, 0) / 1000, ml.LMT)
            End If
            If bpn = 3 Then
                btV = Format(mh.KabeJusokuData3UX(px, 0) / 1000, ml.LMT)
            End If
            btV = Space(10 - Len(btV)) & btV
            textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
            xx = mh.PLeft + 19 - textSize.Width
            yy = bqx + px * 3
            g.DrawString(btV, myfont, Brushes.Black, xx, yy)

            ' These resets matter for bpn 3: no branch below assigns btV for it, so its second
            ' column prints only padding and ml.LMe, and it never gets a marker.
            btV = ""
            mojiretu = ""
            KabeKijun = 0
            If bpn = 1 Then
                ' Column 5 is read with Val. Only 1 to 20 is accepted, and it is shifted to 0 to
                ' 19 for use as a KabeYoso row index. Anything else, including 0 or empty, leaves
                ' KabeKijun at 0.
                ba = Val(mh.KabeJusokuData1UX(px, 5))
                If ba >= 1 And ba <= 20 Then
                    ba = ba - 1
                    ' A marker is considered when the TokusyuKabeJkeisanChk setting is on and
                    ' column 1 exceeds 5, or when KabeYoso column 13 exceeds column 6 for that
                    ' entry. VB's Or evaluates both sides.
                    If (mh.TokusyuKabeJkeisanChk = True And Val(mh.KabeJusokuData1UX(px, 1)) > 5) Or Val(mh.KabeYoso(ba, 13)) > Val(mh.KabeYoso(ba, 6)) Then
                        ' Both values are truncated to one decimal before comparing. Example: 6.45
                        ' against 6.4 compares 6.4 with 6.4 and gets no marker, while 6.5 against
                        ' 6.4 does get one.
                        If Fix(Val(mh.KabeJusokuData1UX(px, 1)) * 10) / 10 > Fix(Val(mh.KabeJusokuData1UX(px, 6)) * 10) / 10 Then
                            KabeKijun = Val(mh.KabeJusokuData1UX(px, 5))
                        End If
                    End If
                End If

                btV = Format(mh.KabeJusokuData1UX(px, 1), ml.KFA)
            End If
            If bpn = 2 Then
                ba = Val(mh.KabeJusokuData2UX(px, 5))
                If ba >= 1 And ba <= 20 Then
                    ba = ba - 1
                    If (mh.TokusyuKabeJkeisanChk = True And Val(mh.KabeJusokuData2UX(px, 1)) > 5) Or Val(mh.KabeYoso(ba, 13)) > Val(mh.KabeYoso(ba, 6)) Then
                        If Fix(Val(mh.KabeJusokuData2UX(px, 1)) * 10) / 10 > Fix(Val(mh.KabeJusokuData2UX(px, 6)) * 10) / 10 Then
                            KabeKijun = Val(mh.KabeJusokuData2UX(px, 5))
                        End If
                    End If
                End If

                btV = Format(mh.KabeJusokuData2UX(px, 1), ml.KFA)
            End If

            ' KabeKijun 1 to 20 picks one of twenty marker texts. Setting tu = 10 records that at
            ' least one row got a marker; tu is never reset in the loops.
            If KabeKijun > 0 Then
                If KabeKijun = 1 Then mojiretu = ml.OWV
                If KabeKijun = 2 Then mojiretu = ml.OWW
                If KabeKijun = 3 Then mojiretu = ml.OWX
                If KabeKijun = 4 Then mojiretu = ml.OWY
                If KabeKijun = 5 Then mojiretu = ml.TRD
                If KabeKijun = 6 Then mojiretu = ml.OWZ
                If KabeKijun = 7 Then mojiretu = ml.OXA
                If KabeKijun = 8 Then mojiretu = ml.OXB
                If KabeKijun = 9 Then mojiretu = ml.OXC
                If KabeKijun = 10 Then mojiretu = ml.OXD
                If KabeKijun = 11 Then mojiretu = ml.OXE
                If KabeKijun = 12 Then mojiretu = ml.OXF
                If KabeKijun = 13 Then mojiretu = ml.KRO
                If KabeKijun = 14 Then mojiretu = ml.OXG
                If KabeKijun = 15 Then mojiretu = ml.OXH
                If KabeKijun = 16 Then mojiretu = ml.OXI
                If KabeKijun = 17 Then mojiretu = ml.OXJ
                If KabeKijun = 18 Then mojiretu = ml.KRL
                If KabeKijun = 19 Then mojiretu = ml.OXK
                If KabeKijun = 20 Then mojiretu = ml.OXL
                tu = 10
            End If

            ' Padding and measuring happen before the ml.LMe and marker suffix is appended at 835.
            ' The number's right edge therefore aligns at 37, and the suffix extends to the right
            ' without shifting the number.
            btV = Space(10 - Len(btV)) & btV
            textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
            xx = mh.PLeft + 37 - textSize.Width
            yy = bqx + px * 3
            btV = btV & ml.LMe & mojiretu
            g.DrawString(btV, myfont, Brushes.Black, xx, yy)

            ' An entry whose column 4 equals 7 shows the fixed text ml.Μр in place of column 2
            ' divided by 10.
            If bpn = 1 Then
                If mh.KabeJusokuData1UX(px, 4) = 7 Then
                    btV = ml.Μр
                Else
                    btV = Format(mh.KabeJusokuData1UX(px, 2) / 10, ml.KFA)
                End If
            End If
            If bpn = 2 Then
                If mh.KabeJusokuData2UX(px, 4) = 7 Then
                    btV = ml.Μр
                Else
                    btV = Format(mh.KabeJusokuData2UX(px, 2) / 10, ml.KFA)
                End If
            End If
            If bpn = 3 Then
                If mh.KabeJusokuData3UX(px, 4) = 7 Then
                    btV = ml.Μр
                Else
                    btV = Format(mh.KabeJusokuData3UX(px, 2) / 10, ml.KFA)
                End If
            End If
            ' This padding counts with mh.StringByteLength.LenB rather than Len, unlike the other columns.
            btV = Space(10 - mh.StringByteLength.LenB(btV)) & btV
            textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
            ' Right-aligned at 56, using the byte-length padding noted just above.
            xx = mh.PLeft + 56 - textSize.Width
            yy = bqx + px * 3
            g.DrawString(btV, myfont, Brushes.Black, xx, yy)

            ' Column 3 is right-aligned at 76 and gets the same ml.LMe and marker suffix as column
            ' 1, so a marked entry shows the marker twice.
            btV = ""
            If bpn = 1 Then btV = Format(mh.KabeJusokuData1UX(px, 3), ml.KFA)
            If bpn = 2 Then btV = Format(mh.KabeJusokuData2UX(px, 3), ml.KFA)
            If bpn = 3 Then btV = Format(mh.KabeJusokuData3UX(px, 3), ml.KFA)
            btV = Space(10 - Len(btV)) & btV
            textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
            xx = mh.PLeft + 76 - textSize.Width
            yy = bqx + px * 3
            btV = btV & ml.LMe & mojiretu
            g.DrawString(btV, myfont, Brushes.Black, xx, yy)


        Next

        ' Right-half list from the DX arrays, with its own count bqs. It repeats the left-half
        ' logic with every anchor moved: 19 to 110, 37 to 128, 56 to 147 and 76 to 167.
        For px = 1 To bqs(bpn)
            If bpn = 1 Then
                btV = Format(mh.KabeJusokuData1DX(px, 0) / 1000, ml.LMT)
            End If
            If bpn = 2 Then
                btV = Format(mh.KabeJusokuData2DX(px, 0) / 1000, ml.LMT)
            End If
            If bpn = 3 Then
                btV = Format(mh.KabeJusokuData3DX(px, 0) / 1000, ml.LMT)
            End If
            btV = Space(10 - Len(btV)) & btV
            textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
            xx = mh.PLeft + 110 - textSize.Width
            yy = bqx + px * 3
            g.DrawString(btV, myfont, Brushes.Black, xx, yy)
            btV = ""
            mojiretu = ""
            KabeKijun = 0

            ' Same marker rule as the left list; a marker here also sets tu.
            If bpn = 1 Then
                ba = Val(mh.KabeJusokuData1DX(px, 5))
                If ba >= 1 And ba <= 20 Then
                    ba = ba - 1
                    If (mh.TokusyuKabeJkeisanChk = True And Val(mh.KabeJusokuData1DX(px, 1)) > 5) Or Val(mh.KabeYoso(ba, 13)) > Val(mh.KabeYoso(ba, 6)) Then
                        If Fix(Val(mh.KabeJusokuData1DX(px, 1)) * 10) / 10 > Fix(Val(mh.KabeJusokuData1DX(px, 6)) * 10) / 10 Then
                            KabeKijun = Val(mh.KabeJusokuData1DX(px, 5))
                        End If
                    End If
                End If

                btV = Format(mh.KabeJusokuData1DX(px, 1), ml.KFA)
            End If
            If bpn = 2 Then
                ba = Val(mh.KabeJusokuData2DX(px, 5))
                If ba >= 1 And ba <= 20 Then
                    ba = ba - 1
                    If (mh.TokusyuKabeJkeisanChk = True And Val(mh.KabeJusokuData2DX(px, 1)) > 5) Or Val(mh.KabeYoso(ba, 13)) > Val(mh.KabeYoso(ba, 6)) Then
                        If Fix(Val(mh.KabeJusokuData2DX(px, 1)) * 10) / 10 > Fix(Val(mh.KabeJusokuData2DX(px, 6)) * 10) / 10 Then
                            KabeKijun = Val(mh.KabeJusokuData2DX(px, 5))
                        End If
                    End If
                End If
                btV = Format(mh.KabeJusokuData2DX(px, 1), ml.KFA)
            End If

            If KabeKijun > 0 Then
                If KabeKijun = 1 Then mojiretu = ml.OWV
                If KabeKijun = 2 Then mojiretu = ml.OWW
                If KabeKijun = 3 Then mojiretu = ml.OWX
                If KabeKijun = 4 Then mojiretu = ml.OWY
                If KabeKijun = 5 Then mojiretu = ml.TRD
                If KabeKijun = 6 Then mojiretu = ml.OWZ
                If KabeKijun = 7 Then mojiretu = ml.OXA
                If KabeKijun = 8 Then mojiretu = ml.OXB
                If KabeKijun = 9 Then mojiretu = ml.OXC
                If KabeKijun = 10 Then mojiretu = ml.OXD
                If KabeKijun = 11 Then mojiretu = ml.OXE
                If KabeKijun = 12 Then mojiretu = ml.OXF
                If KabeKijun = 13 Then mojiretu = ml.KRO
                If KabeKijun = 14 Then mojiretu = ml.OXG
                If KabeKijun = 15 Then mojiretu = ml.OXH
                If KabeKijun = 16 Then mojiretu = ml.OXI
                If KabeKijun = 17 Then mojiretu = ml.OXJ
                If KabeKijun = 18 Then mojiretu = ml.KRL
                If KabeKijun = 19 Then mojiretu = ml.OXK
                If KabeKijun = 20 Then mojiretu = ml.OXL
                tu = 10
            End If

            ' The number is measured before the suffix is appended, so it right-aligns at 128 with
            ' the suffix hanging past it.
            btV = Space(10 - Len(btV)) & btV
            textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
            xx = mh.PLeft + 128 - textSize.Width
            yy = bqx + px * 3
            btV = btV & ml.LMe & mojiretu
            g.DrawString(btV, myfont, Brushes.Black, xx, yy)


            ' Column 4 equal to 7 again swaps in ml.Μр.
            If bpn = 1 Then
                If mh.KabeJusokuData1DX(px, 4) = 7 Then
                    btV = ml.Μр
                Else
                    btV = Format(mh.KabeJusokuData1DX(px, 2) / 10, ml.KFA)
                End If

            End If
            If bpn = 2 Then
                If mh.KabeJusokuData2DX(px, 4) = 7 Then
                    btV = ml.Μр
                Else
                    btV = Format(mh.KabeJusokuData2DX(px, 2) / 10, ml.KFA)
                End If

            End If
            If bpn = 3 Then
                If mh.KabeJusokuData3DX(px, 4) = 7 Then
                    btV = ml.Μр
                Else
                    btV = Format(mh.KabeJusokuData3DX(px, 2) / 10, ml.KFA)
                End If

            End If
            btV = Space(10 - mh.StringByteLength.LenB(btV)) & btV
            textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
            xx = mh.PLeft + 147 - textSize.Width
            yy = bqx + px * 3
            g.DrawString(btV, myfont, Brushes.Black, xx, yy)

            btV = ""
            ' Column 3 of the right list, right-aligned at 167 and given the same suffix.
            If bpn = 1 Then btV = Format(mh.KabeJusokuData1DX(px, 3), ml.KFA)
            If bpn = 2 Then btV = Format(mh.KabeJusokuData2DX(px, 3), ml.KFA)
            If bpn = 3 Then btV = Format(mh.KabeJusokuData3DX(px, 3), ml.KFA)
            btV = Space(10 - Len(btV)) & btV
            textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
            xx = mh.PLeft + 167 - textSize.Width
            yy = bqx + px * 3
            btV = btV & ml.LMe & mojiretu
            g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        Next
        ' The list height follows the longer of the two halves. Example: bqr = 4 and bqs = 6 give
        ' px = 6.
        If bqr(bpn) < bqs(bpn) Then
            px = bqs(bpn)
        Else
            px = bqr(bpn)
        End If
        ' The rule goes 5 units plus 3 per row below the adjusted cursor. With px = 6 that is 23,
        ' which leaves 5 units under the top of the last row; with no rows it lands 3 units below
        ' the heading rule.
        bqx = bqx + 5 + (px * 3)
        '');線
        g.DrawLine(myPen, mh.PLeft, bqx, mh.PLeft + 181, bqx)
        bqx = bqx + 3
        ' Label for the row of summed values, drawn starting at 22 and 113.
        btV = ml.OKK
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 22
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        xx = mh.PLeft + 113
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        ' Summed values in the same X pairing as the totals row: index 1 on the left, index 0 on
        ' the right.
        btV = Format(mh.SumKabe1P4X(bpn, 1), ml.KFA)
        btV = Space(10 - Len(btV)) & btV
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 76 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        btV = Format(mh.SumKabe1P4X(bpn, 0), ml.KFA)
        btV = Space(10 - Len(btV)) & btV
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 167 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        bqx = bqx + 3
        '');線
        g.DrawLine(myPen, mh.PLeft, bqx, mh.PLeft + 181, bqx)
        bqx = bqx + 3
        ' Label for the final row, which prints the X ratios.
        btV = ml.OKL
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 22
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        xx = mh.PLeft + 113
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)

        ' These X ratios were set to zero at the top when the matching area column was zero.
        btV = Format(mh.JusokuRituX(bpn, 1), ml.KFA)
        btV = Space(10 - Len(btV)) & btV
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 76 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        btV = Format(mh.JusokuRituX(bpn, 0), ml.KFA)
        btV = Space(10 - Len(btV)) & btV
        textSize = g.MeasureString(btV, myfont, 1000, stringdrawFormat)
        xx = mh.PLeft + 167 - textSize.Width
        yy = bqx - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Black, xx, yy)
        bqx = bqx + 3

        ' bpa keeps the table's bottom y after the last row. The frame is drawn now, with the 0.3
        ' pen, because the height is only known at this point.
        bpa = bqx
        '壁線
        myPen.Width = 0.3
        '');線


        g.DrawLine(myPen, mh.PLeft + 91, ColumnLineTopY, mh.PLeft + 91, bqx)
        ' The outer sides run from the top rule saved in bqy, while the divider just above starts
        ' at ColumnLineTopY. The last call closes the bottom edge.
        g.DrawLine(myPen, mh.PLeft, bqy, mh.PLeft, bqx)
        g.DrawLine(myPen, mh.PLeft + 181, bqy, mh.PLeft + 181, bqx)
        g.DrawLine(myPen, mh.PLeft, bqx, mh.PLeft + 181, bqx)
        ' Back to the thin pen for anything drawn later with it.
        myPen.Width = 0.1

        ' The footnote needs the TokusyuKabeJkeisanChk setting plus the Jusoku50upChk entry for
        ' this bpn (index bpn - 1). The tu check below also requires that at least one list row
        ' got a marker.
        If (bpn = 1 And mh.TokusyuKabeJkeisanChk = True And mh.Jusoku50upChk(0) = True) OrElse (bpn = 2 And mh.TokusyuKabeJkeisanChk = True And mh.Jusoku50upChk(1) = True) OrElse (bpn = 3 And mh.TokusyuKabeJkeisanChk = True And mh.Jusoku50upChk(2) = True) Then
            If tu = 10 Then
                ' The footnote uses an 8-point font, placed 3 units below the frame.
                fontsize = 8
                myfont.Dispose()
                myfont = New Font(mh.InsatuFont, fontsize, FontStyle.Regular)
                bqx = bqx + 3

                btV = ml.Οъ
                ' A 3000-unit layout width keeps the longer footnote on one line. It is then
                ' right-aligned to PLeft + 180.
                textSize = g.MeasureString(btV, myfont, 3000, stringdrawFormat)
                xx = mh.PLeft + 180 - (textSize.Width)
                yy = bqx - (textSize.Height / 2)

                g.DrawString(btV, myfont, Brushes.Black, xx, yy)
                ' The 9-point font is recreated so that myfont holds a live font again before the
                ' shared cleanup at SkipInsatu5.
                fontsize = 9

                myfont.Dispose()
                myfont = New Font(mh.InsatuFont, fontsize, FontStyle.Regular)
            End If
        End If
' Normal exit path: the font, the pen and the StringFormat created in this method are disposed.
SkipInsatu5:
        myfont.Dispose()
        myPen.Dispose()
        stringdrawFormat.Dispose()
        ' Exit Sub prevents the normal path from running on into the error handler below.
        Exit Sub
' Error path. A large silver text is drawn at a fixed position, and the same resources are
' disposed.
ErrPrint:

        fontsize = 72
        myfont.Dispose()
        ' A 72-point bold font from the ml.Ό family is used, not mh.InsatuFont.
        myfont = New Font(ml.Ό, fontsize, FontStyle.Bold)
        btV = ml.Nxn
        textSize = g.MeasureString(btV, myfont, 5000, stringdrawFormat)
        ' x is centered on 105 without adding PLeft; y is centered 140 units below PTop.
        xx = 105 - (textSize.Width / 2)
        yy = mh.PTop + 140 - (textSize.Height / 2)
        g.DrawString(btV, myfont, Brushes.Silver, xx, yy)
        ' With no Resume, the method ends after this cleanup, and nothing that follows the failing
        ' line runs.
        myfont.Dispose()
        myPen.Dispose()
        stringdrawFormat.Dispose()


    End Sub
End Class
