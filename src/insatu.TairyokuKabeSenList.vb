' Prints a two-part table of wall-line data onto a Graphics surface, filling the first group from
' TairyokuKabeSen2X and the second from TairyokuKabeSen2Y. The method works down the page with a
' single running y cursor, bqx, and writes a title, three header rows, one 6-unit row per wall
' line in each group, then the frame and column rules. The frame top is kept in bqy and the top of
' the inner column lines in ColumnLineTopY, so the vertical lines can be drawn last, once the
' table's final height is known. ListBox1 serves as a scratch list that sets the row order, and
' any runtime error jumps to a handler that draws one large grey string.
Imports System.Drawing.StringFormat
Imports System.Drawing.Printing

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The table spans 180 page units from PLeft. Its ten columns are bounded by lines at PLeft+10
    ''' and PLeft+27+i*17 for i from 0 to 8, which gives x = 27, 44, ... 163, plus the frame edges
    ''' at 0 and 180. Every text position below is derived from these boundaries.
    ''' </summary>
    Private Sub 耐力壁線一覧描画(ByVal g As Graphics)
        Dim myfont As System.Drawing.Font
        Dim i, j, k, n As Integer   '汎用カウンタ
        Dim posx, posy As Single
        Dim bsize As Single
        Dim brush As SolidBrush
        Dim myPen As System.Drawing.Pen   '表罫線描画に使うペン
        ' FromOle(RGB(0,0,0)) converts the OLE colour value to black, so the pen and the brush
        ' both draw in black.
        myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))   '黒成分・白背景
        brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))   '黒成分・白背景
        bsize = 9
        ' This 9-point font exists only so that myfont is already assigned when the error handler
        ' is armed. The handler disposes myfont, so it must never be Nothing there.
        myfont = New System.Drawing.Font(InsatuFont, bsize, FontStyle.Regular)
        'StringFormatオブジェクトの作成
        Dim sf As New System.Drawing.StringFormat

        ' Any error from here on, including one raised inside a called routine that does not
        ' handle it, jumps to ErrKabe202. The Exit Sub near the end stops normal flow from falling
        ' into the handler.
        On Error GoTo ErrKabe202 'ErrKabe202以外に飛んでいかないよう下の方でＥｘｉｔさせる
        myPen.Width = 0.1
        bsize = 12
        ' Each font is disposed before it is replaced, so only one GDI font object is live at a
        ' time.
        myfont.Dispose()
        myfont = New System.Drawing.Font(InsatuFont, bsize, FontStyle.Regular)
        btv = ml.soy
        Dim sizeA As SizeF = g.MeasureString(btv, myfont, 5000, sf)
        ' Centres the title across the 180-unit width. For example, a measured width of 60 gives
        ' PLeft + 60.
        posx = PLeft + (180 - sizeA.Width) / 2
        posy = PTop + 2
        g.DrawString(btv, myfont, Brushes.Black, posx, posy)

        bsize = 9
        myfont.Dispose()
        myfont = New System.Drawing.Font(InsatuFont, bsize, FontStyle.Regular)
        '二重線
        bqx = PTop + 10
        ' bqy keeps the y of the top rule so the left and right frame edges can later be drawn
        ' from here down to the final bqx.
        bqy = bqx

        ' Outer rules use a 0.3 pen and inner rules a 0.1 pen. The width is switched back to 0.1
        ' after every thick line.
        myPen.Width = 0.3
        g.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        myPen.Width = 0.1
        bqx += 3.5

        ' Rows are placed by their centre line: bqx is the row's middle, and text is shifted up by
        ' half its measured height.
        btv = ml.sox
        sizeA = g.MeasureString(btv, myfont, 3000, sf)
        posx = PLeft + 10
        posy = bqx - sizeA.Height / 2
        g.DrawString(btv, myfont, Brushes.Black, posx, posy)
        bqx += 3.5
        ' ColumnLineTopY is the top of the inner column lines, so those lines skip the caption row above it.
        ColumnLineTopY = bqx
        g.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)

        bqx += 3.5

        btv = ml.lrh
        sizeA = g.MeasureString(btv, myfont, 3000, sf)
        ' Labels in the first column are centred at PLeft+5, which is midway between the frame
        ' edge and the line at PLeft+10.
        posx = PLeft + 5 - sizeA.Width / 2
        posy = bqx - sizeA.Height / 2
        g.DrawString(btv, myfont, Brushes.Black, posx, posy)
        For i = 0 To 9
            If i = 0 Then btv = ml.lri
            If i = 1 Then btv = ml.lrj
            If i = 2 Then btv = ml.lrk
            If i = 3 Then btv = ml.lrl
            If i = 4 Then btv = ml.lrm
            If i = 5 Then btv = ml.lrn
            If i = 6 Then btv = ml.lsd
            If i = 7 Then btv = ml.lse
            If i = 8 Then btv = ml.lsf
            If i = 9 Then btv = ml.lsg
            sizeA = g.MeasureString(btv, myfont, 3000, sf)
            ' Column i is centred midway between its two rules. For i=0 that is 18.5, between 10
            ' and 27; for i=9 it is 171.5, between 163 and 180.
            posx = PLeft + 18.5 + i * 17 - sizeA.Width / 2
            posy = bqx - sizeA.Height / 2
            g.DrawString(btv, myfont, Brushes.Black, posx, posy)
        Next i

        bqx += 3.5
        btv = ml.zts
        sizeA = g.MeasureString(btv, myfont, 3000, sf)
        posx = PLeft + 5 - sizeA.Width / 2
        posy = bqx - sizeA.Height / 2
        g.DrawString(btv, myfont, Brushes.Black, posx, posy)

        btv = ml.sod
        sizeA = g.MeasureString(btv, myfont, 3000, sf)
        posx = PLeft + 5 - sizeA.Width / 2
        posy = bqx + 3.5 - sizeA.Height / 2
        g.DrawString(btv, myfont, Brushes.Black, posx, posy)

        ' The two lower header rows use 8-point text, while the first-column labels and the body
        ' use 9-point.
        bsize = 8
        myfont.Dispose()
        myfont = New System.Drawing.Font(InsatuFont, bsize, FontStyle.Regular)
        For i = 0 To 9
            If i = 0 Then btv = ml.lzn
            If i = 1 Then btv = ml.lzo
            If i = 2 Then btv = ml.qhi
            If i = 3 Then btv = ml.lzp
            If i = 4 Then btv = ml.zty
            If i = 5 Then btv = ml.lzq
            If i = 6 Then btv = ml.tqi
            If i = 7 Then btv = ml.lzr
            If i = 8 Then btv = ml.lzs
            If i = 9 Then btv = ml.lzo
            sizeA = g.MeasureString(btv, myfont, 3000, sf)
            posx = PLeft + 18.5 + i * 17 - sizeA.Width / 2
            posy = bqx - sizeA.Height / 2
            g.DrawString(btv, myfont, Brushes.Black, posx, posy)
        Next i

        bqx += 3.5

        ' In this third header row, columns 3 to 5 are left empty. Columns 1 and 2 get the same
        ' text.
        For i = 0 To 9
            If i = 0 Then
                btv = ml.div
            End If
            If i = 1 Then
                btv = ml.lzt
            End If
            If i = 2 Then
                btv = ml.lzt
            End If
            If i = 3 Then
                btv = ""
            End If
            If i = 4 Then
                btv = ""
            End If
            If i = 5 Then
                btv = ""
            End If
            If i = 6 Then
                btv = ml.lzu
            End If
            If i = 7 Then
                btv = ml.lzv
            End If
            If i = 8 Then
                btv = ml.lzw
            End If
            If i = 9 Then
                btv = ml.lzx
            End If
            sizeA = g.MeasureString(btv, myfont, 3000, sf)
            posx = PLeft + 18.5 + i * 17 - sizeA.Width / 2
            posy = bqx - sizeA.Height / 2
            g.DrawString(btv, myfont, Brushes.Black, posx, posy)
        Next i
        bqx += 3.5

        For i = 0 To 9
            If i = 0 Then
                btv = ml.soz
            End If
            If i = 1 Then
                btv = ml.lzy
            End If
            If i = 2 Then
                btv = ml.lzy
            End If
            If i = 3 Then
                btv = ml.lzy
            End If
            If i = 4 Then
                btv = ml.lzy
            End If
            If i = 5 Then
                btv = ml.lzy
            End If
            If i = 6 Then
                btv = ml.spa
            End If
            If i = 7 Then
                btv = ml.spb
            End If
            If i = 8 Then
                btv = ml.mab
            End If
            If i = 9 Then
                btv = ml.lsc
            End If
            ' Only the part before the first ml.luy is printed. The centring position below is
            ' worked out from that part.
            If InStr(btv, ml.luy) > 0 Then
                btv = Strings.Left(btv, InStr(btv, ml.luy) - 1)
            End If
            sizeA = g.MeasureString(btv, myfont, 3000, sf)
            posx = PLeft + 18.5 + i * 17 - sizeA.Width / 2
            posy = bqx - sizeA.Height / 2
            g.DrawString(btv, myfont, Brushes.Black, posx, posy)
        Next i
        ' Switches back to 9-point for the data rows. The font stays at that size through the rest
        ' of the method.
        bsize = 9
        myfont.Dispose()
        myfont = New System.Drawing.Font(InsatuFont, bsize, FontStyle.Regular)

        bqx += 3.5
        ' A thick rule closes the header block. The first data row is centred 3 units below it.
        myPen.Width = 0.3
        g.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        myPen.Width = 0.1

        bqx = bqx + 3
        btv = ml.luw

        sizeA = g.MeasureString(btv, myfont, 3000, sf)
        posx = PLeft + 5 - sizeA.Width / 2
        posy = bqx - sizeA.Height / 2
        g.DrawString(btv, myfont, Brushes.Black, posx, posy)
        ' ListBox1 is filled with encoded wall-line numbers and then read back to set the row
        ' order. Its previous contents are cleared so that only the X group is present.
        ListBox1.Items.Clear()
        'リストボックスに必要な壁線を追加

        For i = 0 To KabeSenCount2X - 1
            ListBox1.Items.Add(TairyokuKabeSen2X(i, 1) * 10 + 500000)
        Next i

        n = 0
        ' The X group is walked from the last list item to the first, and n counts list items.
        ' Each item therefore takes the next row slot, whether or not a match is drawn.
        For i = ListBox1.Items.Count - 1 To 0 Step -1
            For j = 0 To KabeSenCount2X - 1
                ' Every element j whose number equals the decoded item is drawn in row n.
                If TairyokuKabeSen2X(j, 1) = (Val(ListBox1.Items(i).ToString) - 500000) / 10 Then   'i番目と同じ壁線番号の時

                    '任意軸名優先
                    If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                        ' In the menu's arbitrary-name mode, a positive entry in column 0 is
                        ' looked up in SinData among rows 1..SinCount where SinData(k,0)=2 and
                        ' SinData(k,9) matches. If several rows match, the last one's field 18
                        ' wins. If none match, or the entry is not positive, the name is blank.
                        If Val(TairyokuKabeSen2X(j, 0)) > 0 Then
                            btv = ""
                            For k = 1 To SinCount
                                If SinData(k, 0) = 2 And SinData(k, 9) = Val(TairyokuKabeSen2X(j, 0)) Then
                                    btv = SinData(k, 18)
                                End If
                            Next k
                        Else
                            btv = ""
                        End If
                        'デフォルト設定優先
                    ElseIf maincad.デフォルトToolStripMenuItem.Checked = True Then

                        ' In the default mode the label is the ml.kji text followed directly by
                        ' the raw column-0 value.
                        btv = ml.kji & TairyokuKabeSen2X(j, 0)

                        '軸名優先
                    Else
                        ' Otherwise YJikumei picks the label: 0 gives the prefixed form, 3 gives
                        ' the raw value, and any other value asks JikumeiHenko for a converted
                        ' name.
                        If YJikumei = 0 Then
                            btv = ml.kji & TairyokuKabeSen2X(j, 0)
                        ElseIf YJikumei = 3 Then
                            btv = TairyokuKabeSen2X(j, 0)
                        Else
                            ' JikumeiHenko takes its inputs from the shared fields JikumeiHoko (2
                            ' here, 1 in the Y group) and JikumeiSuji, and the name is read back
                            ' from JikuNameHen after the call.
                            JikumeiHoko = 2
                            JikumeiSuji = TairyokuKabeSen2X(j, 0)
                            JikumeiHenko()
                            btv = JikuNameHen
                        End If
                    End If

                    sizeA = g.MeasureString(btv, myfont, 3000, sf)
                    posx = PLeft + 11
                    ' Row n is centred at bqx + n*6. With n=2, the text middle sits 12 units below
                    ' the first row's centre.
                    posy = bqx + (n * 6) - sizeA.Height / 2
                    g.DrawString(btv, myfont, Brushes.Black, posx, posy)

                    ' When column 9 is 1 or 2, an extra marker is right-aligned at PLeft+26, just
                    ' left of the rule at 27. It shares the first column with the name.
                    If TairyokuKabeSen2X(j, 9) = 1 Or TairyokuKabeSen2X(j, 9) = 2 Then
                        btv = ml.lnz
                        sizeA = g.MeasureString(btv, myfont, 3000, sf)
                        posx = PLeft + 26 - sizeA.Width
                        posy = bqx + (n * 6) - sizeA.Height / 2
                        g.DrawString(btv, myfont, Brushes.Black, posx, posy)
                    End If

                    For k = 0 To 4
                        If k = 0 Then btv = Format(TairyokuKabeSen2X(j, 2), ml.kfa)
                        If k = 1 Then btv = Format(TairyokuKabeSen2X(j, 3), ml.kfa)
                        If k = 2 Then btv = Format(TairyokuKabeSen2X(j, 4), ml.kfa)
                        If k = 3 Then btv = Format(TairyokuKabeSen2X(j, 5), ml.kfa)
                        If k = 4 Then btv = Format(TairyokuKabeSen2X(j, 6), ml.kfa)
                        ' Numbers are left-padded with spaces to ten characters before being
                        ' right-aligned. A formatted value longer than ten characters makes
                        ' Space's argument negative, which raises an error and sends control to
                        ' the handler.
                        btv = Space(10 - Len(btv)) & btv
                        sizeA = g.MeasureString(btv, myfont, 3000, sf)
                        ' Right edges fall at 43, 60, 77, 94 and 111, each one unit left of the
                        ' rule that closes columns 1 to 5.
                        posx = PLeft + 43 + k * 17 - sizeA.Width
                        posy = bqx + (n * 6) - sizeA.Height / 2
                        g.DrawString(btv, myfont, Brushes.Black, posx, posy)
                    Next
                    If TairyokuKabeSen2X(j, 7) = 1 Then
                        btv = ml.lux
                    End If
                    If TairyokuKabeSen2X(j, 7) = 2 Then
                        btv = ml.lqj
                    End If
                    If TairyokuKabeSen2X(j, 7) = 3 Then
                        btv = ml.lqk
                    End If
                    sizeA = g.MeasureString(btv, myfont, 3000, sf)
                    ' Column 7 values 1 to 3 each select a text. The text is centred at 120.5,
                    ' midway between the rules at 112 and 129.
                    posx = PLeft + 120.5 - sizeA.Width / 2
                    posy = bqx + (n * 6) - sizeA.Height / 2
                    g.DrawString(btv, myfont, Brushes.Black, posx, posy)

                    ' A zero in column 8 prints as blank padding instead of a formatted zero.
                    If TairyokuKabeSen2X(j, 8) = 0 Then
                        btv = ""
                    Else
                        btv = Format(TairyokuKabeSen2X(j, 8), ml.kfa)
                    End If
                    btv = Space(10 - Len(btv)) & btv
                    sizeA = g.MeasureString(btv, myfont, 3000, sf)
                    ' This is right-aligned at 145, one unit inside the rule at 146.
                    posx = PLeft + 145 - sizeA.Width
                    posy = bqx + (n * 6) - sizeA.Height / 2
                    g.DrawString(btv, myfont, Brushes.Black, posx, posy)


                    If TairyokuKabeSen2X(j, 9) = 1 Then
                        btv = ml.lux
                    End If
                    If TairyokuKabeSen2X(j, 9) = 2 Then
                        btv = ml.lqj
                    End If
                    If TairyokuKabeSen2X(j, 9) = 3 Then
                        btv = ml.lqk
                    End If
                    sizeA = g.MeasureString(btv, myfont, 3000, sf)
                    ' Centred at 154.5, midway between the rules at 146 and 163.
                    posx = PLeft + 154.5 - sizeA.Width / 2
                    posy = bqx + (n * 6) - sizeA.Height / 2
                    g.DrawString(btv, myfont, Brushes.Black, posx, posy)


                    If TairyokuKabeSen2X(j, 10) = 0 Then
                        btv = ""
                    Else
                        btv = Format(TairyokuKabeSen2X(j, 10), ml.kfa)
                    End If

                    sizeA = g.MeasureString(btv, myfont, 3000, sf)
                    ' This value is left-aligned one unit past the last inner rule, at 164. The
                    ' column has no padding because its text is not right-aligned.
                    posx = PLeft + 164
                    posy = bqx + (n * 6) - sizeA.Height / 2
                    g.DrawString(btv, myfont, Brushes.Black, posx, posy)

                    ' The same column-10 value also picks a right-aligned text at PLeft+179. Zero
                    ' gives blank, a value up to and including 8 gives ml.lva, and anything above
                    ' 8, such as 8.5, gives ml.mac.
                    If TairyokuKabeSen2X(j, 10) = 0 Then
                        btv = ""
                    ElseIf TairyokuKabeSen2X(j, 10) <= 8 Then
                        btv = ml.lva
                    Else
                        btv = ml.mac
                    End If
                    sizeA = g.MeasureString(btv, myfont, 3000, sf)
                    posx = PLeft + 179 - sizeA.Width
                    posy = bqx + (n * 6) - sizeA.Height / 2
                    g.DrawString(btv, myfont, Brushes.Black, posx, posy)
                End If
            Next j
            n = n + 1

        Next i

        ' Separators are drawn only between rows, at bqx + i*6 - 3. With 3 wall lines they fall at
        ' +3 and +9, and bqx then advances by 3 + 2*6 = 15, which is 3 below the last row's
        ' centre. With none, only the 3-unit half row is added.
        If KabeSenCount2X - 1 >= 0 Then
            For i = 1 To KabeSenCount2X - 1
                g.DrawLine(myPen, PLeft + 10, bqx + i * 6 - 3, PLeft + 163, bqx + i * 6 - 3)
            Next i
            bqx = bqx + 3 + (KabeSenCount2X - 1) * 6
        Else
            bqx = bqx + 3
        End If


        ' This thick rule separates the X group from the Y group. Inner column rules are not drawn
        ' yet, so they will later cross both groups in one stroke.
        myPen.Width = 0.3
        g.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        myPen.Width = 0.1
        bqx = bqx + 3


        ' The Y group repeats the X group's steps, starting 3 units below the rule with its own
        ' caption.
        btv = ml.lvb
        sizeA = g.MeasureString(btv, myfont, 3000, sf)
        posx = PLeft + 5 - sizeA.Width / 2
        posy = bqx - sizeA.Height / 2
        g.DrawString(btv, myfont, Brushes.Black, posx, posy)

        ListBox1.Items.Clear()

        'リストボックスに必要な壁線を追加
        For i = 0 To KabeSenCount2Y - 1
            ListBox1.Items.Add(TairyokuKabeSen2Y(i, 1) * 10 + 500000)
        Next i

        n = 0

        ' Unlike the X group, the Y group reads the list from first to last.
        For i = 0 To ListBox1.Items.Count - 1
            For j = 0 To KabeSenCount2Y - 1
                If TairyokuKabeSen2Y(j, 1) = (Val(ListBox1.Items(i).ToString) - 500000) / 10 Then   'i番目と同じ壁線番号の時

                    '任意軸名優先
                    If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                        If Val(TairyokuKabeSen2Y(j, 0)) > 0 Then
                            btv = ""
                            For k = 1 To SinCount
                                ' The Y group matches SinData rows whose column 0 is 1 rather than
                                ' 2.
                                If SinData(k, 0) = 1 And SinData(k, 9) = Val(TairyokuKabeSen2Y(j, 0)) Then
                                    btv = SinData(k, 18)
                                End If
                            Next k
                        Else
                            btv = ""
                        End If
                        'デフォルト設定優先
                    ElseIf maincad.デフォルトToolStripMenuItem.Checked = True Then
                        btv = ml.kjh & TairyokuKabeSen2Y(j, 0)
                        '軸名優先
                    Else
                        ' The Y group's label mode comes from XJikumei, and JikumeiHoko is set to
                        ' 1.
                        If XJikumei = 0 Then
                            btv = ml.kjh & TairyokuKabeSen2Y(j, 0)
                        ElseIf XJikumei = 3 Then
                            btv = TairyokuKabeSen2Y(j, 0)
                        Else
                            JikumeiHoko = 1
                            JikumeiSuji = TairyokuKabeSen2Y(j, 0)
                            JikumeiHenko()
                            btv = JikuNameHen
                        End If
                    End If

                    sizeA = g.MeasureString(btv, myfont, 3000, sf)
                    posx = PLeft + 11
                    posy = bqx + (n * 6) - sizeA.Height / 2
                    g.DrawString(btv, myfont, Brushes.Black, posx, posy)

                    If TairyokuKabeSen2Y(j, 9) = 1 Or TairyokuKabeSen2Y(j, 9) = 2 Then
                        btv = ml.lnz
                        sizeA = g.MeasureString(btv, myfont, 3000, sf)
                        posx = PLeft + 26 - sizeA.Width
                        posy = bqx + (n * 6) - sizeA.Height / 2
                        g.DrawString(btv, myfont, Brushes.Black, posx, posy)
                    End If

                    For k = 0 To 4
                        If k = 0 Then btv = Format(TairyokuKabeSen2Y(j, 2), ml.kfa)
                        If k = 1 Then btv = Format(TairyokuKabeSen2Y(j, 3), ml.kfa)
                        If k = 2 Then btv = Format(TairyokuKabeSen2Y(j, 4), ml.kfa)
                        If k = 3 Then btv = Format(TairyokuKabeSen2Y(j, 5), ml.kfa)
                        If k = 4 Then btv = Format(TairyokuKabeSen2Y(j, 6), ml.kfa)
                        btv = Space(10 - Len(btv)) & btv
                        sizeA = g.MeasureString(btv, myfont, 3000, sf)
                        posx = PLeft + 43 + k * 17 - sizeA.Width
                        posy = bqx + (n * 6) - sizeA.Height / 2
                        g.DrawString(btv, myfont, Brushes.Black, posx, posy)
                    Next
                    If TairyokuKabeSen2Y(j, 7) = 1 Then
                        btv = ml.lux
                    End If
                    If TairyokuKabeSen2Y(j, 7) = 2 Then
                        btv = ml.lqj
                    End If
                    If TairyokuKabeSen2Y(j, 7) = 3 Then
                        btv = ml.lqk
                    End If
                    sizeA = g.MeasureString(btv, myfont, 3000, sf)
                    posx = PLeft + 120.5 - sizeA.Width / 2
                    posy = bqx + (n * 6) - sizeA.Height / 2
                    g.DrawString(btv, myfont, Brushes.Black, posx, posy)

                    If TairyokuKabeSen2Y(j, 8) = 0 Then
                        btv = ""
                    Else
                        btv = Format(TairyokuKabeSen2Y(j, 8), ml.kfa)
                    End If
                    btv = Space(10 - Len(btv)) & btv
                    sizeA = g.MeasureString(btv, myfont, 3000, sf)
                    posx = PLeft + 145 - sizeA.Width
                    posy = bqx + (n * 6) - sizeA.Height / 2
                    g.DrawString(btv, myfont, Brushes.Black, posx, posy)

                    If TairyokuKabeSen2Y(j, 9) = 1 Then
                        btv = ml.lux
                    End If
                    If TairyokuKabeSen2Y(j, 9) = 2 Then
                        btv = ml.lqj
                    End If
                    If TairyokuKabeSen2Y(j, 9) = 3 Then
                        btv = ml.lqk
                    End If

                    sizeA = g.MeasureString(btv, myfont, 3000, sf)
                    posx = PLeft + 154.5 - sizeA.Width / 2
                    posy = bqx + (n * 6) - sizeA.Height / 2
                    g.DrawString(btv, myfont, Brushes.Black, posx, posy)

                    If TairyokuKabeSen2Y(j, 10) = 0 Then
                        btv = ""
                    Else
                        btv = Format(TairyokuKabeSen2Y(j, 10), ml.kfa)
                    End If

                    sizeA = g.MeasureString(btv, myfont, 3000, sf)
                    posx = PLeft + 164
                    posy = bqx + (n * 6) - sizeA.Height / 2
                    g.DrawString(btv, myfont, Brushes.Black, posx, posy)
                    If TairyokuKabeSen2Y(j, 10) = 0 Then
                        btv = ""
                    ElseIf TairyokuKabeSen2Y(j, 10) <= 8 Then
                        btv = ml.lva
                    Else
                        btv = ml.mac
                    End If
                    sizeA = g.MeasureString(btv, myfont, 3000, sf)
                    posx = PLeft + 179 - sizeA.Width
                    posy = bqx + (n * 6) - sizeA.Height / 2
                    g.DrawString(btv, myfont, Brushes.Black, posx, posy)

                End If
            Next j
            n = n + 1
        Next i

        ' The row separators and bqx advance follow the same arithmetic as the X group, using
        ' KabeSenCount2Y.
        If KabeSenCount2Y - 1 >= 0 Then
            For i = 1 To KabeSenCount2Y - 1
                g.DrawLine(myPen, PLeft + 10, bqx + i * 6 - 3, PLeft + 163, bqx + i * 6 - 3)
            Next i
            bqx = bqx + 3 + (KabeSenCount2Y - 1) * 6
        Else
            bqx = bqx + 3
        End If

        myPen.Width = 0.3
        g.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)

        ' The frame edges run from the top rule at bqy down to the final bqx, so they enclose the
        ' title caption row as well.
        g.DrawLine(myPen, PLeft, bqy, PLeft, bqx)
        g.DrawLine(myPen, PLeft + 180, bqy, PLeft + 180, bqx)
        myPen.Width = 0.1
        ' The inner column rules start at ColumnLineTopY, the rule below the caption row. They run
        ' through both groups to the bottom, so they must be drawn after bqx is final.
        g.DrawLine(myPen, PLeft + 10, ColumnLineTopY, PLeft + 10, bqx)
        For i = 0 To 8
            g.DrawLine(myPen, PLeft + 27 + i * 17, ColumnLineTopY, PLeft + 27 + i * 17, bqx)
        Next i

        myfont.Dispose()
        myPen.Dispose()
        brush.Dispose()
        sf.Dispose()
        ' Exit Sub keeps normal completion from running the handler code below, which would
        ' otherwise draw the grey error text over the finished table.
        Exit Sub      'いままでのエラーチェック終わり
ErrKabe202:

        ' On any error the partly drawn table is left as it is, and a 72-point bold string in
        ' ml.FontName is drawn over it in grey. The drawing objects are then released.
        bsize = 72
        myfont.Dispose()
        myfont = New System.Drawing.Font(ml.FontName, bsize, FontStyle.Bold)
        btv = ml.nxn
        sizeA = g.MeasureString(btv, myfont, 5000, sf)
        ' This centres the error text on absolute x = 105 rather than on an offset from PLeft.
        ' Vertically it is centred 140 units below PTop.
        posx = 105 - sizeA.Width / 2
        posy = PTop + 140 - sizeA.Height / 2
        g.DrawString(btv, myfont, Brushes.Gray, posx, posy)
        myfont.Dispose()
        myPen.Dispose()
        brush.Dispose()
        sf.Dispose()

    End Sub
End Class
