' Draws a two-table report into a new bitmap that becomes PictureBox1's image. The first table has
' a four-row header, then two sections of per-axis rows read from either the 1X/1Y or the 2X/2Y
' arrays on mh, chosen by mh.KaiHyoji. The second table is a fixed reference list with 18 or 9
' rows, chosen by mh.YukaBairituChk. EP is a running y cursor that every row advances, and DP
' holds the current table's top, so the vertical rules are drawn last, once the bottom is known.
' Along the way the drawing rewrites ListBox1's items, mh's axis-name inputs (JikumeiHoko,
' JikumeiSuji) and mh.HiutiSiyoBango.
Imports ma
Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole image top to bottom in one pass, with no return value. Horizontal positions
    ''' are fixed pixel constants tied to the vertical rule positions, and text is centred or
    ''' right-aligned by subtracting the measured string width. Vertical positions all come from EP,
    ''' so inserting or removing a row anywhere shifts everything below it. Any change to a rule
    ''' position must be matched in the text anchors that sit inside that column.
    ''' </summary>
    Private Sub DrawHiutiYukaBairituTable()

        ' With this in force, a statement that throws (an array index out of range, a failed
        ' conversion, a drawing error) is skipped and execution moves to the next statement. A bad
        ' row therefore leaves a partial table rather than an exception, and the disposal at the
        ' end still runs.
        On Error Resume Next

        Dim bm As Bitmap
        Dim objFont As Font
        Dim g As Graphics
        ' intloop1 indexes array rows, list rows and rule counters. intloop2 walks the header
        ' columns and ListBox1's items. intloop3 walks value columns and mh.SinData. intloop4
        ' counts the output row slot within an axis section.
        Dim intloop1, intloop2, intloop3, intloop4 As Integer
        ' EP and DP are Object, so the arithmetic on them and the DrawLine calls that take them
        ' are resolved late, at run time. They only ever hold whole pixel counts built from
        ' integer constants.
        Dim DP As Object
        Dim EP As Object
        Dim XTitleStr As String = ""
        Dim sf As StringFormat
        Dim drawPoint As Single
        Dim drawPointY As Single
        Dim stringSize As SizeF


        ' Nine-point regular is the body font. Each later size change disposes the current Font
        ' before creating the next one, so only one is alive at a time.
        objFont = New Font(ml.Ό(), 9, FontStyle.Regular)
        '定形のFontスタイル
        sf = New StringFormat()
        '定形のFormatスタイル
        'PictureBox1の幅、高さの設定
        PictureBox1.Width = 654
        ' vLastRange is the length of every horizontal rule. Lines run from x = 10 to 10 + 610 = 620,
        ' inside the 654-pixel box, and the right-most vertical edges of both tables are also at
        ' 620.
        vLastRange = 610
        If PictureBox1.Width < 10 Then
            objFont.Dispose()
            sf.Dispose()
            Exit Sub
        End If
        ' The width has just been fixed at 654, but the height comes from the designer or layout.
        ' A box shorter than 10 pixels draws nothing. No Graphics or Bitmap exists yet at this
        ' point, so the font and format are the only objects to release.
        If PictureBox1.Height < 10 Then
            objFont.Dispose()
            sf.Dispose()
            Exit Sub
        End If

        'Imageに関連付けるBitmapオブジェクトの作成
        bm = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        ' The new bitmap is assigned before the old image is disposed, so the control never holds
        ' a disposed image. Because the bitmap takes the box's current height, anything drawn
        ' below it is clipped away.
        Dim oldImage As Image = PictureBox1.Image
        PictureBox1.Image = bm
        If oldImage IsNot Nothing Then oldImage.Dispose()
        'ImageがあるPictureBox1からGraphicsオブジェクトの作成
        g = Graphics.FromImage(PictureBox1.Image)

        ' AntiAliasGridFit smooths glyph edges while snapping them to the pixel grid, which keeps
        ' the small nine-point text readable.
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

        ' Only KaiHyoji values 0 and 1 set a title. Any other value leaves the title empty and
        ' also skips both axis sections below, so only the header rows and their rules appear.
        If mh.KaiHyoji = 0 Then
            XTitleStr = ml.lhq
        End If
        If mh.KaiHyoji = 1 Then
            XTitleStr = ml.lhr
        End If

        objFont.Dispose()
        ' The title uses a 14-point bold font and is drawn in red, left-aligned at x = 44.
        objFont = New Font(ml.Ό(), 14, FontStyle.Bold)

        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
        drawPoint = 44
        ' The title is centred on y = 20, above the top rule at 40. For example, a measured height
        ' of 22 gives 20 − 11 = 9.
        drawPointY = 20 - Int(stringSize.Height / 2)
        g.DrawString(XTitleStr, objFont, Brushes.Red, drawPoint, drawPointY)

        objFont.Dispose()
        objFont = New Font(ml.Ό(), 9, FontStyle.Regular)

        ' The first table's top rule sits at y = 40. DP keeps that value so the vertical rules
        ' drawn later start there.
        EP = 40
        DP = EP
        g.DrawLine(Pens.Black, 10, EP, 10 + vLastRange, EP)

        EP = EP + 14

        XTitleStr = ml.lrh
        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
        ' Labels in the narrow first column are centred on x = 27, midway between the rules at 10
        ' and 44. Int floors the half width: a width of 23.4 gives Int(11.7) = 11, so x = 16.
        drawPoint = 27 - Int(stringSize.Width / 2)
        drawPointY = EP - Int(stringSize.Height / 2)
        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)


        ' The nine header columns are centred at 75 + 64·i, which gives 75, 139 … 587. The
        ' vertical rules are at 44 and at 108 + 64·i, so column i spans 44 + 64·i to 108 + 64·i.
        ' Each header row picks its cell text with one If per index before measuring and drawing.
        For intloop2 = 0 To 8
            If intloop2 = 0 Then
                XTitleStr = ml.lri
            End If
            If intloop2 = 1 Then
                XTitleStr = ml.lrj
            End If
            If intloop2 = 2 Then
                XTitleStr = ml.lrk
            End If
            If intloop2 = 3 Then
                XTitleStr = ml.lrl
            End If
            If intloop2 = 4 Then
                XTitleStr = ml.lrm
            End If
            If intloop2 = 5 Then
                XTitleStr = ml.lrn
            End If
            If intloop2 = 6 Then
                XTitleStr = ml.lsd
            End If
            If intloop2 = 7 Then
                XTitleStr = ml.lse
            End If
            If intloop2 = 8 Then
                XTitleStr = ml.lsf
            End If

            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
            drawPoint = 75 + intloop2 * 64 - Int(stringSize.Width / 2)
            drawPointY = EP - Int(stringSize.Height / 2)
            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
        Next
        EP = EP + 14

        ' The second header row starts 14 pixels below the first and has its own label in the
        ' narrow column.
        XTitleStr = ml.lmi
        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
        drawPoint = 27 - Int(stringSize.Width / 2)
        drawPointY = EP - Int(stringSize.Height / 2)
        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)

        For intloop2 = 0 To 8
            If intloop2 = 0 Then
                XTitleStr = ml.ΰ
            End If
            If intloop2 = 1 Then
                XTitleStr = ml.lxu
            End If
            If intloop2 = 2 Then
                XTitleStr = ml.lxv
            End If
            If intloop2 = 3 Then
                XTitleStr = ml.lxw
            End If
            If intloop2 = 4 Then
                XTitleStr = ml.lxx
            End If
            If intloop2 = 5 Then
                XTitleStr = ml.lxy
            End If
            If intloop2 = 6 Then
                XTitleStr = ml.lxz
            End If
            If intloop2 = 7 Then
                XTitleStr = ml.ltr
            End If
            If intloop2 = 8 Then
                XTitleStr = ml.ltq
            End If

            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
            drawPoint = 75 + intloop2 * 64 - Int(stringSize.Width / 2)
            drawPointY = EP - Int(stringSize.Height / 2)
            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
        Next

        EP = EP + 14

        ' The third and fourth header rows have no label in the narrow column, and several cells
        ' are empty strings. An empty string measures to zero width and draws nothing, so those
        ' cells stay blank while the loop shape stays uniform.
        For intloop2 = 0 To 8
            If intloop2 = 0 Then
                XTitleStr = ml.lrv
            End If
            If intloop2 = 1 Then
                XTitleStr = ""
            End If
            If intloop2 = 2 Then
                XTitleStr = ""
            End If
            If intloop2 = 3 Then
                XTitleStr = ""
            End If
            If intloop2 = 4 Then
                XTitleStr = ml.ljg
            End If
            If intloop2 = 5 Then
                XTitleStr = ml.lya
            End If
            If intloop2 = 6 Then
                XTitleStr = ml.ljg
            End If
            If intloop2 = 7 Then
                XTitleStr = ""
            End If
            If intloop2 = 8 Then
                XTitleStr = ml.lyb
            End If

            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
            drawPoint = 75 + intloop2 * 64 - Int(stringSize.Width / 2)
            drawPointY = EP - Int(stringSize.Height / 2)
            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
        Next

        EP = EP + 14

        For intloop2 = 0 To 8
            If intloop2 = 0 Then
                XTitleStr = ml.lsa
            End If
            If intloop2 = 1 Then
                XTitleStr = ""
            End If
            If intloop2 = 2 Then
                XTitleStr = ml.lyc
            End If
            If intloop2 = 3 Then
                XTitleStr = ""
            End If
            If intloop2 = 4 Then
                XTitleStr = ml.lyc
            End If
            If intloop2 = 5 Then
                XTitleStr = ""
            End If
            If intloop2 = 6 Then
                XTitleStr = ml.lyc
            End If
            If intloop2 = 7 Then
                XTitleStr = ""
            End If
            If intloop2 = 8 Then
                XTitleStr = ml.lyd
            End If

            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
            drawPoint = 75 + intloop2 * 64 - Int(stringSize.Width / 2)
            drawPointY = EP - Int(stringSize.Height / 2)
            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
        Next

        EP = EP + 14

        ' The header rows sit at y = 54, 68, 82 and 96, and this rule closes the header at 40 +
        ' 5·14 = 110.
        g.DrawLine(Pens.Black, 10, EP, 10 + vLastRange, EP)

        ' Mode 0 draws the sections from the 1X and 1Y arrays. Mode 1, in the ElseIf below,
        ' repeats the same layout with the 2X and 2Y arrays, so a layout change must be made in
        ' all four sections.
        If mh.KaiHyoji = 0 Then
            EP = EP + 14
            XTitleStr = ml.luw
            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
            drawPoint = 27 - Int(stringSize.Width / 2)
            drawPointY = EP - Int(stringSize.Height / 2)
            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
            ' ListBox1 serves as the ordering list for this section, and its previous items are
            ' discarded. Each row's column 1 is stored as value·10 + 500000, and the match below
            ' inverts that exactly. For example, 3.6 is stored as 500036, and (500036 − 500000) /
            ' 10 gives back 3.6.
            ListBox1.Items.Clear()
            For intloop1 = 0 To mh.YukaBairituCount1X - 1
                ListBox1.Items.Add(mh.YukaBairituKeisan1X(intloop1, 1) * 10 + 500000)
            Next intloop1

            intloop4 = 0
            ' This section walks the list from its last item to its first. intloop4 numbers the
            ' output slots from 0 in that walk order, whichever item each slot came from.
            For intloop2 = ListBox1.Items.Count - 1 To 0 Step -1
                For intloop1 = 0 To mh.YukaBairituCount1X - 1
                    ' Every array row whose column 1 equals the decoded value is drawn in the
                    ' current slot. Rows that share a column 1 value therefore each appear in
                    ' every slot those values occupy.
                    If mh.YukaBairituKeisan1X(intloop1, 1) = (Val(ListBox1.Items(intloop2).ToString) - 500000) / 10 Then
                        ' With 任意軸名 checked, the name is SinData column 18 of the entry whose
                        ' column 0 is 2 and whose column 9 equals this row's column 0. When
                        ' several entries match, the last one wins; when none match, the name is
                        ' blank. A row number of 0 or less gives a blank name.
                        If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = True Then
                            If Val(mh.YukaBairituKeisan1X(intloop1, 0)) > 0 Then
                                XTitleStr = ""
                                For intloop3 = 1 To mh.SinCount
                                    If mh.SinData(intloop3, 0) = 2 And mh.SinData(intloop3, 9) = Val(mh.YukaBairituKeisan1X(intloop1, 0)) Then
                                        XTitleStr = mh.SinData(intloop3, 18)
                                    End If
                                Next intloop3
                            Else
                                XTitleStr = ""
                            End If
                        ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked = True Then
                            ' With the default menu item checked, or with YJikumei 0, the name is
                            ' the ml.kji text followed by column 0. YJikumei 3 uses column 0
                            ' alone.
                            XTitleStr = ml.kji & mh.YukaBairituKeisan1X(intloop1, 0)
                        ElseIf mh.YJikumei = 0 Then
                            XTitleStr = ml.kji & mh.YukaBairituKeisan1X(intloop1, 0)
                        ElseIf mh.YJikumei = 3 Then
                            XTitleStr = mh.YukaBairituKeisan1X(intloop1, 0)
                        Else
                            ' For any other YJikumei value, mh's name conversion is used. Its
                            ' inputs (direction 2 here, the axis value from column 0) must be set
                            ' before JikumeiHenko runs, and its output is read from JikuNameHen
                            ' afterwards. These inputs remain set on mh after drawing.
                            mh.JikumeiHoko = 2
                            mh.JikumeiSuji = mh.YukaBairituKeisan1X(intloop1, 0)
                            mh.JikumeiHenko()
                            XTitleStr = mh.JikuNameHen
                        End If
                        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                        drawPoint = 75 - Int(stringSize.Width / 2)
                        ' Names sit on the slot lines at EP + 17·k and are centred on x = 75.
                        ' Value rows sit 9 pixels lower, between two names.
                        drawPointY = EP + intloop4 * 17 - Int(stringSize.Height / 2)
                        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                        ' The last item walked (index 0 here) draws only its name and skips the
                        ' values. N names therefore bracket N − 1 value rows. With three rows,
                        ' names fall at EP, EP + 17 and EP + 34, and values at EP + 9 and EP + 26.
                        If intloop2 = 0 Then Exit For
                        ' Five value cells come from columns 3 to 7. Columns 4 and 6 are formatted
                        ' with the ml.kfa and ml.җ patterns, and the others are shown as stored.
                        ' Each cell is right-aligned at 164 + 64·i, which is 8 pixels inside the
                        ' rules at 172 … 428.
                        For intloop3 = 0 To 4
                            If intloop3 = 0 Then
                                XTitleStr = mh.YukaBairituKeisan1X(intloop1, 3)
                            End If
                            If intloop3 = 1 Then
                                XTitleStr = Format(mh.YukaBairituKeisan1X(intloop1, 4), ml.kfa)
                            End If
                            If intloop3 = 2 Then
                                XTitleStr = mh.YukaBairituKeisan1X(intloop1, 5)
                            End If
                            If intloop3 = 3 Then
                                XTitleStr = Format(mh.YukaBairituKeisan1X(intloop1, 6), ml.җ)
                            End If
                            If intloop3 = 4 Then
                                XTitleStr = mh.YukaBairituKeisan1X(intloop1, 7)
                            End If

                            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                            drawPoint = 164 + intloop3 * 64 - Int(stringSize.Width)
                            drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                        Next
                        ' VB's And binds tighter than Or, so each test reads as (21 to 23) or (30
                        ' to 35 split into 30–32 and 33–35). For example, column 7 = 31 gives lye,
                        ' 34 gives lyf, and 28 falls through to the column 5 check. A column 5 of
                        ' 0 leaves the cell blank, and anything else gives lyg.
                        If mh.YukaBairituChk = False Then
                            If Val(mh.YukaBairituKeisan1X(intloop1, 7)) >= 21 And Val(mh.YukaBairituKeisan1X(intloop1, 7)) <= 23 _
                            Or Val(mh.YukaBairituKeisan1X(intloop1, 7)) >= 30 And Val(mh.YukaBairituKeisan1X(intloop1, 7)) <= 32 Then
                                XTitleStr = ml.lye
                            ElseIf Val(mh.YukaBairituKeisan1X(intloop1, 7)) >= 24 And Val(mh.YukaBairituKeisan1X(intloop1, 7)) <= 26 _
                            Or Val(mh.YukaBairituKeisan1X(intloop1, 7)) >= 33 And Val(mh.YukaBairituKeisan1X(intloop1, 7)) <= 35 Then
                                XTitleStr = ml.lyf
                            ElseIf mh.YukaBairituKeisan1X(intloop1, 5) = 0 Then
                                XTitleStr = ""
                            Else
                                XTitleStr = ml.lyg
                            End If
                        Else
                            ' When YukaBairituChk is set, only 21 to 23 (lye) and 24 to 26 (lyh)
                            ' are recognised. A value such as 31 then falls through to the column
                            ' 5 test.
                            If Val(mh.YukaBairituKeisan1X(intloop1, 7)) >= 21 And Val(mh.YukaBairituKeisan1X(intloop1, 7)) <= 23 Then
                                XTitleStr = ml.lye
                            ElseIf Val(mh.YukaBairituKeisan1X(intloop1, 7)) >= 24 And Val(mh.YukaBairituKeisan1X(intloop1, 7)) <= 26 Then
                                XTitleStr = ml.lyh
                            ElseIf mh.YukaBairituKeisan1X(intloop1, 5) = 0 Then
                                XTitleStr = ""
                            Else
                                XTitleStr = ml.lyg
                            End If

                        End If
                        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                        ' The judgement text is right-aligned at x = 480, inside the column that
                        ' ends at the rule at 492.
                        drawPoint = 480 - Int(stringSize.Width)
                        drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)

                        ' Column 8 is shown only when Val of column 6 is at most 5, right-aligned
                        ' at x = 544 before the rule at 556. An empty or non-numeric column 6
                        ' gives Val 0, so such rows still show column 8.
                        If Val(mh.YukaBairituKeisan1X(intloop1, 6)) <= 5 Then
                            XTitleStr = Format(mh.YukaBairituKeisan1X(intloop1, 8), ml.kfa)
                            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                            drawPoint = 544 - Int(stringSize.Width)
                            drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                        End If
                        ' The final mark is shown only when column 5 is non-zero and Val of column
                        ' 7 is positive, centred on x = 582. Otherwise an empty string is drawn.
                        If mh.YukaBairituKeisan1X(intloop1, 5) = 0 Then
                            XTitleStr = ""
                        Else
                            If Val(mh.YukaBairituKeisan1X(intloop1, 7)) > 0 Then
                                XTitleStr = ml.lva
                            Else
                                XTitleStr = ""
                            End If
                        End If
                        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                        drawPoint = 582 - Int(stringSize.Width / 2)
                        drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                    End If
                Next intloop1
                ' The slot counter advances once per list item, even when no array row matched
                ' that item, so slot spacing follows the item count.
                intloop4 = intloop4 + 1
            Next intloop2
            If mh.YukaBairituCount1X - 1 >= 0 Then
                ' The cursor moves to 14 pixels below the last slot line. With four rows, that is
                ' 14 + 3·17 = 65 below the section label. With no rows, the closing rule sits 14
                ' below the label.
                EP = EP + 14 + (mh.YukaBairituCount1X - 1) * 17
            Else
                EP = EP + 14
            End If

            g.DrawLine(Pens.Black, 10, EP, 10 + vLastRange, EP)

            EP = EP + 14
            XTitleStr = ml.lvb
            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
            drawPoint = 27 - Int(stringSize.Width / 2)
            drawPointY = EP - Int(stringSize.Height / 2)
            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
            ' The list is rebuilt from the Y array. This section walks it first to last, the
            ' opposite direction from the X section above.
            ListBox1.Items.Clear()
            For intloop1 = 0 To mh.YukaBairituCount1Y - 1
                ListBox1.Items.Add(mh.YukaBairituKeisan1Y(intloop1, 1) * 10 + 500000)
            Next intloop1

            intloop4 = 0
            For intloop2 = 0 To ListBox1.Items.Count - 1
                For intloop1 = 0 To mh.YukaBairituCount1Y - 1
                    If mh.YukaBairituKeisan1Y(intloop1, 1) = (Val(ListBox1.Items(intloop2).ToString) - 500000) / 10 Then
                        ' In the Y sections the name lookup matches mh.SinData column 0 = 1,
                        ' prefixes ml.kjh and consults XJikumei. The conversion direction is 1.
                        ' This mirrors the X sections, which use 2, ml.kji and YJikumei.
                        If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = True Then
                            If Val(mh.YukaBairituKeisan1Y(intloop1, 0)) > 0 Then
                                XTitleStr = ""
                                For intloop3 = 1 To mh.SinCount
                                    If mh.SinData(intloop3, 0) = 1 And mh.SinData(intloop3, 9) = Val(mh.YukaBairituKeisan1Y(intloop1, 0)) Then
                                        XTitleStr = mh.SinData(intloop3, 18)
                                    End If
                                Next intloop3
                            Else
                                XTitleStr = ""
                            End If
                        ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked = True Then
                            XTitleStr = ml.kjh & mh.YukaBairituKeisan1Y(intloop1, 0)
                        ElseIf mh.XJikumei = 0 Then
                            XTitleStr = ml.kjh & mh.YukaBairituKeisan1Y(intloop1, 0)
                        ElseIf mh.XJikumei = 3 Then
                            XTitleStr = mh.YukaBairituKeisan1Y(intloop1, 0)
                        Else
                            mh.JikumeiHoko = 1
                            mh.JikumeiSuji = mh.YukaBairituKeisan1Y(intloop1, 0)
                            mh.JikumeiHenko()
                            XTitleStr = mh.JikuNameHen
                        End If
                        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                        drawPoint = 75 - Int(stringSize.Width / 2)
                        drawPointY = EP + intloop4 * 17 - Int(stringSize.Height / 2)
                        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                        ' Because this walk runs forward, the item at the last index is the one
                        ' that gets only a name and no values.
                        If intloop2 = ListBox1.Items.Count - 1 Then Exit For
                        For intloop3 = 0 To 4
                            If intloop3 = 0 Then
                                XTitleStr = mh.YukaBairituKeisan1Y(intloop1, 3)
                            End If
                            If intloop3 = 1 Then
                                XTitleStr = Format(mh.YukaBairituKeisan1Y(intloop1, 4), ml.kfa)
                            End If
                            If intloop3 = 2 Then
                                XTitleStr = mh.YukaBairituKeisan1Y(intloop1, 5)
                            End If
                            If intloop3 = 3 Then
                                XTitleStr = Format(mh.YukaBairituKeisan1Y(intloop1, 6), ml.җ)
                            End If
                            If intloop3 = 4 Then
                                XTitleStr = mh.YukaBairituKeisan1Y(intloop1, 7)
                            End If

                            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                            drawPoint = 164 + intloop3 * 64 - Int(stringSize.Width)
                            drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                        Next
                        If mh.YukaBairituChk = False Then
                            If Val(mh.YukaBairituKeisan1Y(intloop1, 7)) >= 21 And Val(mh.YukaBairituKeisan1Y(intloop1, 7)) <= 23 _
                           Or Val(mh.YukaBairituKeisan1Y(intloop1, 7)) >= 30 And Val(mh.YukaBairituKeisan1Y(intloop1, 7)) <= 32 Then
                                XTitleStr = ml.lye
                            ElseIf Val(mh.YukaBairituKeisan1Y(intloop1, 7)) >= 24 And Val(mh.YukaBairituKeisan1Y(intloop1, 7)) <= 26 _
                          Or Val(mh.YukaBairituKeisan1Y(intloop1, 7)) >= 33 And Val(mh.YukaBairituKeisan1Y(intloop1, 7)) <= 35 Then
                                XTitleStr = ml.lyf
                            ElseIf mh.YukaBairituKeisan1Y(intloop1, 5) = 0 Then
                                XTitleStr = ""
                            Else
                                XTitleStr = ml.lyg
                            End If
                        Else
                            If Val(mh.YukaBairituKeisan1Y(intloop1, 7)) >= 21 And Val(mh.YukaBairituKeisan1Y(intloop1, 7)) <= 23 Then
                                XTitleStr = ml.lye
                            ElseIf Val(mh.YukaBairituKeisan1Y(intloop1, 7)) >= 24 And Val(mh.YukaBairituKeisan1Y(intloop1, 7)) <= 26 Then
                                XTitleStr = ml.lyh
                            ElseIf mh.YukaBairituKeisan1Y(intloop1, 5) = 0 Then
                                XTitleStr = ""
                            Else
                                XTitleStr = ml.lyg
                            End If

                        End If
                        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                        drawPoint = 480 - Int(stringSize.Width)
                        drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)

                        If Val(mh.YukaBairituKeisan1Y(intloop1, 6)) <= 5 Then
                            XTitleStr = Format(mh.YukaBairituKeisan1Y(intloop1, 8), ml.kfa)
                            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                            drawPoint = 544 - Int(stringSize.Width)
                            drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                        End If
                        If mh.YukaBairituKeisan1Y(intloop1, 5) = 0 Then
                            XTitleStr = ""
                        Else
                            If Val(mh.YukaBairituKeisan1Y(intloop1, 7)) > 0 Then
                                XTitleStr = ml.lva
                            Else
                                XTitleStr = ""
                            End If
                        End If
                        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                        drawPoint = 582 - Int(stringSize.Width / 2)
                        drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                    End If
                Next intloop1
                intloop4 = intloop4 + 1

            Next intloop2
            If mh.YukaBairituCount1Y - 1 >= 0 Then
                ' The same advance rule applies here: 14 pixels past the last slot line, or 14
                ' below the label when the array is empty.
                EP = EP + 14 + (mh.YukaBairituCount1Y - 1) * 17
            Else
                EP = EP + 14
            End If
            g.DrawLine(Pens.Black, 10, EP, 10 + vLastRange, EP)
            ' The outer left border, the rule at 44 and the nine column rules at 108 … 620 run
            ' from the header top (DP, 40) to this final EP. They can only be drawn now that both
            ' sections' heights are known.
            g.DrawLine(Pens.Black, 10, DP, 10, EP)

            g.DrawLine(Pens.Black, 44, DP, 44, EP)
            For intloop1 = 0 To 8
                g.DrawLine(Pens.Black, 108 + intloop1 * 64, DP, 108 + intloop1 * 64, EP)
            Next
        ElseIf mh.KaiHyoji = 1 Then
            EP = EP + 14
            XTitleStr = ml.luw
            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
            drawPoint = 27 - Int(stringSize.Width / 2)
            drawPointY = EP - Int(stringSize.Height / 2)
            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)

            ListBox1.Items.Clear()
            For intloop1 = 0 To mh.YukaBairituCount2X - 1
                ListBox1.Items.Add(mh.YukaBairituKeisan2X(intloop1, 1) * 10 + 500000)
            Next intloop1

            intloop4 = 0
            ' As in mode 0, the X list is walked from last to first, and index 0 gets only its
            ' name.
            For intloop2 = ListBox1.Items.Count - 1 To 0 Step -1
                For intloop1 = 0 To mh.YukaBairituCount2X - 1
                    If mh.YukaBairituKeisan2X(intloop1, 1) = (Val(ListBox1.Items(intloop2).ToString) - 500000) / 10 Then
                        If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = True Then
                            If Val(mh.YukaBairituKeisan2X(intloop1, 0)) > 0 Then
                                XTitleStr = ""
                                For intloop3 = 1 To mh.SinCount
                                    If mh.SinData(intloop3, 0) = 2 And mh.SinData(intloop3, 9) = Val(mh.YukaBairituKeisan2X(intloop1, 0)) Then
                                        XTitleStr = mh.SinData(intloop3, 18)
                                    End If
                                Next intloop3
                            Else
                                XTitleStr = ""
                            End If
                        ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked = True Then
                            XTitleStr = ml.kji & mh.YukaBairituKeisan2X(intloop1, 0)
                        ElseIf mh.YJikumei = 0 Then
                            XTitleStr = ml.kji & mh.YukaBairituKeisan2X(intloop1, 0)
                        ElseIf mh.YJikumei = 3 Then
                            XTitleStr = mh.YukaBairituKeisan2X(intloop1, 0)
                        Else
                            mh.JikumeiHoko = 2
                            mh.JikumeiSuji = mh.YukaBairituKeisan2X(intloop1, 0)
                            mh.JikumeiHenko()
                            XTitleStr = mh.JikuNameHen
                        End If
                        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                        drawPoint = 75 - Int(stringSize.Width / 2)
                        drawPointY = EP + intloop4 * 17 - Int(stringSize.Height / 2)
                        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                        ' The item at index 0 is the last one walked, so it closes the section
                        ' with a name but no values.
                        If intloop2 = 0 Then Exit For
                        For intloop3 = 0 To 4
                            If intloop3 = 0 Then
                                XTitleStr = mh.YukaBairituKeisan2X(intloop1, 3)
                            End If
                            If intloop3 = 1 Then
                                XTitleStr = Format(mh.YukaBairituKeisan2X(intloop1, 4), ml.kfa)
                            End If
                            If intloop3 = 2 Then
                                XTitleStr = mh.YukaBairituKeisan2X(intloop1, 5)
                            End If
                            If intloop3 = 3 Then
                                XTitleStr = Format(mh.YukaBairituKeisan2X(intloop1, 6), ml.җ)
                            End If
                            If intloop3 = 4 Then
                                XTitleStr = mh.YukaBairituKeisan2X(intloop1, 7)
                            End If

                            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                            drawPoint = 164 + intloop3 * 64 - Int(stringSize.Width)
                            drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                        Next
                        If mh.YukaBairituChk = False Then
                            If Val(mh.YukaBairituKeisan2X(intloop1, 7)) >= 21 And Val(mh.YukaBairituKeisan2X(intloop1, 7)) <= 23 _
                            Or Val(mh.YukaBairituKeisan2X(intloop1, 7)) >= 30 And Val(mh.YukaBairituKeisan2X(intloop1, 7)) <= 32 Then
                                XTitleStr = ml.lye
                            ElseIf Val(mh.YukaBairituKeisan2X(intloop1, 7)) >= 24 And Val(mh.YukaBairituKeisan2X(intloop1, 7)) <= 26 _
                            Or Val(mh.YukaBairituKeisan2X(intloop1, 7)) >= 33 And Val(mh.YukaBairituKeisan2X(intloop1, 7)) <= 35 Then
                                XTitleStr = ml.lyf
                            ElseIf mh.YukaBairituKeisan2X(intloop1, 5) = 0 Then
                                XTitleStr = ""
                            Else
                                XTitleStr = ml.lyg
                            End If
                        Else
                            If Val(mh.YukaBairituKeisan2X(intloop1, 7)) >= 21 And Val(mh.YukaBairituKeisan2X(intloop1, 7)) <= 23 Then
                                XTitleStr = ml.lye
                            ElseIf Val(mh.YukaBairituKeisan2X(intloop1, 7)) >= 24 And Val(mh.YukaBairituKeisan2X(intloop1, 7)) <= 26 Then
                                XTitleStr = ml.lyh
                            ElseIf mh.YukaBairituKeisan2X(intloop1, 5) = 0 Then
                                XTitleStr = ""
                            Else
                                XTitleStr = ml.lyg
                            End If

                        End If
                        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                        drawPoint = 480 - Int(stringSize.Width)
                        drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)

                        If Val(mh.YukaBairituKeisan2X(intloop1, 6)) <= 5 Then
                            XTitleStr = Format(mh.YukaBairituKeisan2X(intloop1, 8), ml.kfa)
                            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                            drawPoint = 544 - Int(stringSize.Width)
                            drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                        End If
                        If mh.YukaBairituKeisan2X(intloop1, 5) = 0 Then
                            XTitleStr = ""
                        Else
                            If Val(mh.YukaBairituKeisan2X(intloop1, 7)) > 0 Then
                                XTitleStr = ml.lva
                            Else
                                XTitleStr = ""
                            End If
                        End If
                        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                        drawPoint = 582 - Int(stringSize.Width / 2)
                        drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                    End If
                Next intloop1
                intloop4 = intloop4 + 1
            Next intloop2

            If mh.YukaBairituCount2X - 1 >= 0 Then
                ' The closing rule sits 14 pixels below the last slot, so n rows span 14 + 17·(n −
                ' 1) below the label.
                EP = EP + 14 + (mh.YukaBairituCount2X - 1) * 17
            Else
                EP = EP + 14
            End If

            g.DrawLine(Pens.Black, 10, EP, 10 + vLastRange, EP)

            EP = EP + 14
            XTitleStr = ml.lvb
            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
            drawPoint = 27 - Int(stringSize.Width / 2)
            drawPointY = EP - Int(stringSize.Height / 2)
            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
            ListBox1.Items.Clear()
            For intloop1 = 0 To mh.YukaBairituCount2Y - 1
                ListBox1.Items.Add(mh.YukaBairituKeisan2Y(intloop1, 1) * 10 + 500000)
            Next intloop1

            intloop4 = 0
            ' The Y list is walked forward here too, and its last index gets only a name.
            For intloop2 = 0 To ListBox1.Items.Count - 1
                For intloop1 = 0 To mh.YukaBairituCount2Y - 1
                    If mh.YukaBairituKeisan2Y(intloop1, 1) = (Val(ListBox1.Items(intloop2).ToString) - 500000) / 10 Then
                        If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = True Then
                            If Val(mh.YukaBairituKeisan2Y(intloop1, 0)) > 0 Then
                                XTitleStr = ""
                                For intloop3 = 1 To mh.SinCount
                                    If mh.SinData(intloop3, 0) = 1 And mh.SinData(intloop3, 9) = Val(mh.YukaBairituKeisan2Y(intloop1, 0)) Then
                                        XTitleStr = mh.SinData(intloop3, 18)
                                    End If
                                Next intloop3
                            Else
                                XTitleStr = ""
                            End If
                        ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked = True Then
                            XTitleStr = ml.kjh & mh.YukaBairituKeisan2Y(intloop1, 0)
                        ElseIf mh.XJikumei = 0 Then
                            XTitleStr = ml.kjh & mh.YukaBairituKeisan2Y(intloop1, 0)
                        ElseIf mh.XJikumei = 3 Then
                            XTitleStr = mh.YukaBairituKeisan2Y(intloop1, 0)
                        Else
                            mh.JikumeiHoko = 1
                            mh.JikumeiSuji = mh.YukaBairituKeisan2Y(intloop1, 0)
                            mh.JikumeiHenko()
                            XTitleStr = mh.JikuNameHen
                        End If
                        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                        drawPoint = 75 - Int(stringSize.Width / 2)
                        drawPointY = EP + intloop4 * 17 - Int(stringSize.Height / 2)
                        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                        If intloop2 = ListBox1.Items.Count - 1 Then Exit For
                        For intloop3 = 0 To 4
                            If intloop3 = 0 Then
                                XTitleStr = mh.YukaBairituKeisan2Y(intloop1, 3)
                            End If
                            If intloop3 = 1 Then
                                XTitleStr = Format(mh.YukaBairituKeisan2Y(intloop1, 4), ml.kfa)
                            End If
                            If intloop3 = 2 Then
                                XTitleStr = mh.YukaBairituKeisan2Y(intloop1, 5)
                            End If
                            If intloop3 = 3 Then
                                XTitleStr = Format(mh.YukaBairituKeisan2Y(intloop1, 6), ml.җ)
                            End If
                            If intloop3 = 4 Then
                                XTitleStr = mh.YukaBairituKeisan2Y(intloop1, 7)
                            End If

                            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                            drawPoint = 164 + intloop3 * 64 - Int(stringSize.Width)
                            drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                        Next
                        If mh.YukaBairituChk = False Then
                            If Val(mh.YukaBairituKeisan2Y(intloop1, 7)) >= 21 And Val(mh.YukaBairituKeisan2Y(intloop1, 7)) <= 23 _
                           Or Val(mh.YukaBairituKeisan2Y(intloop1, 7)) >= 30 And Val(mh.YukaBairituKeisan2Y(intloop1, 7)) <= 32 Then
                                XTitleStr = ml.lye
                            ElseIf Val(mh.YukaBairituKeisan2Y(intloop1, 7)) >= 24 And Val(mh.YukaBairituKeisan2Y(intloop1, 7)) <= 26 _
                          Or Val(mh.YukaBairituKeisan2Y(intloop1, 7)) >= 33 And Val(mh.YukaBairituKeisan2Y(intloop1, 7)) <= 35 Then
                                XTitleStr = ml.lyf
                            ElseIf mh.YukaBairituKeisan2Y(intloop1, 5) = 0 Then
                                XTitleStr = ""
                            Else
                                XTitleStr = ml.lyg
                            End If
                        Else
                            If Val(mh.YukaBairituKeisan2Y(intloop1, 7)) >= 21 And Val(mh.YukaBairituKeisan2Y(intloop1, 7)) <= 23 Then
                                XTitleStr = ml.lye
                            ElseIf Val(mh.YukaBairituKeisan2Y(intloop1, 7)) >= 24 And Val(mh.YukaBairituKeisan2Y(intloop1, 7)) <= 26 Then
                                XTitleStr = ml.lyh
                            ElseIf mh.YukaBairituKeisan2Y(intloop1, 5) = 0 Then
                                XTitleStr = ""
                            Else
                                XTitleStr = ml.lyg
                            End If

                        End If
                        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                        drawPoint = 480 - Int(stringSize.Width)
                        drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)

                        If Val(mh.YukaBairituKeisan2Y(intloop1, 6)) <= 5 Then
                            XTitleStr = Format(mh.YukaBairituKeisan2Y(intloop1, 8), ml.kfa)
                            stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                            drawPoint = 544 - Int(stringSize.Width)
                            drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                        End If
                        If mh.YukaBairituKeisan2Y(intloop1, 5) = 0 Then
                            XTitleStr = ""
                        Else
                            If Val(mh.YukaBairituKeisan2Y(intloop1, 7)) > 0 Then
                                XTitleStr = ml.lva
                            Else
                                XTitleStr = ""
                            End If
                        End If
                        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                        drawPoint = 582 - Int(stringSize.Width / 2)
                        drawPointY = EP + 9 + intloop4 * 17 - Int(stringSize.Height / 2)
                        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
                    End If
                Next intloop1
                intloop4 = intloop4 + 1

            Next intloop2
            If mh.YukaBairituCount2Y - 1 >= 0 Then
                EP = EP + 14 + (mh.YukaBairituCount2Y - 1) * 17
            Else
                EP = EP + 14
            End If
            g.DrawLine(Pens.Black, 10, EP, 10 + vLastRange, EP)
            ' The vertical rules span the header and both mode-1 sections, from DP down to the
            ' final cursor.
            g.DrawLine(Pens.Black, 10, DP, 10, EP)

            g.DrawLine(Pens.Black, 44, DP, 44, EP)
            For intloop1 = 0 To 8
                g.DrawLine(Pens.Black, 108 + intloop1 * 64, DP, 108 + intloop1 * 64, EP)
            Next
        End If
        objFont.Dispose()
        ' The notes under the first table use an eight-point font.
        objFont = New Font(ml.Ό(), 8, FontStyle.Regular)

        XTitleStr = ml.lyi
        ' Only the height of this measured string is used, and it positions both note lines below.
        ' The first note line drawn is a different string.
        stringSize = g.MeasureString(XTitleStr, objFont, 5000, sf)
        XTitleStr = ml.lyj

        drawPoint = 10
        ' The half height here is not passed through Int, so y can be fractional. For example, a
        ' height of 12.3 places the text at EP + 10 − 6.15.
        drawPointY = EP + 10 - (stringSize.Height / 2)
        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)

        ' When HiutiMensekiChk is 1, a second note is drawn 10 pixels below the first, using the
        ' same measured height.
        If mh.HiutiMensekiChk = 1 Then
            XTitleStr = ml.lyk
            drawPoint = 10
            drawPointY = EP + 20 - (stringSize.Height / 2)
            g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)

        End If

        objFont.Dispose()
        objFont = New Font(ml.Ό(), 9, FontStyle.Regular)

        ' The second table starts 35 pixels below the first one's bottom rule. DP is reset so this
        ' table's vertical rules start at its own top.
        EP = EP + 35
        DP = EP


        g.DrawLine(Pens.Black, 10, EP, 10 + vLastRange, EP)

        EP = EP + 14

        XTitleStr = ml.lvg
        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
        ' Heading cells are centred on x = 25 (between the rules at 10 and 40), 57 (between 40 and
        ' 74), 312 (the wide middle column) and 582 (the last column).
        drawPoint = 25 - Int(stringSize.Width / 2)
        drawPointY = EP - Int(stringSize.Height / 2)
        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)

        XTitleStr = ml.lvh
        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
        drawPoint = 57 - Int(stringSize.Width / 2)
        drawPointY = EP - Int(stringSize.Height / 2)
        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)


        XTitleStr = ml.lyl
        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
        drawPoint = 312 - Int(stringSize.Width / 2)
        drawPointY = EP - Int(stringSize.Height / 2)
        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)

        XTitleStr = ml.lsr
        stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
        drawPoint = 582 - Int(stringSize.Width / 2)
        drawPointY = EP - Int(stringSize.Height / 2)
        g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)


        ' After the heading row comes a rule, then the cursor moves to the centre of the first
        ' body row, 14 pixels further down.
        EP = EP + 14
        g.DrawLine(Pens.Black, 10, EP, 10 + vLastRange, EP)
        EP = EP + 14

        ' Entries 0 to 20 are cleared before HiutiSiyoBangoSantei runs. Any entry that call does
        ' not set therefore reads 0 instead of a flag left over from an earlier drawing.
        For intloop1 = 0 To 20
            mh.HiutiSiyoBango(intloop1) = 0
        Next
        mh.HiutiSiyoBangoSantei()

        ' YukaBairituChk selects between an 18-row list, numbered 21 to 38, and a 9-row list,
        ' numbered 21 to 29. Both lists share the same 27-pixel row pitch and the same columns.
        If mh.YukaBairituChk = False Then

            For intloop1 = 0 To 17
                ' Row i shows the ml.lmc mark when HiutiSiyoBango(i + 1) is 1. Only entries 1 to
                ' 18 are read here.
                If mh.HiutiSiyoBango(intloop1 + 1) = 1 Then
                    XTitleStr = ml.lmc
                Else
                    XTitleStr = ""
                End If

                stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                drawPoint = 25 - Int(stringSize.Width / 2)
                drawPointY = EP + intloop1 * 27 - Int(stringSize.Height / 2)
                g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
            Next intloop1

            For intloop1 = 0 To 17
                ' The row number is i + 21, an Integer converted implicitly to the string that is
                ' measured and drawn.
                XTitleStr = intloop1 + 21

                stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                drawPoint = 57 - Int(stringSize.Width / 2)
                drawPointY = EP + intloop1 * 27 - Int(stringSize.Height / 2)
                g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
            Next intloop1


            For intloop1 = 0 To 17
                If intloop1 = 0 Then
                    XTitleStr = ml.lym
                End If
                If intloop1 = 1 Then
                    XTitleStr = ml.lyn
                End If
                If intloop1 = 2 Then
                    XTitleStr = ml.lyo
                End If
                If intloop1 = 3 Then
                    XTitleStr = ml.lyp
                End If
                If intloop1 = 4 Then
                    XTitleStr = ml.lyq
                End If
                If intloop1 = 5 Then
                    XTitleStr = ml.lyr
                End If
                If intloop1 = 6 Then
                    XTitleStr = ml.lys
                End If
                If intloop1 = 7 Then
                    XTitleStr = ml.lyt
                End If
                If intloop1 = 8 Then
                    XTitleStr = ml.lyu
                End If
                If intloop1 = 9 Then
                    XTitleStr = ml.lyv
                End If
                If intloop1 = 10 Then
                    XTitleStr = ml.lyw
                End If
                If intloop1 = 11 Then
                    XTitleStr = ml.lyx
                End If
                If intloop1 = 12 Then
                    XTitleStr = ml.lyy
                End If
                If intloop1 = 13 Then
                    XTitleStr = ml.lyz
                End If
                If intloop1 = 14 Then
                    XTitleStr = ml.lza
                End If
                If intloop1 = 15 Then
                    XTitleStr = ml.lzb
                End If
                If intloop1 = 16 Then
                    XTitleStr = ml.lzc
                End If
                If intloop1 = 17 Then
                    XTitleStr = ml.lzd
                End If
                stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                ' Descriptions are left-aligned at x = 80, just right of the rule at 74, instead
                ' of being centred.
                drawPoint = 80
                drawPointY = EP + intloop1 * 27 - Int(stringSize.Height / 2)
                g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
            Next intloop1


            ' The right-hand column repeats the same nine strings twice. Rows 9 to 17 show what
            ' rows 0 to 8 show.
            For intloop1 = 0 To 17
                If intloop1 = 0 Then
                    XTitleStr = ml.Т
                End If
                If intloop1 = 1 Then
                    XTitleStr = ml.Ц
                End If
                If intloop1 = 2 Then
                    XTitleStr = ml.Ъ
                End If
                If intloop1 = 3 Then
                    XTitleStr = ml.У
                End If
                If intloop1 = 4 Then
                    XTitleStr = ml.tpw
                End If
                If intloop1 = 5 Then
                    XTitleStr = ml.Ы
                End If
                If intloop1 = 6 Then
                    XTitleStr = ml.Ф
                End If
                If intloop1 = 7 Then
                    XTitleStr = ml.Ш
                End If
                If intloop1 = 8 Then
                    XTitleStr = ml.Ь
                End If
                If intloop1 = 9 Then
                    XTitleStr = ml.Т
                End If
                If intloop1 = 10 Then
                    XTitleStr = ml.Ц
                End If
                If intloop1 = 11 Then
                    XTitleStr = ml.Ъ
                End If
                If intloop1 = 12 Then
                    XTitleStr = ml.У
                End If
                If intloop1 = 13 Then
                    XTitleStr = ml.tpw
                End If
                If intloop1 = 14 Then
                    XTitleStr = ml.Ы
                End If
                If intloop1 = 15 Then
                    XTitleStr = ml.Ф
                End If
                If intloop1 = 16 Then
                    XTitleStr = ml.Ш
                End If
                If intloop1 = 17 Then
                    XTitleStr = ml.Ь
                End If

                stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                drawPoint = 581 - Int(stringSize.Width / 2)
                drawPointY = EP + intloop1 * 27 - Int(stringSize.Height / 2)
                g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
            Next intloop1

            ' Each separator lies at EP + 27·k − 14, which is 13 pixels below row k − 1's centre
            ' and 14 pixels above row k's centre. Seventeen separators divide the 18 rows.
            For intloop1 = 1 To 17
                g.DrawLine(Pens.Black, 10, EP + intloop1 * 27 - 14, 10 + vLastRange, EP + intloop1 * 27 - 14)
            Next intloop1

            ' The last row's centre is 17·27 = 459 below the first, and the bottom rule sits 14
            ' pixels below it.
            EP = EP + 14 + 459

            g.DrawLine(Pens.Black, 10, EP, 10 + vLastRange, EP)


            ' The vertical rules at 10, 40, 74, 556 and 620 run from this table's top rule (DP) to
            ' its bottom. They set the boundaries of the four columns.
            g.DrawLine(Pens.Black, 10, DP, 10, EP)

            g.DrawLine(Pens.Black, 40, DP, 40, EP)
            g.DrawLine(Pens.Black, 74, DP, 74, EP)

            g.DrawLine(Pens.Black, 556, DP, 556, EP)
            g.DrawLine(Pens.Black, 620, DP, 620, EP)

        Else

            ' The short list has nine rows and reads flags 1 to 9 only.
            For intloop1 = 0 To 8
                If mh.HiutiSiyoBango(intloop1 + 1) = 1 Then
                    XTitleStr = ml.lmc
                Else
                    XTitleStr = ""
                End If

                stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                drawPoint = 25 - Int(stringSize.Width / 2)
                drawPointY = EP + intloop1 * 27 - Int(stringSize.Height / 2)
                g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
            Next intloop1

            For intloop1 = 0 To 8
                XTitleStr = intloop1 + 21

                stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                drawPoint = 57 - Int(stringSize.Width / 2)
                drawPointY = EP + intloop1 * 27 - Int(stringSize.Height / 2)
                g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
            Next intloop1

            For intloop1 = 0 To 8
                If intloop1 = 0 Then
                    XTitleStr = ml.lze
                End If
                If intloop1 = 1 Then
                    XTitleStr = ml.lzf
                End If
                If intloop1 = 2 Then
                    XTitleStr = ml.lzg
                End If
                If intloop1 = 3 Then
                    XTitleStr = ml.lzh
                End If
                If intloop1 = 4 Then
                    XTitleStr = ml.lzi
                End If
                If intloop1 = 5 Then
                    XTitleStr = ml.lzj
                End If
                If intloop1 = 6 Then
                    XTitleStr = ml.lzk
                End If
                If intloop1 = 7 Then
                    XTitleStr = ml.lzl
                End If
                If intloop1 = 8 Then
                    XTitleStr = ml.lzm
                End If

                stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                drawPoint = 80
                drawPointY = EP + intloop1 * 27 - Int(stringSize.Height / 2)
                g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
            Next intloop1

            For intloop1 = 0 To 8
                If intloop1 = 0 Then
                    XTitleStr = ml.Т
                End If
                If intloop1 = 1 Then
                    XTitleStr = ml.Ц
                End If
                If intloop1 = 2 Then
                    XTitleStr = ml.Ъ
                End If
                If intloop1 = 3 Then
                    XTitleStr = ml.У
                End If
                If intloop1 = 4 Then
                    XTitleStr = ml.tpw
                End If
                If intloop1 = 5 Then
                    XTitleStr = ml.Ы
                End If
                If intloop1 = 6 Then
                    XTitleStr = ml.Ф
                End If
                If intloop1 = 7 Then
                    XTitleStr = ml.Ш
                End If
                If intloop1 = 8 Then
                    XTitleStr = ml.Ь
                End If
                stringSize = g.MeasureString(XTitleStr, objFont, 1000, sf)
                ' Here the right-hand column is centred on x = 582, one pixel right of the 581
                ' used in the long list.
                drawPoint = 582 - Int(stringSize.Width / 2)
                drawPointY = EP + intloop1 * 27 - Int(stringSize.Height / 2)
                g.DrawString(XTitleStr, objFont, Brushes.Black, drawPoint, drawPointY)
            Next intloop1

            For intloop1 = 1 To 8
                ' Eight separators divide the nine rows, at the same half-pitch offsets as in the
                ' long list.
                g.DrawLine(Pens.Black, 10, EP + intloop1 * 27 - 14, 10 + vLastRange, EP + intloop1 * 27 - 14)
            Next intloop1

            ' The last row's centre is 8·27 = 216 below the first, and the bottom rule sits 14
            ' pixels below it.
            EP = EP + 14 + 216

            g.DrawLine(Pens.Black, 10, EP, 10 + vLastRange, EP)

            g.DrawLine(Pens.Black, 10, DP, 10, EP)

            g.DrawLine(Pens.Black, 40, DP, 40, EP)
            g.DrawLine(Pens.Black, 74, DP, 74, EP)

            g.DrawLine(Pens.Black, 556, DP, 556, EP)
            g.DrawLine(Pens.Black, 620, DP, 620, EP)
        End If
        ' The font, format and Graphics are released here. The bitmap stays with PictureBox1 and
        ' is disposed at the image swap on the next call.
        objFont.Dispose()
        sf.Dispose()
        g.Dispose()
    End Sub


End Class
