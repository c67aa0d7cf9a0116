Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the whole results table into a bitmap on PictureBox1: title, four heading rows, one
    ''' row per wall line for X and then for Y, then the grid and a footer line.
    ''' </summary>
    Private Sub DrawKabeSenTable()

        ' Any failing statement below is skipped and drawing carries on with the values already in
        ' the variables, so one bad row or string never stops the rest of the table from being
        ' drawn.
        On Error Resume Next

        Dim i As Integer
        Dim b1 As Bitmap
        Dim f1 As Font
        Dim gg As Graphics
        ' j indexes wall lines in the current direction and data set, while k is reused both for
        ' the five span columns and for the 1-based scan over the SinData rows.
        Dim j, k As Integer
        Dim hh, ww As Single
        ' chh is the running y of the current row centre or horizontal rule. Because it is
        ' declared As Object, every addition and every DrawLine call that takes it is resolved at
        ' run time.
        Dim chh As Object
        ' saisho is set once to the top rule's y and is read again only by the vertical grid
        ' lines. It must not be reassigned between those two points.
        Dim saisho As Object
        ' msg holds the text of the step being drawn and keeps that value into the next step until
        ' it is reassigned.
        Dim msg As String = ""
        ' rrr walks the ListBox1 item indices. It runs downward for X blocks and upward for Y
        ' blocks.
        Dim rrr As Integer
        ' gycnt is the zero-based row number within one direction block. It is reset to 0 before
        ' each block, so row r is centred 17 * r px below that block's first row.
        Dim gycnt As Integer
        Dim sf As StringFormat
        ' textArea holds the size from the latest MeasureString call. Every horizontal or vertical
        ' centring below divides this size by 2 and floors it with Int.
        Dim textArea As SizeF
        ' offsety is given here as 674, so that the end point 10 + offsety matches the right-most
        ' vertical rule at 684.
        Dim offsety As Single


        ' f1 starts at 9 pt, switches to 14 pt bold for the title only, and goes back to 9 pt for
        ' everything else.
        f1 = New Font(ml.fontmeirio, 9, FontStyle.Regular)
        ' One default StringFormat is shared by every MeasureString call, so all measurements use
        ' the same layout rules.
        sf = New StringFormat

        ' The width is fixed at 720 while the height comes from the form; nothing here resizes the
        ' bitmap, so rows drawn below PictureBox1.Height are cut off.
        PictureBox1.Width = 720
        ' offsety serves as the length of every horizontal rule: from x = 10 to 684, which is the
        ' last grid line, 108 + 9 * 64.
        offsety = 674 * 1
        ' Each early exit disposes the 9 pt font first, because it is the only drawing object
        ' created by this point. No bitmap or Graphics exists yet.
        If PictureBox1.Width < 10 Then f1.Dispose() : Exit Sub
        If PictureBox1.Height < 10 Then f1.Dispose() : Exit Sub
        ' A new bitmap is made on each call, so the table is always drawn onto an empty image
        ' rather than over the previous one.
        b1 = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        ' The old image is detached before it is disposed, so PictureBox1 never holds a disposed
        ' image, even for a moment.
        Dim oldImage As Image = PictureBox1.Image
        PictureBox1.Image = b1
        If oldImage IsNot Nothing Then oldImage.Dispose()
        ' All drawing goes through gg onto the bitmap just assigned to PictureBox1.Image. The
        ' picture box shows the new bitmap as its image from here on.
        gg = Graphics.FromImage(PictureBox1.Image)
        ' AntiAliasGridFit smooths the text while keeping glyphs on pixel positions, so the small
        ' 9 pt figures stay legible.
        gg.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit

        '判定結果項目
        If mh.KaiHyoji = 0 Then
            ' KaiHyoji selects the title string here and also, further down, which data set fills
            ' the table. Both choices depend on the same value.
            msg = ml.lhq
        End If
        If mh.KaiHyoji = 1 Then
            msg = ml.lhr
        End If

        f1.Dispose()
        ' The 14 pt bold font is used only for the title. It replaces the 9 pt font just disposed,
        ' and is itself disposed right after the title is drawn.
        f1 = New Font(ml.fontmeirio, 14, FontStyle.Bold)
        ' The layout width of 1000 px caps the measured width, so a longer title would be measured
        ' as wrapped text.
        textArea = gg.MeasureString(msg, f1, 1000, sf)

        ' The title's left edge is at x = 44, the same x as the grid line that ends the label
        ' column.
        ww = 44
        ' Int floors half the text height, so the title is centred on y = 20 to the nearest pixel
        ' above.
        hh = 20 - Int(textArea.Height / 2)

        ' The title is the only heading drawn in red. Later red text appears only for the data-row
        ' verdict ml.mac.
        gg.DrawString(msg, f1, Brushes.Red, ww, hh)

        f1.Dispose()
        ' From this font onward, every string in the table is 9 pt regular.
        f1 = New Font(ml.fontmeirio, 9, FontStyle.Regular)

        ' saisho keeps the table's top edge, y = 40, for the vertical rules drawn at the end.
        chh = 40
        saisho = chh

        ' The top rule runs from x = 10 to 10 + 674 = 684 at y = 40, the same span used by every
        ' later horizontal rule.
        gg.DrawLine(Pens.Black, 10, chh, 10 + offsety, chh)

        ' Heading rows are 14 px apart, four of them, so the second rule falls at 40 + 5 * 14 =
        ' 110.
        chh = chh + 14

        'スパン項目
        msg = ml.lrh
        ' Label-column text is centred on x = 27, midway between the vertical rules at 10 and 44.
        ' This row's centre is y = 54.
        textArea = gg.MeasureString(msg, f1, 1000, sf)
        ww = 27 - Int(textArea.Width / 2)
        hh = chh - Int(textArea.Height / 2)
        ' With a measured width of 30, for example, the label starts at 27 - 15 = 12, just inside
        ' the left rule.
        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

        'スパン項目
        For i = 0 To 9
            ' Each heading loop picks its string from i by separate If tests. Exactly one test
            ' matches each i from 0 to 9, so msg is always set before it is measured.
            If i = 0 Then msg = ml.lri
            If i = 1 Then msg = ml.lrj
            If i = 2 Then msg = ml.lrk
            If i = 3 Then msg = ml.lrl
            If i = 4 Then msg = ml.lrm
            If i = 5 Then msg = ml.lrn
            If i = 6 Then msg = ml.lsd
            If i = 7 Then msg = ml.lse
            If i = 8 Then msg = ml.lsf
            If i = 9 Then msg = ml.lsg
            textArea = gg.MeasureString(msg, f1, 1000, sf)
            ' Heading text is centred on 76 + 64 * i, the middle of column i: 76 for the first
            ' column, 652 for the last.
            ww = 76 + i * 64 - Int(textArea.Width / 2)
            hh = chh - Int(textArea.Height / 2)
            ' Headings are drawn in black at their centred positions. Only the row y differs
            ' between the four heading loops.
            gg.DrawString(msg, f1, Brushes.Black, ww, hh)
        Next i

        ' The second heading row is centred on y = 68.
        chh = chh + 14

        '断面階項目
        msg = ml.lmi
        textArea = gg.MeasureString(msg, f1, 1000, sf)
        ' This is the second label-column entry, centred on x = 27 like the first, in the row at y
        ' = 68.
        ww = 27 - Int(textArea.Width / 2)
        hh = chh - Int(textArea.Height / 2)
        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

        'サブスト項目
        For i = 0 To 9
            ' Columns 1 and 9 both take ml.lzo in this row, so the same heading appears twice.
            If i = 0 Then msg = ml.lzn
            If i = 1 Then msg = ml.lzo
            If i = 2 Then msg = ml.kyx
            If i = 3 Then msg = ml.lzp
            If i = 4 Then msg = ml.θ
            If i = 5 Then msg = ml.lzq
            If i = 6 Then msg = ml.tqi
            If i = 7 Then msg = ml.lzr
            If i = 8 Then msg = ml.lzs
            ' Column 9 is also where the data rows put the value from column 10 and the verdict
            ' mark.
            If i = 9 Then msg = ml.lzo
            textArea = gg.MeasureString(msg, f1, 1000, sf)
            ww = 76 + i * 64 - Int(textArea.Width / 2)
            hh = chh - Int(textArea.Height / 2)
            gg.DrawString(msg, f1, Brushes.Black, ww, hh)
        Next i

        ' The third heading row is centred on y = 82 and has no label-column entry.
        chh = chh + 14

        'ブレース
        For i = 0 To 9
            ' Column 0's third-row heading sits over the line-name column. Columns 1 and 2 share
            ' ml.lzt.
            If i = 0 Then msg = ml.kxc 'ブレース 
            If i = 1 Then msg = ml.lzt
            If i = 2 Then msg = ml.lzt
            ' Columns 3 to 5 have no third-row heading.
            If i = 3 Then msg = ""
            If i = 4 Then msg = ""
            If i = 5 Then msg = ""
            If i = 6 Then msg = ml.lzu
            If i = 7 Then msg = ml.lzv
            If i = 8 Then msg = ml.lzw
            If i = 9 Then msg = ml.lzx
            textArea = gg.MeasureString(msg, f1, 1000, sf)
            ww = 76 + i * 64 - Int(textArea.Width / 2)
            hh = chh - Int(textArea.Height / 2)
            gg.DrawString(msg, f1, Brushes.Black, ww, hh)
        Next i

        ' The fourth heading row is centred on y = 96. The rule after it falls at 110, as noted
        ' above.
        chh = chh + 14

        'Ci項目
        For i = 0 To 9
            ' Column 0 shows ml.lnz, the same string that data rows draw beside the line name for
            ' codes 1 and 2. Columns 1 to 5 repeat ml.lzy over the five span values.
            If i = 0 Then msg = ml.lnz
            If i = 1 Then msg = ml.lzy
            If i = 2 Then msg = ml.lzy
            If i = 3 Then msg = ml.lzy
            If i = 4 Then msg = ml.lzy
            If i = 5 Then msg = ml.lzy
            If i = 6 Then msg = ml.lzz
            If i = 7 Then msg = ml.maa
            If i = 8 Then msg = ml.mab
            If i = 9 Then msg = ml.lsc
            textArea = gg.MeasureString(msg, f1, 1000, sf)
            ww = 76 + i * 64 - Int(textArea.Width / 2)
            hh = chh - Int(textArea.Height / 2)
            gg.DrawString(msg, f1, Brushes.Black, ww, hh)
        Next i

        chh = chh + 14

        ' This rule at y = 110 closes the heading block. Data rows begin 14 px below it.
        gg.DrawLine(Pens.Black, 10, chh, 10 + offsety, chh)

        ' KaiHyoji 0 draws the first data set and 1 the second; any other value leaves the title
        ' blank and draws only the heading rows and rules, with no vertical grid lines.
        If mh.KaiHyoji = 0 Then

            ' The first X data row is centred on y = 124, the next on 141, then 158, and so on in
            ' 17 px steps.
            chh = chh + 14

            '開口存在壁判定
            msg = ml.luw
            ' ml.luw labels the X block once, in the label column, level with the first X row
            ' only.
            textArea = gg.MeasureString(msg, f1, 1000, sf)
            ww = 27 - Int(textArea.Width / 2)
            hh = chh - Int(textArea.Height / 2)
            gg.DrawString(msg, f1, Brushes.Black, ww, hh)

            'X位置セット
            ListBox1.Items.Clear()
            ' The list is cleared first so that only the current block's coordinates are present.
            ' One item is added per wall line, duplicates included, so the item count always
            ' equals KabeSenCount1X.
            For j = 0 To mh.KabeSenCount1X - 1
                ' Each coordinate is stored as coordinate * 10 + 500000 and read back as (value -
                ' 500000) / 10; for example 910 becomes 509100 and -45 becomes 499550. Row order
                ' is the item order of ListBox1.
                ListBox1.Items.Add((mh.TairyokuKabeSen1X(j, 1) * 10) + 500000)
            Next j

            'ソート
            gycnt = 0
            ' X lines are read from the last ListBox1 item to the first, while Y lines are read
            ' from first to last, so the two directions are listed in opposite orders.
            For rrr = ListBox1.Items.Count - 1 To 0 Step -1
                ' Each item decodes back to a coordinate, and the full line array is scanned for
                ' exact equality. This inner scan is what turns item order into row order.
                For j = 0 To mh.KabeSenCount1X - 1
                    ' Every wall line whose coordinate equals this item's is drawn on row gycnt,
                    ' so lines that share a coordinate land on the same row, once for each of
                    ' their items.
                    If mh.TairyokuKabeSen1X(j, 1) = (Val(ListBox1.Items(rrr).ToString) - 500000) / 10 Then

                        ' Name precedence comes from the main form's menu. If 任意軸名 is checked it
                        ' wins; otherwise デフォルト is used; only if neither is checked is the
                        ' YJikumei setting consulted.
                        If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = True Then
                            ' Val reads only the leading number of the stored code. A code that is
                            ' zero or starts with a non-digit therefore gets a blank name without
                            ' SinData being searched.
                            If Val(mh.TairyokuKabeSen1X(j, 0)) > 0 Then
                                msg = ""
                                ' SinData is scanned from row 1 to SinCount inclusive, and row 0
                                ' is never examined. A SinCount of 0 skips the loop and leaves the
                                ' name blank.
                                For k = 1 To mh.SinCount
                                    ' X wall lines take names from SinData rows of type 2, and Y
                                    ' lines use type 1. When several rows match, the last one
                                    ' wins; when none does, the name is blank.
                                    If mh.SinData(k, 0) = 2 And mh.SinData(k, 9) = Val(mh.TairyokuKabeSen1X(j, 0)) Then
                                        ' Column 18 of the matching SinData row holds the display
                                        ' name, and column 9 holds the number matched against the
                                        ' line's code.
                                        msg = mh.SinData(k, 18)
                                    End If
                                Next k
                            Else
                                msg = ""
                            End If
                        ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked = True Then
                            ' The name is ml.kji followed by the stored code converted to text.
                            ' For example, a code of 3 gives ml.kji & "3".
                            msg = ml.kji & mh.TairyokuKabeSen1X(j, 0)
                        Else
                            ' X wall lines are named by the YJikumei setting and Y lines by
                            ' XJikumei; 0 prefixes ml.kji, 3 shows the stored code as is, and any
                            ' other value goes through JikumeiHenko.
                            If mh.YJikumei = 0 Then 'デフォルト
                                msg = ml.kji & mh.TairyokuKabeSen1X(j, 0)
                            ElseIf mh.YJikumei = 3 Then '符号
                                ' With YJikumei = 3, the stored code is drawn with no prefix.
                                msg = mh.TairyokuKabeSen1X(j, 0)
                            Else
                                ' JikumeiHoko and JikumeiSuji are both set before JikumeiHenko is
                                ' called, and JikuNameHen is read right after it; the direction
                                ' value is 2 here and 1 for Y lines.
                                mh.JikumeiHoko = 2 'X方向                    
                                mh.JikumeiSuji = mh.TairyokuKabeSen1X(j, 0)
                                mh.JikumeiHenko()
                                msg = mh.JikuNameHen
                            End If
                        End If

                        ' The line name is left-aligned at x = 54, 10 px right of the grid line at
                        ' 44, and vertically centred on this row's y.
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 54
                        ' For the third X row (gycnt = 2) with chh = 124, the centre is 124 + 34 =
                        ' 158, and a text height of 12 puts the top at 152.
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        ' Codes 1 and 2 in column 9 add the ml.lnz mark, right-aligned to end at x
                        ' = 98, 10 px inside the grid line at 108.
                        If mh.TairyokuKabeSen1X(j, 9) = 1 Or mh.TairyokuKabeSen1X(j, 9) = 2 Then
                            msg = ml.lnz 'Ci
                            textArea = gg.MeasureString(msg, f1, 1000, sf)
                            ' Because the mark is right-aligned, its end stays at x = 98 whatever
                            ' the width of ml.lnz.
                            ww = 98 - Int(textArea.Width)
                            hh = chh - Int(textArea.Height / 2) + gycnt * 17
                            gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                        End If

                        'スパン
                        For k = 0 To 4
                            ' Columns 2 to 6 of the line's entry become the five span texts, each
                            ' formatted with the pattern string ml.kfa.
                            If k = 0 Then msg = Format(mh.TairyokuKabeSen1X(j, 2), ml.kfa)
                            If k = 1 Then msg = Format(mh.TairyokuKabeSen1X(j, 3), ml.kfa)
                            If k = 2 Then msg = Format(mh.TairyokuKabeSen1X(j, 4), ml.kfa)
                            If k = 3 Then msg = Format(mh.TairyokuKabeSen1X(j, 5), ml.kfa)
                            If k = 4 Then msg = Format(mh.TairyokuKabeSen1X(j, 6), ml.kfa)

                            ' Strings.Space throws on a negative count, so text longer than 10
                            ' characters raises an error here; with Resume Next the padding is
                            ' skipped and the unpadded text is drawn.
                            msg = Space(10 - Len(msg)) & msg
                            textArea = gg.MeasureString(msg, f1, 1000, sf)
                            ' Right-aligned: x is the right edge minus the measured width. The
                            ' five span columns end at 162, 226, 290, 354 and 418, each 10 px left
                            ' of the grid line at 108 + 64 * (k + 1).
                            ww = 64 * k + 162 - Int(textArea.Width)
                            hh = chh - Int(textArea.Height / 2) + gycnt * 17
                            ' Span k is drawn in grid column k + 1, so the five values fill
                            ' columns 1 to 5 beneath the repeated ml.lzy heading.
                            gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                        Next k

                        'ブレース
                        If mh.TairyokuKabeSen1X(j, 7) = 1 Then msg = ml.lux
                        If mh.TairyokuKabeSen1X(j, 7) = 2 Then msg = ml.lqj
                        If mh.TairyokuKabeSen1X(j, 7) = 3 Then msg = ml.lqk
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ' Column 7's text is centred on x = 460, the middle of grid column 6
                        ' between the lines at 428 and 492.
                        ww = 460 - Int(textArea.Width / 2)
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        'Ci
                        If mh.TairyokuKabeSen1X(j, 8) = 0 Then
                            msg = ""
                        Else
                            msg = Format(mh.TairyokuKabeSen1X(j, 8), ml.kfa)
                        End If
                        msg = Space(10 - Len(msg)) & msg
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ' This value ends at x = 546, 10 px inside the grid line at 556 that
                        ' closes column 7.
                        ww = 546 - Int(textArea.Width)
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                        'ブレース2
                        If mh.TairyokuKabeSen1X(j, 9) = 1 Then msg = ml.lux
                        If mh.TairyokuKabeSen1X(j, 9) = 2 Then msg = ml.lqj
                        If mh.TairyokuKabeSen1X(j, 9) = 3 Then msg = ml.lqk
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ' This text is centred on x = 588, midway between the grid lines at 556
                        ' and 620.
                        ww = 588 - Int(textArea.Width / 2)
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        'サブスト
                        If mh.TairyokuKabeSen1X(j, 10) = 0 Then
                            msg = ""
                        Else
                            msg = Format(mh.TairyokuKabeSen1X(j, 10), ml.kfa)
                        End If
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 630
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        ' The verdict is decided from the same column 10 value just drawn, so a
                        ' blank value and a missing verdict always go together.
                        If mh.TairyokuKabeSen1X(j, 10) = 0 Then
                            msg = ""
                        Else
                            ' The limit 8 is inclusive: 8 passes in black, anything above it is
                            ' drawn in red with ml.mac. A zero value gets no verdict at all.
                            If mh.TairyokuKabeSen1X(j, 10) <= 8 Then
                                msg = ml.lva
                                textArea = gg.MeasureString(msg, f1, 1000, sf)
                                ' The verdict ends at x = 674, 10 px inside the right-most grid
                                ' line at 684, so it sits at the right end of the column whose
                                ' left end holds the value.
                                ww = 674 - Int(textArea.Width)
                                hh = chh - Int(textArea.Height / 2) + gycnt * 17
                                gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                            Else
                                msg = ml.mac
                                textArea = gg.MeasureString(msg, f1, 1000, sf)
                                ww = 674 - Int(textArea.Width)
                                hh = chh - Int(textArea.Height / 2) + gycnt * 17
                                gg.DrawString(msg, f1, Brushes.Red, ww, hh)
                            End If
                        End If

                    End If
                Next j
                ' gycnt advances once per item whether or not any line matched it, so the number
                ' of rows equals the item count.
                gycnt = gycnt + 1
            Next rrr

            ' Data rows are 17 px apart with the first centred on chh, and the rule sits 14 px
            ' below the last row's centre; three lines give 14 + 2 * 17 = 48. With no lines the
            ' block still takes one empty 14 px step.
            If mh.KabeSenCount1X - 1 >= 0 Then
                chh = chh + 14 + (mh.KabeSenCount1X - 1) * 17
            Else
                chh = chh + 14
            End If


            ' This rule separates the X block from the Y block. With three X lines it falls at 124
            ' + 48 = 172.
            gg.DrawLine(Pens.Black, 10, chh, 10 + offsety, chh)

            ' The first Y row is centred 14 px below the separating rule, for example at 186 when
            ' that rule is at 172.
            chh = chh + 14

            '開口存在壁判定
            msg = ml.lvb
            ' ml.lvb labels the Y block, in the same label-column position the X block uses for
            ' ml.luw.
            textArea = gg.MeasureString(msg, f1, 1000, sf)
            ww = 27 - Int(textArea.Width / 2)
            hh = chh - Int(textArea.Height / 2)
            gg.DrawString(msg, f1, Brushes.Black, ww, hh)

            'Y位置セット
            ListBox1.Items.Clear()
            ' The list is rebuilt from the Y coordinates using the same encoding, replacing the X
            ' items, which are no longer needed at this point.
            For j = 0 To mh.KabeSenCount1Y - 1
                ListBox1.Items.Add((mh.TairyokuKabeSen1Y(j, 1) * 10) + 500000)
            Next j

            'ソート
            gycnt = 0
            ' Y lines are read from first item to last, the reverse of the X block above;
            ' otherwise the steps match it.
            For rrr = 0 To ListBox1.Items.Count - 1
                For j = 0 To mh.KabeSenCount1Y - 1
                    ' The match works the same way as in the X block: the decoded item value must
                    ' equal the line's coordinate exactly.
                    If mh.TairyokuKabeSen1Y(j, 1) = (Val(ListBox1.Items(rrr).ToString) - 500000) / 10 Then

                        If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = True Then
                            If Val(mh.TairyokuKabeSen1Y(j, 0)) > 0 Then
                                msg = ""
                                For k = 1 To mh.SinCount
                                    ' Y lines search SinData rows whose column 0 is 1, rather than
                                    ' the 2 used for X lines.
                                    If mh.SinData(k, 0) = 1 And mh.SinData(k, 9) = Val(mh.TairyokuKabeSen1Y(j, 0)) Then
                                        msg = mh.SinData(k, 18)
                                    End If
                                Next k
                            Else
                                msg = ""
                            End If
                        ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked = True Then
                            ' Y names are prefixed with ml.kjh, where X names use ml.kji.
                            msg = ml.kjh & mh.TairyokuKabeSen1Y(j, 0)
                        Else
                            ' For Y lines the XJikumei setting decides the naming, with the same
                            ' three branches as the X block.
                            If mh.XJikumei = 0 Then 'デフォルト
                                msg = ml.kjh & mh.TairyokuKabeSen1Y(j, 0)
                            ElseIf mh.XJikumei = 3 Then '符号
                                msg = mh.TairyokuKabeSen1Y(j, 0)
                            Else
                                mh.JikumeiHoko = 1 'Y方向                    
                                mh.JikumeiSuji = mh.TairyokuKabeSen1Y(j, 0)
                                mh.JikumeiHenko()
                                msg = mh.JikuNameHen
                            End If
                        End If

                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 54
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        ' From this point on the Y row is laid out column for column like an X
                        ' row, centred on chh + 17 * gycnt.
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        If mh.TairyokuKabeSen1Y(j, 9) = 1 Or mh.TairyokuKabeSen1Y(j, 9) = 2 Then
                            msg = ml.lnz 'Ci
                            textArea = gg.MeasureString(msg, f1, 1000, sf)
                            ww = 98 - Int(textArea.Width)
                            hh = chh - Int(textArea.Height / 2) + gycnt * 17
                            gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                        End If

                        'スパン
                        For k = 0 To 4
                            If k = 0 Then msg = Format(mh.TairyokuKabeSen1Y(j, 2), ml.kfa)
                            If k = 1 Then msg = Format(mh.TairyokuKabeSen1Y(j, 3), ml.kfa)
                            If k = 2 Then msg = Format(mh.TairyokuKabeSen1Y(j, 4), ml.kfa)
                            If k = 3 Then msg = Format(mh.TairyokuKabeSen1Y(j, 5), ml.kfa)
                            If k = 4 Then msg = Format(mh.TairyokuKabeSen1Y(j, 6), ml.kfa)

                            ' The padding and right alignment match the X block, so Y span values
                            ' line up under the same column edges.
                            msg = Space(10 - Len(msg)) & msg
                            textArea = gg.MeasureString(msg, f1, 1000, sf)
                            ww = 64 * k + 162 - Int(textArea.Width)
                            hh = chh - Int(textArea.Height / 2) + gycnt * 17
                            gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                        Next k

                        'ブレース
                        If mh.TairyokuKabeSen1Y(j, 7) = 1 Then msg = ml.lux
                        If mh.TairyokuKabeSen1Y(j, 7) = 2 Then msg = ml.lqj
                        If mh.TairyokuKabeSen1Y(j, 7) = 3 Then msg = ml.lqk
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 460 - Int(textArea.Width / 2)
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        'Ci
                        If mh.TairyokuKabeSen1Y(j, 8) = 0 Then
                            msg = ""
                        Else
                            msg = Format(mh.TairyokuKabeSen1Y(j, 8), ml.kfa)
                        End If
                        msg = Space(10 - Len(msg)) & msg
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ' The Ci value is right-aligned to end at 546, as in the X rows.
                        ww = 546 - Int(textArea.Width)
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                        'ブレース2
                        If mh.TairyokuKabeSen1Y(j, 9) = 1 Then msg = ml.lux
                        If mh.TairyokuKabeSen1Y(j, 9) = 2 Then msg = ml.lqj
                        If mh.TairyokuKabeSen1Y(j, 9) = 3 Then msg = ml.lqk
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 588 - Int(textArea.Width / 2)
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        'サブスト
                        If mh.TairyokuKabeSen1Y(j, 10) = 0 Then
                            msg = ""
                        Else
                            msg = Format(mh.TairyokuKabeSen1Y(j, 10), ml.kfa)
                        End If
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 630
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        If mh.TairyokuKabeSen1Y(j, 10) = 0 Then
                            msg = ""
                        Else
                            ' The verdict threshold of 8 applies to Y lines in the same way as to
                            ' X lines.
                            If mh.TairyokuKabeSen1Y(j, 10) <= 8 Then
                                msg = ml.lva
                                textArea = gg.MeasureString(msg, f1, 1000, sf)
                                ww = 674 - Int(textArea.Width)
                                hh = chh - Int(textArea.Height / 2) + gycnt * 17
                                gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                            Else
                                msg = ml.mac
                                textArea = gg.MeasureString(msg, f1, 1000, sf)
                                ww = 674 - Int(textArea.Width)
                                hh = chh - Int(textArea.Height / 2) + gycnt * 17
                                gg.DrawString(msg, f1, Brushes.Red, ww, hh)
                            End If
                        End If
                    End If
                Next j
                gycnt = gycnt + 1
            Next rrr

            ' This is the Y block's row count turned into pixels. With two Y lines and chh = 186,
            ' the bottom rule lands at 186 + 14 + 17 = 217.
            If mh.KabeSenCount1Y - 1 >= 0 Then
                chh = chh + 14 + (mh.KabeSenCount1Y - 1) * 17
            Else
                chh = chh + 14
            End If

            ' This is the table's bottom rule. Its y is also the lower end of every vertical grid
            ' line.
            gg.DrawLine(Pens.Black, 10, chh, 10 + offsety, chh)

            'グリッド
            gg.DrawLine(Pens.Black, 10, saisho, 10, chh)
            ' The line at x = 44 closes the label column, which is 34 px wide between 10 and 44.
            gg.DrawLine(Pens.Black, 44, saisho, 44, chh)


            For i = 0 To 9
                ' For i = 0 to 9 this draws lines at 108, 172, …, 684, which gives twelve vertical
                ' lines in all, counting the two drawn just above.
                gg.DrawLine(Pens.Black, 108 + i * 64, saisho, 108 + i * 64, chh)
            Next i

            ' The footer line is centred 14 px below the bottom rule and lies outside the grid.
            chh = chh + 14

            ' ml.mad starts at x = 428, the left edge of column 6, 14 px below the table's bottom
            ' rule.
            msg = ml.mad
            textArea = gg.MeasureString(msg, f1, 1000, sf)
            ' x = 428 is the grid line that starts column 6, so the footer's left edge aligns with
            ' that column.
            ww = 428
            hh = chh - Int(textArea.Height / 2)
            gg.DrawString(msg, f1, Brushes.Black, ww, hh)

        ElseIf mh.KaiHyoji = 1 Then

            ' Same layout as the first data set, with KabeSenCount2X, KabeSenCount2Y,
            ' TairyokuKabeSen2X and TairyokuKabeSen2Y in place of the set-1 arrays.
            chh = chh + 14

            '開口存在壁判定
            msg = ml.luw
            textArea = gg.MeasureString(msg, f1, 1000, sf)
            ww = 27 - Int(textArea.Width / 2)
            hh = chh - Int(textArea.Height / 2)
            gg.DrawString(msg, f1, Brushes.Black, ww, hh)

            'X位置セット
            ListBox1.Items.Clear()
            ' The second data set is encoded into ListBox1 in the same way, from
            ' TairyokuKabeSen2X, replacing any items left by an earlier call.
            For j = 0 To mh.KabeSenCount2X - 1
                ListBox1.Items.Add((mh.TairyokuKabeSen2X(j, 1) * 10) + 500000)
            Next j

            'ソート
            gycnt = 0
            ' X lines of the second set are also read from the last item to the first.
            For rrr = ListBox1.Items.Count - 1 To 0 Step -1
                For j = 0 To mh.KabeSenCount2X - 1
                    ' The match is the same exact comparison of a decoded item against column 1
                    ' that set 1 uses.
                    If mh.TairyokuKabeSen2X(j, 1) = (Val(ListBox1.Items(rrr).ToString) - 500000) / 10 Then

                        If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = True Then
                            If Val(mh.TairyokuKabeSen2X(j, 0)) > 0 Then
                                msg = ""
                                For k = 1 To mh.SinCount
                                    ' In set 2, X lines again search SinData rows of type 2, and
                                    ' the last matching row supplies the name.
                                    If mh.SinData(k, 0) = 2 And mh.SinData(k, 9) = Val(mh.TairyokuKabeSen2X(j, 0)) Then
                                        msg = mh.SinData(k, 18)
                                    End If
                                Next k
                            Else
                                msg = ""
                            End If
                        ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked = True Then
                            msg = ml.kji & mh.TairyokuKabeSen2X(j, 0)
                        Else
                            If mh.YJikumei = 0 Then 'デフォルト
                                msg = ml.kji & mh.TairyokuKabeSen2X(j, 0)
                            ElseIf mh.YJikumei = 3 Then '符号
                                msg = mh.TairyokuKabeSen2X(j, 0)
                            Else
                                ' As in set 1, the X direction passes 2 to JikumeiHoko before
                                ' JikumeiHenko runs.
                                mh.JikumeiHoko = 2 'X方向                    
                                mh.JikumeiSuji = mh.TairyokuKabeSen2X(j, 0)
                                mh.JikumeiHenko()
                                msg = mh.JikuNameHen
                            End If
                        End If

                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 54
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        ' Codes 1 and 2 in column 9 add the ml.lnz mark, right-aligned to end at
                        ' 98.
                        If mh.TairyokuKabeSen2X(j, 9) = 1 Or mh.TairyokuKabeSen2X(j, 9) = 2 Then
                            msg = ml.lnz 'Ci
                            textArea = gg.MeasureString(msg, f1, 1000, sf)
                            ww = 98 - Int(textArea.Width)
                            hh = chh - Int(textArea.Height / 2) + gycnt * 17
                            gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                        End If

                        'スパン
                        For k = 0 To 4
                            If k = 0 Then msg = Format(mh.TairyokuKabeSen2X(j, 2), ml.kfa)
                            If k = 1 Then msg = Format(mh.TairyokuKabeSen2X(j, 3), ml.kfa)
                            If k = 2 Then msg = Format(mh.TairyokuKabeSen2X(j, 4), ml.kfa)
                            If k = 3 Then msg = Format(mh.TairyokuKabeSen2X(j, 5), ml.kfa)
                            If k = 4 Then msg = Format(mh.TairyokuKabeSen2X(j, 6), ml.kfa)

                            ' The spans are padded to 10 characters and then right-aligned to end
                            ' at 162 + 64 * k, as in set 1.
                            msg = Space(10 - Len(msg)) & msg
                            textArea = gg.MeasureString(msg, f1, 1000, sf)
                            ww = 64 * k + 162 - Int(textArea.Width)
                            hh = chh - Int(textArea.Height / 2) + gycnt * 17
                            gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                        Next k

                        'ブレース
                        If mh.TairyokuKabeSen2X(j, 7) = 1 Then msg = ml.lux
                        If mh.TairyokuKabeSen2X(j, 7) = 2 Then msg = ml.lqj
                        If mh.TairyokuKabeSen2X(j, 7) = 3 Then msg = ml.lqk
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 460 - Int(textArea.Width / 2)
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        'Ci
                        If mh.TairyokuKabeSen2X(j, 8) = 0 Then
                            msg = ""
                        Else
                            msg = Format(mh.TairyokuKabeSen2X(j, 8), ml.kfa)
                        End If
                        msg = Space(10 - Len(msg)) & msg
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 546 - Int(textArea.Width)
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                        'ブレース2
                        If mh.TairyokuKabeSen2X(j, 9) = 1 Then msg = ml.lux
                        If mh.TairyokuKabeSen2X(j, 9) = 2 Then msg = ml.lqj
                        If mh.TairyokuKabeSen2X(j, 9) = 3 Then msg = ml.lqk
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 588 - Int(textArea.Width / 2)
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        'サブスト
                        If mh.TairyokuKabeSen2X(j, 10) = 0 Then
                            msg = ""
                        Else
                            msg = Format(mh.TairyokuKabeSen2X(j, 10), ml.kfa)
                        End If
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 630
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        If mh.TairyokuKabeSen2X(j, 10) = 0 Then
                            msg = ""
                        Else
                            ' A value above 8 draws ml.mac in red, and 8 or less draws ml.lva in
                            ' black, both ending at 674.
                            If mh.TairyokuKabeSen2X(j, 10) <= 8 Then
                                msg = ml.lva
                                textArea = gg.MeasureString(msg, f1, 1000, sf)
                                ww = 674 - Int(textArea.Width)
                                hh = chh - Int(textArea.Height / 2) + gycnt * 17
                                gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                            Else
                                msg = ml.mac
                                textArea = gg.MeasureString(msg, f1, 1000, sf)
                                ww = 674 - Int(textArea.Width)
                                hh = chh - Int(textArea.Height / 2) + gycnt * 17
                                gg.DrawString(msg, f1, Brushes.Red, ww, hh)
                            End If
                        End If

                    End If
                Next j
                gycnt = gycnt + 1
            Next rrr

            ' The set-2 X block height follows the same rule, 14 + (count - 1) * 17, or 14 when
            ' the block is empty.
            If mh.KabeSenCount2X - 1 >= 0 Then
                chh = chh + 14 + (mh.KabeSenCount2X - 1) * 17
            Else
                chh = chh + 14
            End If


            ' This rule separates the set-2 X rows from the set-2 Y rows.
            gg.DrawLine(Pens.Black, 10, chh, 10 + offsety, chh)

            chh = chh + 14

            '開口存在壁判定
            msg = ml.lvb
            textArea = gg.MeasureString(msg, f1, 1000, sf)
            ww = 27 - Int(textArea.Width / 2)
            hh = chh - Int(textArea.Height / 2)
            gg.DrawString(msg, f1, Brushes.Black, ww, hh)

            'Y位置セット
            ListBox1.Items.Clear()
            ' The Y coordinates of set 2 are encoded with the same * 10 + 500000 scheme.
            For j = 0 To mh.KabeSenCount2Y - 1
                ListBox1.Items.Add((mh.TairyokuKabeSen2Y(j, 1) * 10) + 500000)
            Next j

            'ソート
            gycnt = 0
            ' Y lines of the second set are read from first item to last, as in the first set.
            For rrr = 0 To ListBox1.Items.Count - 1
                For j = 0 To mh.KabeSenCount2Y - 1
                    If mh.TairyokuKabeSen2Y(j, 1) = (Val(ListBox1.Items(rrr).ToString) - 500000) / 10 Then

                        If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = True Then
                            If Val(mh.TairyokuKabeSen2Y(j, 0)) > 0 Then
                                msg = ""
                                For k = 1 To mh.SinCount
                                    ' Set-2 Y lines search SinData rows of type 1.
                                    If mh.SinData(k, 0) = 1 And mh.SinData(k, 9) = Val(mh.TairyokuKabeSen2Y(j, 0)) Then
                                        msg = mh.SinData(k, 18)
                                    End If
                                Next k
                            Else
                                msg = ""
                            End If
                        ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked = True Then
                            msg = ml.kjh & mh.TairyokuKabeSen2Y(j, 0)
                        Else
                            If mh.XJikumei = 0 Then 'デフォルト
                                msg = ml.kjh & mh.TairyokuKabeSen2Y(j, 0)
                            ElseIf mh.XJikumei = 3 Then '符号
                                msg = mh.TairyokuKabeSen2Y(j, 0)
                            Else
                                ' The Y direction passes 1 to JikumeiHoko, and JikumeiSuji is set
                                ' before JikumeiHenko is called.
                                mh.JikumeiHoko = 1 'Y方向                    
                                mh.JikumeiSuji = mh.TairyokuKabeSen2Y(j, 0)
                                mh.JikumeiHenko()
                                msg = mh.JikuNameHen
                            End If
                        End If

                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 54
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        If mh.TairyokuKabeSen2Y(j, 9) = 1 Or mh.TairyokuKabeSen2Y(j, 9) = 2 Then
                            msg = ml.lnz 'Ci
                            textArea = gg.MeasureString(msg, f1, 1000, sf)
                            ww = 98 - Int(textArea.Width)
                            hh = chh - Int(textArea.Height / 2) + gycnt * 17
                            gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                        End If

                        'スパン
                        For k = 0 To 4
                            If k = 0 Then msg = Format(mh.TairyokuKabeSen2Y(j, 2), ml.kfa)
                            If k = 1 Then msg = Format(mh.TairyokuKabeSen2Y(j, 3), ml.kfa)
                            If k = 2 Then msg = Format(mh.TairyokuKabeSen2Y(j, 4), ml.kfa)
                            If k = 3 Then msg = Format(mh.TairyokuKabeSen2Y(j, 5), ml.kfa)
                            If k = 4 Then msg = Format(mh.TairyokuKabeSen2Y(j, 6), ml.kfa)

                            msg = Space(10 - Len(msg)) & msg
                            textArea = gg.MeasureString(msg, f1, 1000, sf)
                            ww = 64 * k + 162 - Int(textArea.Width)
                            hh = chh - Int(textArea.Height / 2) + gycnt * 17
                            gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                        Next k

                        'ブレース
                        If mh.TairyokuKabeSen2Y(j, 7) = 1 Then msg = ml.lux
                        If mh.TairyokuKabeSen2Y(j, 7) = 2 Then msg = ml.lqj
                        If mh.TairyokuKabeSen2Y(j, 7) = 3 Then msg = ml.lqk
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 460 - Int(textArea.Width / 2)
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        'Ci
                        If mh.TairyokuKabeSen2Y(j, 8) = 0 Then
                            msg = ""
                        Else
                            msg = Format(mh.TairyokuKabeSen2Y(j, 8), ml.kfa)
                        End If
                        msg = Space(10 - Len(msg)) & msg
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 546 - Int(textArea.Width)
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                        'ブレース2
                        If mh.TairyokuKabeSen2Y(j, 9) = 1 Then msg = ml.lux
                        If mh.TairyokuKabeSen2Y(j, 9) = 2 Then msg = ml.lqj
                        If mh.TairyokuKabeSen2Y(j, 9) = 3 Then msg = ml.lqk
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 588 - Int(textArea.Width / 2)
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)


                        'サブスト
                        If mh.TairyokuKabeSen2Y(j, 10) = 0 Then
                            msg = ""
                        Else
                            msg = Format(mh.TairyokuKabeSen2Y(j, 10), ml.kfa)
                        End If
                        textArea = gg.MeasureString(msg, f1, 1000, sf)
                        ww = 630
                        hh = chh - Int(textArea.Height / 2) + gycnt * 17
                        gg.DrawString(msg, f1, Brushes.Black, ww, hh)

                        If mh.TairyokuKabeSen2Y(j, 10) = 0 Then
                            msg = ""
                        Else
                            ' The set-2 Y verdict uses the same inclusive threshold of 8 and the
                            ' same colours.
                            If mh.TairyokuKabeSen2Y(j, 10) <= 8 Then
                                msg = ml.lva
                                textArea = gg.MeasureString(msg, f1, 1000, sf)
                                ww = 674 - Int(textArea.Width)
                                hh = chh - Int(textArea.Height / 2) + gycnt * 17
                                gg.DrawString(msg, f1, Brushes.Black, ww, hh)
                            Else
                                msg = ml.mac
                                textArea = gg.MeasureString(msg, f1, 1000, sf)
                                ww = 674 - Int(textArea.Width)
                                hh = chh - Int(textArea.Height / 2) + gycnt * 17
                                gg.DrawString(msg, f1, Brushes.Red, ww, hh)
                            End If
                        End If

                    End If
                Next j
                gycnt = gycnt + 1
            Next rrr

            ' With no set-2 Y lines, the block still adds one empty 14 px step before the bottom
            ' rule.
            If mh.KabeSenCount2Y - 1 >= 0 Then
                chh = chh + 14 + (mh.KabeSenCount2Y - 1) * 17
            Else
                chh = chh + 14
            End If

            gg.DrawLine(Pens.Black, 10, chh, 10 + offsety, chh)

            'グリッド
            gg.DrawLine(Pens.Black, 10, saisho, 10, chh)
            gg.DrawLine(Pens.Black, 44, saisho, 44, chh)


            For i = 0 To 9
                gg.DrawLine(Pens.Black, 108 + i * 64, saisho, 108 + i * 64, chh)
            Next i

            chh = chh + 14

            ' The set-2 footer is drawn at x = 428, 14 px below the bottom rule, matching set 1.
            msg = ml.mad
            textArea = gg.MeasureString(msg, f1, 1000, sf)
            ww = 428
            hh = chh - Int(textArea.Height / 2)
            gg.DrawString(msg, f1, Brushes.Black, ww, hh)
        End If
        ' Only the Graphics object and the current 9 pt font are disposed. The bitmap stays in
        ' PictureBox1.Image until the next call replaces and disposes it.
        gg.Dispose()
        f1.Dispose()
    End Sub

End Class
