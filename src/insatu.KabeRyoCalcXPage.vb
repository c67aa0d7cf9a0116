' Renders one framed table of wall values onto the supplied Graphics, with the X direction in the
' left half and the Y direction in the right half. Text comes from the ma.ml calls and numbers
' from the ma.mh arrays, and bpn picks which array set is read (the …1X/…1Y arrays when 1, the
' …2X/…2Y arrays when 2). Every position is an offset from ma.mh.PLeft and from the shared cursor
' bqx, which the caller sets beforehand and which is left advanced so later drawing can continue
' below the table. btv is class-level scratch text that Choice_Syouryaku also works with between
' setting and drawing a value. A runtime error diverts to a handler that prints one large gray
' message instead of finishing the table.
Partial Public Class insatu
    Inherits Form


    ''' <summary>
    ''' Draws the wall-quantity table, X direction in the left half and Y in the right, starting at
    ''' the running vertical cursor bqx and leaving bqx below the bottom rule. bqy, ColumnLineTopY and bra
    ''' record rule positions so the frame lines can be drawn once all rows are known.
    ''' </summary>
    Private Sub 壁量計算X描画(ByVal Gs As Graphics)

        Dim My_Font As System.Drawing.Font
        Dim i, amari As Integer
        Dim Flen As Single
        ' FromOle of RGB(0, 0, 0) yields black. The width is set to 0.1 further down and is in
        ' whatever page unit the Graphics is using, like every coordinate here.
        Dim My_Pen As New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Flen = 9 ' 文字は９ポイント
        My_Font = New System.Drawing.Font(ma.mh.InsatuFont, Flen, FontStyle.Regular)
        Dim myleft, mytop As Single
        ' The same default StringFormat is passed to every MeasureString call, so all widths are
        ' measured alike. The layout widths of 1000 to 5000 only cap the width at which text would
        ' wrap.
        Dim sf As New StringFormat

        ' From here on any runtime error jumps to ErrorHandler. Lines already drawn stay on the
        ' page, and bqx keeps whatever value it had reached.
        On Error GoTo ErrorHandler

        ' A 5-unit gap separates the table from whatever was drawn above. bqy keeps the top rule's
        ' position so the outer vertical frame lines can start there once the bottom is known.
        bqx += 5
        My_Pen.Width = 0.1F
        bqy = bqx
        ' Every horizontal rule runs from PLeft to PLeft+181. The halves meet at PLeft+91, where
        ' the divider is drawn at the end.
        Gs.DrawLine(My_Pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 181), bqx)
        bqx += 3

        Flen = 9
        ' The old Font is disposed before a new one replaces it. Otherwise each re-creation would
        ' hold a GDI font handle until finalization.
        My_Font.Dispose()
        My_Font = New System.Drawing.Font(ma.mh.InsatuFont, Flen, FontStyle.Regular)

        ' タイトル
        btv = ma.ml.Μо()
        Dim sz As SizeF = Gs.MeasureString(btv, My_Font, 5000, sf)
        ' The title is centred over a 180-unit span: a 40-wide title starts at PLeft+70.
        ' Subtracting half the height in the next line centres the text vertically on the cursor
        ' line, as with all header rows.
        myleft = CSng(ma.mh.PLeft + (180 - sz.Width) / 2)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)
        bqx += 3
        ' The centre divider starts from ColumnLineTopY, below the title row, so the title spans both halves.
        ColumnLineTopY = bqx
        Gs.DrawLine(My_Pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 181), bqx)
        bqx += 3

        btv = ma.ml.ksb()
        sz = Gs.MeasureString(btv, My_Font, 1000, sf)
        ' The two sub-headings are centred at PLeft+45 and PLeft+135, the midpoints of the left
        ' span 0–90 and the right span 90–180.
        myleft = CSng(ma.mh.PLeft + 45 - sz.Width / 2)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

        btv = ma.ml.ksa()
        sz = Gs.MeasureString(btv, My_Font, 1000, sf)
        myleft = CSng(ma.mh.PLeft + 135 - sz.Width / 2)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)
        bqx += 3
        Gs.DrawLine(My_Pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 181), bqx)
        bqx += 3

        ' 見出し
        btv = ma.ml.kfx()
        sz = Gs.MeasureString(btv, My_Font, 1000, sf)
        ' Column headings are right-aligned: the measured width is subtracted from a fixed right
        ' edge. The left-half edges are 15, 26, 38 and 52, and the right half uses the same edges
        ' plus 90. kfx heads only the left first column and kfw only the right one.
        myleft = CSng(ma.mh.PLeft + 15 - sz.Width)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

        btv = ma.ml.kfw()
        sz = Gs.MeasureString(btv, My_Font, 1000, sf)
        myleft = CSng(ma.mh.PLeft + 105 - sz.Width)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

        btv = ma.ml.ojn()
        sz = Gs.MeasureString(btv, My_Font, 1000, sf)
        myleft = CSng(ma.mh.PLeft + 26 - sz.Width)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)
        ' The same heading text is drawn a second time, 90 units further right, for the Y half.
        myleft = CSng(ma.mh.PLeft + 116 - sz.Width)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

        btv = ma.ml.oku()
        sz = Gs.MeasureString(btv, My_Font, 1000, sf)
        myleft = CSng(ma.mh.PLeft + 38 - sz.Width)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)
        myleft = CSng(ma.mh.PLeft + 128 - sz.Width)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

        btv = ma.ml.ojo()
        sz = Gs.MeasureString(btv, My_Font, 1000, sf)
        myleft = CSng(ma.mh.PLeft + 52 - sz.Width)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)
        myleft = CSng(ma.mh.PLeft + 142 - sz.Width)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

        btv = ma.ml.Μп()
        sz = Gs.MeasureString(btv, My_Font, 1000, sf)
        ' Unlike the numeric columns, this heading is left-aligned, starting at PLeft+60 and
        ' PLeft+150, matching the last column of each row.
        myleft = CSng(ma.mh.PLeft + 60)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)
        myleft = CSng(ma.mh.PLeft + 150)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)
        bqx += 3
        Gs.DrawLine(My_Pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 181), bqx)
        ' Stepping back one unit places the first row's top at bqx+3, two units below the heading
        ' rule. Data rows are placed by their top edge, not centred like the headings.
        bqx -= 1

        ' Data rows use 8 points so that each row fits the 3-unit row pitch used below.
        Flen = 8
        My_Font.Dispose()
        My_Font = New System.Drawing.Font(ma.mh.InsatuFont, Flen, FontStyle.Regular)

        ' ++++  X方向  ++++++++++++++++++++++++++++++++++++++++++++
        For i = 1 To CInt(ma.mh.KabeMaisuDataX(bpn))

            If bpn = 1 Then
                ' Column 0 is divided by 1000 before formatting with the lmt pattern; for example,
                ' 3640 becomes 3.64.
                btv = Format(ma.mh.KabeSyuturyokuData1X(i, 0) / 1000, ma.ml.lmt())
            End If
            If bpn = 2 Then
                btv = Format(ma.mh.KabeSyuturyokuData2X(i, 0) / 1000, ma.ml.lmt())
            End If
            ' Space with a negative count raises an error in Visual Basic, so a formatted value
            ' longer than 10 characters would send control to ErrorHandler.
            btv = Space(10 - Len(btv)) & btv
            sz = Gs.MeasureString(btv, My_Font, 2000, sf)
            ' Subtracting the measured width keeps every value in this column ending at PLeft+15,
            ' whatever its length.
            myleft = CSng(ma.mh.PLeft + 15 - sz.Width)
            ' Rows sit 3 units apart: row 1 is at bqx+3 and row 70 at bqx+210.
            mytop = bqx + i * 3
            Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

            If bpn = 1 Then
                btv = Format(ma.mh.KabeSyuturyokuData1X(i, 1), ma.ml.kfa())
            End If
            If bpn = 2 Then
                btv = Format(ma.mh.KabeSyuturyokuData2X(i, 1), ma.ml.kfa())
            End If
            btv = Space(10 - Len(btv)) & btv
            sz = Gs.MeasureString(btv, My_Font, 2000, sf)
            myleft = CSng(ma.mh.PLeft + 25 - sz.Width)
            mytop = bqx + i * 3
            Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

            If bpn = 1 Then
                ' When column 7 holds 7, the fixed Μр text is shown instead of the number.
                ' Otherwise column 2 is divided by 10, so 455 prints as 45.5 through the kfa
                ' pattern.
                If ma.mh.KabeSyuturyokuData1X(i, 7) = 7 Then
                    btv = ma.ml.Μр()
                Else
                    btv = Format(ma.mh.KabeSyuturyokuData1X(i, 2) / 10, ma.ml.kfa())
                End If
            End If
            If bpn = 2 Then
                If ma.mh.KabeSyuturyokuData2X(i, 7) = 7 Then
                    btv = ma.ml.Μр()
                Else
                    btv = Format(ma.mh.KabeSyuturyokuData2X(i, 2) / 10, ma.ml.kfa())
                End If
            End If
            btv = Space(10 - Len(btv)) & btv
            sz = Gs.MeasureString(btv, My_Font, 2000, sf)
            myleft = CSng(ma.mh.PLeft + 38 - sz.Width)
            mytop = bqx + i * 3
            Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

            If bpn = 1 Then
                btv = Format(ma.mh.KabeSyuturyokuData1X(i, 3), ma.ml.kfa())
            End If
            If bpn = 2 Then
                btv = Format(ma.mh.KabeSyuturyokuData2X(i, 3), ma.ml.kfa())
            End If
            btv = Space(10 - Len(btv)) & btv
            sz = Gs.MeasureString(btv, My_Font, 2000, sf)
            myleft = CSng(ma.mh.PLeft + 52 - sz.Width)
            mytop = bqx + i * 3
            Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

            ' In main rows this column always shows the same loc text, left-aligned at PLeft+60.
            btv = ma.ml.loc()
            sz = Gs.MeasureString(btv, My_Font, 2000, sf)
            myleft = CSng(ma.mh.PLeft + 60)
            mytop = bqx + i * 3
            Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

            ' The X list is cut off after 70 rows even when the count is larger, so the table
            ' never grows past 210 units of rows.
            If i = 70 Then
                Exit For
            End If

        Next

        ' ++++  Y方向  ++++++++++++++++++++++++++++++++++++++++++++
        For i = 1 To CInt(ma.mh.KabeMaisuDataY(bpn))

            If bpn = 1 Then
                btv = Format(ma.mh.KabeSyuturyokuData1Y(i, 0) / 1000, ma.ml.lmt())
            End If
            If bpn = 2 Then
                btv = Format(ma.mh.KabeSyuturyokuData2Y(i, 0) / 1000, ma.ml.lmt())
            End If
            btv = Space(10 - Len(btv)) & btv
            sz = Gs.MeasureString(btv, My_Font, 2000, sf)
            ' The Y half repeats the X column layout with every right edge moved 90 units to the
            ' right: 105, 115, 128, 142, and text at 150.
            myleft = CSng(ma.mh.PLeft + 105 - sz.Width)
            mytop = bqx + i * 3
            Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

            If bpn = 1 Then
                btv = Format(ma.mh.KabeSyuturyokuData1Y(i, 1), ma.ml.kfa())
            End If
            If bpn = 2 Then
                btv = Format(ma.mh.KabeSyuturyokuData2Y(i, 1), ma.ml.kfa())
            End If
            btv = Space(10 - Len(btv)) & btv
            sz = Gs.MeasureString(btv, My_Font, 2000, sf)
            myleft = CSng(ma.mh.PLeft + 115 - sz.Width)
            mytop = bqx + i * 3
            Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

            If bpn = 1 Then
                If ma.mh.KabeSyuturyokuData1Y(i, 7) = 7 Then
                    btv = ma.ml.Μр()
                Else
                    btv = Format(ma.mh.KabeSyuturyokuData1Y(i, 2) / 10, ma.ml.kfa())
                End If
            End If
            If bpn = 2 Then
                If ma.mh.KabeSyuturyokuData2Y(i, 7) = 7 Then
                    btv = ma.ml.Μр()
                Else
                    btv = Format(ma.mh.KabeSyuturyokuData2Y(i, 2) / 10, ma.ml.kfa())
                End If
            End If
            btv = Space(10 - Len(btv)) & btv
            sz = Gs.MeasureString(btv, My_Font, 2000, sf)
            myleft = CSng(ma.mh.PLeft + 128 - sz.Width)
            mytop = bqx + i * 3
            Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

            If bpn = 1 Then
                btv = Format(ma.mh.KabeSyuturyokuData1Y(i, 3), ma.ml.kfa())
            End If
            If bpn = 2 Then
                btv = Format(ma.mh.KabeSyuturyokuData2Y(i, 3), ma.ml.kfa())
            End If
            btv = Space(10 - Len(btv)) & btv
            sz = Gs.MeasureString(btv, My_Font, 2000, sf)
            myleft = CSng(ma.mh.PLeft + 142 - sz.Width)
            mytop = bqx + i * 3
            Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

            btv = ma.ml.loc()
            sz = Gs.MeasureString(btv, My_Font, 2000, sf)
            myleft = CSng(ma.mh.PLeft + 150)
            mytop = bqx + i * 3
            Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

            ' At most 70 Y rows are printed. This exit still lets the extra sections run.
            If i = 70 Then
                Exit For
            End If

        Next

        If ma.mh.KabeMaisuDataX(bpn) > ma.mh.KabeMaisuDataY(bpn) Then
            amari = CInt(ma.mh.KabeMaisuDataX(bpn) - 70)
        Else
            amari = CInt(ma.mh.KabeMaisuDataY(bpn) - 70)
        End If

        ' ++++  X方向 追加分  ++++++++++++++++++++++++++++++++++++++
        If ma.mh.Seino_KabeMaisuDataX(bpn) = 0 OrElse ma.mh.KabeMaisuDataX(bpn) >= 70 Then
        Else
            For i = 1 To CInt(ma.mh.Seino_KabeMaisuDataX(bpn))

                If bpn = 1 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData1X(i, 0) / 1000, ma.ml.lmt())
                End If
                If bpn = 2 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData2X(i, 0) / 1000, ma.ml.lmt())
                End If
                btv = Space(10 - Len(btv)) & btv
                sz = Gs.MeasureString(btv, My_Font, 2000, sf)
                myleft = CSng(ma.mh.PLeft + 15 - sz.Width)
                ' The row index continues from the main count. With 12 main rows, extra row 1 is
                ' placed at bqx + 13*3 = bqx+39.
                mytop = CSng(bqx + (ma.mh.KabeMaisuDataX(bpn) + i) * 3)
                Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

                If bpn = 1 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData1X(i, 1), ma.ml.kfa())
                End If
                If bpn = 2 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData2X(i, 1), ma.ml.kfa())
                End If
                btv = Space(10 - Len(btv)) & btv
                sz = Gs.MeasureString(btv, My_Font, 2000, sf)
                myleft = CSng(ma.mh.PLeft + 25 - sz.Width)
                mytop = CSng(bqx + (ma.mh.KabeMaisuDataX(bpn) + i) * 3)
                Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

                If bpn = 1 Then
                    ' Extra rows apply the same divide-by-10 to column 2 but have no column-7
                    ' substitution.
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData1X(i, 2) / 10, ma.ml.kfa())
                End If
                If bpn = 2 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData2X(i, 2) / 10, ma.ml.kfa())
                End If
                btv = Space(10 - Len(btv)) & btv
                sz = Gs.MeasureString(btv, My_Font, 2000, sf)
                myleft = CSng(ma.mh.PLeft + 38 - sz.Width)
                mytop = CSng(bqx + (ma.mh.KabeMaisuDataX(bpn) + i) * 3)
                Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

                If bpn = 1 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData1X(i, 3), ma.ml.kfa())
                End If
                If bpn = 2 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData2X(i, 3), ma.ml.kfa())
                End If
                btv = Space(10 - Len(btv)) & btv
                sz = Gs.MeasureString(btv, My_Font, 2000, sf)
                myleft = CSng(ma.mh.PLeft + 52 - sz.Width)
                mytop = CSng(bqx + (ma.mh.KabeMaisuDataX(bpn) + i) * 3)
                Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

                If bpn = 1 Then
                    ' The last column of extra rows shows column 4 converted with CStr. Main rows
                    ' show the fixed loc text there instead.
                    btv = CStr(ma.mh.Seino_KabeSyuturyokuData1X(i, 4))
                End If
                If bpn = 2 Then
                    btv = CStr(ma.mh.Seino_KabeSyuturyokuData2X(i, 4))
                End If
                ' Choice_Syouryaku runs after btv is set and before it is measured and drawn; the order must
                ' stay this way.
                Call Choice_Syouryaku()
                sz = Gs.MeasureString(btv, My_Font, 2000, sf)
                myleft = CSng(ma.mh.PLeft + 60)
                mytop = CSng(bqx + (ma.mh.KabeMaisuDataX(bpn) + i) * 3)
                Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

                ' The exit stops once main plus extra rows reach 70. With 65 main rows and 10
                ' extra, only 5 extra rows are drawn.
                If ma.mh.KabeMaisuDataX(bpn) + i = 70 Then
                    Exit For
                End If

            Next
        End If

        ' ++++  Y方向 追加分  ++++++++++++++++++++++++++++++++++++++
        If ma.mh.Seino_KabeMaisuDataY(bpn) = 0 OrElse ma.mh.KabeMaisuDataY(bpn) >= 70 Then
        Else
            For i = 1 To CInt(ma.mh.Seino_KabeMaisuDataY(bpn))

                If bpn = 1 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData1Y(i, 0) / 1000, ma.ml.lmt())
                End If
                If bpn = 2 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData2Y(i, 0) / 1000, ma.ml.lmt())
                End If
                btv = Space(10 - Len(btv)) & btv
                sz = Gs.MeasureString(btv, My_Font, 2000, sf)
                myleft = CSng(ma.mh.PLeft + 105 - sz.Width)
                mytop = CSng(bqx + (ma.mh.KabeMaisuDataY(bpn) + i) * 3)
                Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

                If bpn = 1 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData1Y(i, 1), ma.ml.kfa())
                End If
                If bpn = 2 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData2Y(i, 1), ma.ml.kfa())
                End If
                btv = Space(10 - Len(btv)) & btv
                sz = Gs.MeasureString(btv, My_Font, 2000, sf)
                myleft = CSng(ma.mh.PLeft + 115 - sz.Width)
                mytop = CSng(bqx + (ma.mh.KabeMaisuDataY(bpn) + i) * 3)
                Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

                If bpn = 1 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData1Y(i, 2) / 10, ma.ml.kfa())
                End If
                If bpn = 2 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData2Y(i, 2) / 10, ma.ml.kfa())
                End If
                btv = Space(10 - Len(btv)) & btv
                sz = Gs.MeasureString(btv, My_Font, 2000, sf)
                myleft = CSng(ma.mh.PLeft + 128 - sz.Width)
                mytop = CSng(bqx + (ma.mh.KabeMaisuDataY(bpn) + i) * 3)
                Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

                If bpn = 1 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData1Y(i, 3), ma.ml.kfa())
                End If
                If bpn = 2 Then
                    btv = Format(ma.mh.Seino_KabeSyuturyokuData2Y(i, 3), ma.ml.kfa())
                End If
                btv = Space(10 - Len(btv)) & btv
                sz = Gs.MeasureString(btv, My_Font, 2000, sf)
                myleft = CSng(ma.mh.PLeft + 142 - sz.Width)
                mytop = CSng(bqx + (ma.mh.KabeMaisuDataY(bpn) + i) * 3)
                Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

                If bpn = 1 Then
                    btv = CStr(ma.mh.Seino_KabeSyuturyokuData1Y(i, 4))
                End If
                If bpn = 2 Then
                    btv = CStr(ma.mh.Seino_KabeSyuturyokuData2Y(i, 4))
                End If
                ' As in the X section, btv is passed through Choice_Syouryaku between being set
                ' and being measured.
                Call Choice_Syouryaku()
                sz = Gs.MeasureString(btv, My_Font, 2000, sf)
                myleft = CSng(ma.mh.PLeft + 150)
                mytop = CSng(bqx + (ma.mh.KabeMaisuDataY(bpn) + i) * 3)
                Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

                If ma.mh.KabeMaisuDataY(bpn) + i = 70 Then
                    Exit For
                End If

            Next
        End If

SeinoSkip:

        ' The table height uses the larger combined row count of the two directions. The count is
        ' capped at 70, matching the rows printed. For example, with X 12+2 and Y 10, i is 14 and
        ' bqx advances 5 + 42 = 47.
        If ma.mh.KabeMaisuDataX(bpn) + ma.mh.Seino_KabeMaisuDataX(bpn) < ma.mh.KabeMaisuDataY(bpn) + ma.mh.Seino_KabeMaisuDataY(bpn) Then
            i = CInt(ma.mh.KabeMaisuDataY(bpn) + ma.mh.Seino_KabeMaisuDataY(bpn))
        Else
            i = CInt(ma.mh.KabeMaisuDataX(bpn) + ma.mh.Seino_KabeMaisuDataX(bpn))
        End If
        If i > 70 Then
            i = 70
        End If

        bqx = bqx + 5 + i * 3
        ' bra records the rule that separates the data rows from the totals row. It is drawn
        ' together with the frame, after the totals text.
        bra = bqx

        Flen = 9
        My_Font.Dispose()
        My_Font = New System.Drawing.Font(ma.mh.InsatuFont, Flen, FontStyle.Regular)
        ' The totals row is centred 3 units below the separating rule, using 9-point text again.
        bqx += 3

        ' ++++  合計  ++++++++++++++++++++++++++++++++++++++++++++
        btv = ma.ml.Є()
        sz = Gs.MeasureString(btv, My_Font, 2000, sf)
        ' The Є label starts 5 units inside the left half and 6 units inside the right half
        ' (PLeft+96).
        myleft = CSng(ma.mh.PLeft + 5)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)
        myleft = CSng(ma.mh.PLeft + 96)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

        ' The X total is right-aligned at PLeft+52, under the fourth column. The Y total is placed
        ' at PLeft+142 in the same way.
        btv = Format(ma.mh.Seino_SumKabeRyoX(bpn), ma.ml.kfa())
        btv = Space(10 - Len(btv)) & btv
        sz = Gs.MeasureString(btv, My_Font, 2000, sf)
        myleft = CSng(ma.mh.PLeft + 52 - sz.Width)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)

        btv = Format(ma.mh.Seino_SumKabeRyoY(bpn), ma.ml.kfa())
        btv = Space(10 - Len(btv)) & btv
        sz = Gs.MeasureString(btv, My_Font, 2000, sf)
        myleft = CSng(ma.mh.PLeft + 142 - sz.Width)
        mytop = bqx - sz.Height / 2
        Gs.DrawString(btv, My_Font, Brushes.Black, myleft, mytop)
        ' The bottom rule lies 3 units below the totals row's centre line. bqx is left there for
        ' the caller.
        bqx += 3

        ' ++++  枠線  ++++++++++++++++++++++++++++++++++++++++++++
        Gs.DrawLine(My_Pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 181), bqx)
        ' The outer verticals join the top rule at bqy to the bottom rule at bqx. They can only be
        ' drawn now, because the table height depends on the row counts.
        Gs.DrawLine(My_Pen, CSng(ma.mh.PLeft), bqy, CSng(ma.mh.PLeft), bqx)
        Gs.DrawLine(My_Pen, CSng(ma.mh.PLeft + 181), bqy, CSng(ma.mh.PLeft + 181), bqx)
        ' The centre divider starts at ColumnLineTopY, so it does not cut through the title.
        Gs.DrawLine(My_Pen, CSng(ma.mh.PLeft + 91), ColumnLineTopY, CSng(ma.mh.PLeft + 91), bqx)
        ' Drawing this rule at bra finishes the separation between the rows and the totals.
        Gs.DrawLine(My_Pen, CSng(ma.mh.PLeft), bra, CSng(ma.mh.PLeft + 181), bra)

        ' Exit Sub keeps the normal path from falling into ErrorHandler. The pen, font and string
        ' format are released on both paths.
        My_Font.Dispose()
        My_Pen.Dispose()
        sf.Dispose()
        Exit Sub

ErrorHandler:

        ' The handler replaces the table with a 72-point bold message in the font named by
        ' ma.ml.Ό(), drawn in gray.
        Flen = 72
        My_Font.Dispose()
        My_Font = New System.Drawing.Font(ma.ml.Ό(), Flen, FontStyle.Bold)
        btv = ma.ml.nxn()
        sz = Gs.MeasureString(btv, My_Font, 5000, sf)
        ' The message is centred on x = 105 as an absolute position, not offset from PLeft.
        ' Vertically it is centred 140 units below ma.mh.PTop.
        myleft = 105 - sz.Width / 2
        mytop = CSng(ma.mh.PTop + 140 - sz.Height / 2)
        Gs.DrawString(btv, My_Font, Brushes.Gray, myleft, mytop)
        My_Font.Dispose()
        My_Pen.Dispose()
        sf.Dispose()

    End Sub


End Class
