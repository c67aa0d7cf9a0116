' Draws a bordered two-part table onto a Graphics surface for printing. The class-level cursor bqx
' moves down the page through a title, several heading rows, a block of rows from
' mh.YukaBairituKeisan1X, a block from mh.YukaBairituKeisan1Y, and one or two note lines. Every
' position is an offset from mh.PLeft across a fixed 180-unit width, so the heading text, the row
' cells and the column dividers drawn at the end must all use the same grid: 9, 28, then steps of
' 19. ListBox1 serves as a scratch list that sets the order in which each block's rows are
' visited. Labels depend on check states in maincad's menu and, in some modes, on mh.JikumeiHenko.
Imports KabeChk6.ma

Partial Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When mh.HiutiUMU(1) is 0, nothing is drawn and bqx is not changed. Otherwise bqx ends on the
    ''' table's bottom rule, and the notes are drawn below it without moving the cursor further.
    ''' </summary>
    Private Sub 火打構面描画(ByVal g As Graphics)
        Dim C_Font As Font
        Dim i, j, k As Integer
        Dim B As SolidBrush

        Dim p1 As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        B = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        Dim moziFontSize As Single
        moziFontSize = 9
        C_Font = New Font(mh.InsatuFont, moziFontSize, FontStyle.Regular)

        Dim moziX, moziY As Single
        Dim objSize As SizeF
        Dim MojiFormat As New StringFormat

        ' The font, pen and brush are created before this test, so the early exit has to dispose
        ' all three itself.
        If mh.HiutiUMU(1) = 0 Then
            C_Font.Dispose()
            p1.Dispose()
            B.Dispose()
            Exit Sub
        End If

        p1.Width = 0.1

        ' When mh.Kaidate is 1 and mh.HiutiUMU(2) is positive, the title and its rule are skipped
        ' and the table starts 3 units below the current bqx. In that case bqx must already hold
        ' the bottom of earlier content on the page.
        If mh.Kaidate = 1 And mh.HiutiUMU(2) > 0 Then
            GoTo lb_lb2
        End If

        moziFontSize = 12
        C_Font.Dispose()
        C_Font = New Font(mh.InsatuFont, moziFontSize, FontStyle.Regular)
        btv = ml.sov

        objSize = g.MeasureString(btv, C_Font, 5000, MojiFormat)
        ' The title is centred across the 180-unit width. For example, a title 40 units wide
        ' starts at PLeft + (180 - 40) / 2 = PLeft + 70.
        moziX = mh.PLeft + (180 - objSize.Width) / 2
        moziY = mh.PTop + 2
        g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

        bqx = mh.PTop + 10

        ' bqy keeps the y of the heavy top rule so that the outer left and right borders drawn at
        ' the end run from this rule down to the final bottom rule.
        bqy = bqx
        p1.Width = 0.3
        g.DrawLine(p1, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        p1.Width = 0.1
        GoTo lb_lb3

lb_lb2:
        bqx = bqx + 3.0#
        ' bqy is recorded on this path as well, because both paths reach the same border-drawing
        ' code at the end.
        bqy = bqx

        p1.Width = 0.3
        g.DrawLine(p1, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        p1.Width = 0.1

lb_lb3:
        ' Each heading row is 3.5 units tall. Text is centred vertically on the cursor by
        ' subtracting half its measured height, so bqx marks a row's centre line rather than its
        ' top.
        bqx = bqx + 3.5#
        moziFontSize = 9
        C_Font.Dispose()
        C_Font = New Font(mh.InsatuFont, moziFontSize, FontStyle.Regular)

        btv = ml.sow
        objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
        moziX = mh.PLeft + 10
        moziY = bqx - objSize.Height / 2
        g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

        bqx = bqx + 3.5#
        ' ColumnLineTopY keeps this line's position, so the inner column dividers start below the first
        ' heading row rather than at the top rule.
        ColumnLineTopY = bqx
        g.DrawLine(p1, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 3.5#

        btv = ml.lrh
        objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
        ' The narrow first cell runs from PLeft to PLeft + 9, so text in it is centred at PLeft +
        ' 4.5.
        moziX = mh.PLeft + 4.5# - objSize.Width / 2
        moziY = bqx - objSize.Height / 2
        g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

        For i = 0 To 8
            If i = 0 Then btv = ml.lri
            If i = 1 Then btv = ml.lrj
            If i = 2 Then btv = ml.lrk
            If i = 3 Then btv = ml.lrl
            If i = 4 Then btv = ml.lrm
            If i = 5 Then btv = ml.lrn
            If i = 6 Then btv = ml.lsd
            If i = 7 Then btv = ml.lse
            If i = 8 Then btv = ml.lsf

            objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
            ' Column i is centred at 18.5 + 19i, between the dividers drawn at the end. Column 0
            ' sits between 9 and 28, column 1 between 28 and 47, and column 8 at 170.5, between
            ' 161 and 180. The narrow 0–9 cell is drawn separately.
            moziX = mh.PLeft + 18.5# + i * 19 - objSize.Width / 2
            moziY = bqx - objSize.Height / 2
            g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)
        Next

        bqx = bqx + 3.5#

        btv = ml.Μө
        objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
        moziX = mh.PLeft + 4.5# - objSize.Width / 2
        moziY = bqx - objSize.Height / 2
        g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

        btv = ml.sod
        objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
        moziX = mh.PLeft + 4.5# - objSize.Width / 2
        ' This label is drawn 3.5 units lower than its siblings, so it fills the narrow cell of
        ' the next heading row. The loops below never write to that cell.
        moziY = bqx + 3.5# - objSize.Height / 2
        g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

        moziFontSize = 8
        C_Font.Dispose()
        ' The nine columns' remaining heading rows use an 8-point font. The font goes back to 9
        ' points before the data blocks.
        C_Font = New Font(mh.InsatuFont, moziFontSize, FontStyle.Regular)

        For i = 0 To 8
            If i = 0 Then btv = ml.ΰ
            If i = 1 Then btv = ml.lxu
            If i = 2 Then btv = ml.lxv
            If i = 3 Then btv = ml.lxw
            If i = 4 Then btv = ml.lxx
            If i = 5 Then btv = ml.lxy
            If i = 6 Then btv = ml.lxz
            If i = 7 Then btv = ml.ltr
            If i = 8 Then btv = ml.ltq

            objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
            moziX = mh.PLeft + 18.5# + i * 19 - objSize.Width / 2
            moziY = bqx - objSize.Height / 2
            g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)
        Next

        bqx = bqx + 3.5#

        For i = 0 To 8
            If i = 0 Then btv = ml.lrv
            ' An empty string leaves that cell blank while every column still goes through the
            ' same measure-and-draw steps.
            If i = 1 Then btv = ""
            If i = 2 Then btv = ""
            If i = 3 Then btv = ""
            If i = 4 Then btv = ml.ljg
            If i = 5 Then btv = ml.lya
            If i = 6 Then btv = ml.ljg
            If i = 7 Then btv = ""
            If i = 8 Then btv = ml.lyb

            objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
            moziX = mh.PLeft + 18.5# + i * 19 - objSize.Width / 2
            moziY = bqx - objSize.Height / 2
            g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)
        Next

        bqx = bqx + 3.5#


        For i = 0 To 8
            If i = 0 Then btv = ml.Ξº
            If i = 1 Then btv = ""
            If i = 2 Then btv = ml.lyc
            If i = 3 Then btv = ""
            If i = 4 Then btv = ml.lyc
            If i = 5 Then btv = ""
            If i = 6 Then btv = ml.lyc
            If i = 7 Then btv = ""
            If i = 8 Then btv = ml.lyd

            objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
            moziX = mh.PLeft + 18.5# + i * 19 - objSize.Width / 2
            moziY = bqx - objSize.Height / 2

            ' Everything from the first occurrence of ml.luy onward is cut off. The cut happens
            ' after measuring, so the horizontal centring is based on the width of the full
            ' string.
            If InStr(btv, ml.luy) > 0 Then
                btv = Strings.Left(btv, CInt(InStr(btv, ml.luy)) - 1)
            End If

            g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)
        Next

        moziFontSize = 9
        C_Font.Dispose()
        C_Font = New Font(mh.InsatuFont, moziFontSize, FontStyle.Regular)

        bqx = bqx + 3.5#

        ' Heavy rules (0.3) frame the table and its sections, and inner lines use 0.1. The width
        ' is set back to 0.1 right after each heavy line.
        p1.Width = 0.3
        g.DrawLine(p1, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        p1.Width = 0.1

        ' bqx now marks the first label line of the X block. Labels go at bqx + 8n and data lines
        ' at bqx + 4 + 8n, so each data line sits halfway between two consecutive labels.
        bqx = bqx + 4.0#

        btv = ml.luw
        objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
        moziX = mh.PLeft + 4.5# - objSize.Width / 2
        moziY = bqx - objSize.Height / 2
        g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

        ' ListBox1 is only a holding list here. It has to be cleared now, and again before the Y
        ' block refills it.
        ListBox1.Items.Clear()

        For i = 0 To mh.YukaBairituCount1X - 1
            ' Each item stores column 1 as value × 10 + 500000, and the match below reverses this
            ' with (item − 500000) / 10. For example, 12 is stored as 500120 and decodes back to
            ' 12.
            ListBox1.Items.Add(mh.YukaBairituKeisan1X(i, 1) * 10 + 500000)
        Next i

        Dim YukaCount0 As Integer

        ' The X block walks the items from last to first. YukaCount0 goes up once per item whether
        ' or not a row matched, so each item owns one 8-unit slot.
        For k = ListBox1.Items.Count - 1 To 0 Step -1
            For i = 0 To mh.YukaBairituCount1X - 1
                ' Every row whose column 1 equals the decoded item is drawn into that item's slot.
                ' Rows that share a column-1 value therefore all land in the same slot each time a
                ' matching item is visited.
                If mh.YukaBairituKeisan1X(i, 1) = (Val(ListBox1.Items(k).ToString()) - 500000) / 10 Then

                    ' With the custom-name menu item checked, the loop scans mh.SinData rows 1 to
                    ' mh.SinCount for column 0 equal to 2 and column 9 equal to this row's column
                    ' 0. The last match's column 18 is used, and a non-positive column 0 gives a
                    ' blank label.
                    If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                        If Val(mh.YukaBairituKeisan1X(i, 0)) > 0 Then
                            btv = ""
                            For j = 1 To mh.SinCount
                                If mh.SinData(j, 0) = 2 And mh.SinData(j, 9) = Val(mh.YukaBairituKeisan1X(i, 0)) Then
                                    btv = mh.SinData(j, 18)
                                End If
                            Next j
                        Else
                            btv = ""
                        End If
                    Else
                        ' Otherwise the label is ml.kji followed by column 0 when the default item
                        ' is checked or mh.YJikumei is 0. It is the raw column 0 when mh.YJikumei
                        ' is 3. Any other mode uses the converted name.
                        If maincad.デフォルトToolStripMenuItem.Checked = True Then
                            btv = ml.kji & mh.YukaBairituKeisan1X(i, 0)
                        Else
                            If mh.YJikumei = 0 Then
                                btv = ml.kji & mh.YukaBairituKeisan1X(i, 0)
                            Else
                                If mh.YJikumei = 3 Then
                                    btv = mh.YukaBairituKeisan1X(i, 0)
                                Else
                                    ' mh.JikumeiHoko and mh.JikumeiSuji must be set before
                                    ' mh.JikumeiHenko is called, because its result is read back
                                    ' from mh.JikuNameHen. CInt throws if column 0 cannot be
                                    ' converted to an integer.
                                    mh.JikumeiHoko = 2
                                    mh.JikumeiSuji = CInt(mh.YukaBairituKeisan1X(i, 0))
                                    mh.JikumeiHenko()
                                    btv = mh.JikuNameHen
                                End If
                            End If
                        End If
                    End If

                    objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
                    moziX = mh.PLeft + 11
                    ' The label sits on the slot's line at bqx + 8 × YukaCount0, left-aligned at
                    ' PLeft + 11. ml.lnz is right-aligned to end at PLeft + 26, inside the 9–28
                    ' band.
                    moziY = bqx + YukaCount0 * 8 - objSize.Height / 2
                    g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

                    btv = ml.lnz
                    objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
                    moziX = mh.PLeft + 26 - objSize.Width
                    moziY = bqx + YukaCount0 * 8 - objSize.Height / 2
                    g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

                    ' On the last item visited (k = 0, because this block counts down), only the
                    ' label is drawn and the loop is left. N items therefore produce N labels but
                    ' N − 1 data lines.
                    If k = 0 Then GoTo lb_lb4

                    btv = mh.YukaBairituKeisan1X(i, 3)
                    objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
                    moziX = mh.PLeft + 37.5# - objSize.Width / 2
                    ' Data lines sit 4 units below their label, halfway to the next one. Column 3
                    ' is centred at 37.5, the middle of the 28–47 column.
                    moziY = bqx + 4 + YukaCount0 * 8 - objSize.Height / 2
                    g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

                    For j = 0 To 3
                        If j = 0 Then btv = Format(mh.YukaBairituKeisan1X(i, 4), ml.kfa)
                        If j = 1 Then btv = mh.YukaBairituKeisan1X(i, 5)
                        If j = 2 Then btv = Format(mh.YukaBairituKeisan1X(i, 6), ml.җ)
                        If j = 3 Then btv = mh.YukaBairituKeisan1X(i, 7)
                        ' Columns 4 to 7 are padded to ten characters and right-aligned. Their
                        ' right edges at 64, 83, 102 and 121 sit 2 units inside the dividers at
                        ' 66, 85, 104 and 123.
                        btv = Space(10 - Len(btv)) & btv
                        objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
                        moziX = mh.PLeft + 64 + j * 19 - objSize.Width
                        moziY = bqx + 4 + YukaCount0 * 8 - objSize.Height / 2
                        g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)
                    Next j

                    If mh.YukaBairituChk = False Then
                        ' And binds tighter than Or, so this reads (21 ≤ v ≤ 23) Or (30 ≤ v ≤ 32).
                        ' Val turns a non-numeric column 7 into 0, which falls through to the
                        ' column 5 test.
                        If Val(mh.YukaBairituKeisan1X(i, 7)) >= 21 And Val(mh.YukaBairituKeisan1X(i, 7)) <= 23 Or _
                        Val(mh.YukaBairituKeisan1X(i, 7)) >= 30 And Val(mh.YukaBairituKeisan1X(i, 7)) <= 32 Then
                            btv = ml.lye
                        Else
                            If Val(mh.YukaBairituKeisan1X(i, 7)) >= 24 And Val(mh.YukaBairituKeisan1X(i, 7)) <= 26 Or _
                            Val(mh.YukaBairituKeisan1X(i, 7)) >= 33 And Val(mh.YukaBairituKeisan1X(i, 7)) <= 35 Then
                                btv = ml.lyf
                            Else
                                If mh.YukaBairituKeisan1X(i, 5) = 0 Then
                                    btv = ""
                                Else
                                    btv = ml.lyg
                                End If
                            End If
                        End If
                    Else
                        ' With mh.YukaBairituChk set, only 21–23 and 24–26 are recognised, and the
                        ' second band shows ml.lyh instead of ml.lyf. For example, code 31 gives
                        ' ml.lye when the flag is off but reaches the column 5 test when it is on.
                        If Val(mh.YukaBairituKeisan1X(i, 7)) >= 21 And Val(mh.YukaBairituKeisan1X(i, 7)) <= 23 Then
                            btv = ml.lye
                        Else
                            If Val(mh.YukaBairituKeisan1X(i, 7)) >= 24 And Val(mh.YukaBairituKeisan1X(i, 7)) <= 26 Then
                                btv = ml.lyh
                            Else
                                If mh.YukaBairituKeisan1X(i, 5) = 0 Then
                                    btv = ""
                                Else
                                    btv = ml.lyg
                                End If
                            End If
                        End If
                    End If

                    btv = Space(10 - Len(btv)) & btv
                    objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
                    ' The right edge at 140 sits 2 units inside the divider at 142, matching the
                    ' other right-aligned columns.
                    moziX = mh.PLeft + 140 - objSize.Width
                    moziY = bqx + 4 + YukaCount0 * 8 - objSize.Height / 2
                    g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

                    ' Column 8 is printed only when column 6 is at most 5. For larger values that
                    ' cell stays blank.
                    If Val(mh.YukaBairituKeisan1X(i, 6)) <= 5 Then
                        btv = Format(mh.YukaBairituKeisan1X(i, 8), ml.kfa)
                        btv = Space(10 - Len(btv)) & btv
                        objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
                        moziX = mh.PLeft + 159 - objSize.Width
                        moziY = bqx + 4 + YukaCount0 * 8 - objSize.Height / 2
                        g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)
                    End If

                    ' The last column, centred at 170.5, shows ml.lva only when column 5 is
                    ' non-zero and column 7 is positive.
                    If mh.YukaBairituKeisan1X(i, 5) = 0 Then
                        btv = ""
                    Else
                        If Val(mh.YukaBairituKeisan1X(i, 7)) > 0 Then
                            btv = ml.lva
                        Else
                            btv = ""
                        End If
                    End If
                    objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
                    moziX = mh.PLeft + 170.5# - objSize.Width / 2
                    moziY = bqx + 4 + YukaCount0 * 8 - objSize.Height / 2
                    g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)
                End If
            Next i
            YukaCount0 = YukaCount0 + 1
        Next k

lb_lb4:
        ' The X block's grid lines depend only on mh.YukaBairituCount1X. Short lines separate
        ' label cells in the 9–28 band, and full lines from 28 to 180 separate data lines. With 3
        ' rows, labels are at bqx, +8 and +16, short lines at +4 and +12, one full line at +8, and
        ' the bottom rule at +20.
        If mh.YukaBairituCount1X - 1 >= 0 Then
            For i = 1 To mh.YukaBairituCount1X - 1
                g.DrawLine(p1, mh.PLeft + 9, bqx + i * 8 - 4, mh.PLeft + 28, bqx + i * 8 - 4)
            Next

            If mh.YukaBairituCount1X - 2 > 0 Then
                For i = 1 To mh.YukaBairituCount1X - 2
                    g.DrawLine(p1, mh.PLeft + 28, bqx + i * 8, mh.PLeft + 180, bqx + i * 8)
                Next
            End If

            ' The block is 4 + 8(N − 1) tall, so the bottom rule lands 4 units below the last
            ' label. With no rows, the Else branch still moves bqx down 4.
            bqx = bqx + 4 + (mh.YukaBairituCount1X - 1) * 8
        Else
            bqx = bqx + 4
        End If

        p1.Width = 0.3
        g.DrawLine(p1, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        p1.Width = 0.1

        bqx = bqx + 4.0#
        btv = ml.lvb
        objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
        moziX = mh.PLeft + 4.5# - objSize.Width / 2
        moziY = bqx - objSize.Height / 2
        g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

        ' The Y block repeats the X block's layout and rules on mh.YukaBairituKeisan1Y, using the
        ' same scratch list after it has been cleared.
        ListBox1.Items.Clear()

        For i = 0 To mh.YukaBairituCount1Y - 1
            ListBox1.Items.Add(mh.YukaBairituKeisan1Y(i, 1) * 10 + 500000)
        Next i

        YukaCount0 = 0

        ' Unlike the X block, the items are walked from first to last, so the two blocks list
        ' their rows in opposite orders.
        For k = 0 To ListBox1.Items.Count - 1
            For i = 0 To mh.YukaBairituCount1Y - 1
                If mh.YukaBairituKeisan1Y(i, 1) = (Val(ListBox1.Items(k).ToString()) - 500000) / 10 Then

                    If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                        If Val(mh.YukaBairituKeisan1Y(i, 0)) > 0 Then
                            btv = ""
                            For j = 1 To mh.SinCount
                                ' Here mh.SinData column 0 must be 1 rather than 2. This keeps the
                                ' Y block's name lookup apart from the X block's.
                                If mh.SinData(j, 0) = 1 And mh.SinData(j, 9) = Val(mh.YukaBairituKeisan1Y(i, 0)) Then
                                    btv = mh.SinData(j, 18)
                                End If
                            Next j
                        Else
                            btv = ""
                        End If
                    Else
                        If maincad.デフォルトToolStripMenuItem.Checked = True Then
                            btv = ml.kjh & mh.YukaBairituKeisan1Y(i, 0)
                        Else
                            ' The Y block reads mh.XJikumei and the ml.kjh prefix, and passes
                            ' direction 1 to mh.JikumeiHenko.
                            If mh.XJikumei = 0 Then
                                btv = ml.kjh & mh.YukaBairituKeisan1Y(i, 0)
                            Else
                                If mh.XJikumei = 3 Then
                                    btv = mh.YukaBairituKeisan1Y(i, 0)
                                Else
                                    mh.JikumeiHoko = 1
                                    mh.JikumeiSuji = CInt(mh.YukaBairituKeisan1Y(i, 0))
                                    mh.JikumeiHenko()
                                    btv = mh.JikuNameHen
                                End If
                            End If
                        End If
                    End If

                    objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
                    moziX = mh.PLeft + 11
                    moziY = bqx + YukaCount0 * 8 - objSize.Height / 2
                    g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

                    btv = ml.lnz
                    objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
                    moziX = mh.PLeft + 26 - objSize.Width
                    moziY = bqx + YukaCount0 * 8 - objSize.Height / 2
                    g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

                    ' The last item in this ascending walk is Count − 1, so that is where the
                    ' block draws a label only and leaves the loop.
                    If k = ListBox1.Items.Count - 1 Then GoTo lb_lb5

                    btv = mh.YukaBairituKeisan1Y(i, 3)
                    objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
                    moziX = mh.PLeft + 37.5# - objSize.Width / 2
                    moziY = bqx + 4 + YukaCount0 * 8 - objSize.Height / 2
                    g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

                    For j = 0 To 3
                        If j = 0 Then btv = Format(mh.YukaBairituKeisan1Y(i, 4), ml.kfa)
                        If j = 1 Then btv = mh.YukaBairituKeisan1Y(i, 5)
                        If j = 2 Then btv = Format(mh.YukaBairituKeisan1Y(i, 6), ml.җ)
                        If j = 3 Then btv = mh.YukaBairituKeisan1Y(i, 7)
                        btv = Space(10 - Len(btv)) & btv
                        objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
                        moziX = mh.PLeft + 64 + j * 19 - objSize.Width
                        moziY = bqx + 4 + YukaCount0 * 8 - objSize.Height / 2
                        g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)
                    Next j

                    If mh.YukaBairituChk = False Then
                        If Val(mh.YukaBairituKeisan1Y(i, 7)) >= 21 And Val(mh.YukaBairituKeisan1Y(i, 7)) <= 23 Or _
                        Val(mh.YukaBairituKeisan1Y(i, 7)) >= 30 And Val(mh.YukaBairituKeisan1Y(i, 7)) <= 32 Then
                            btv = ml.lye
                        Else
                            If Val(mh.YukaBairituKeisan1Y(i, 7)) >= 24 And Val(mh.YukaBairituKeisan1Y(i, 7)) <= 26 Or _
                            Val(mh.YukaBairituKeisan1Y(i, 7)) >= 33 And Val(mh.YukaBairituKeisan1Y(i, 7)) <= 35 Then
                                btv = ml.lyf
                            Else
                                If mh.YukaBairituKeisan1Y(i, 5) = 0 Then
                                    btv = ""
                                Else
                                    btv = ml.lyg
                                End If
                            End If
                        End If
                    Else
                        If Val(mh.YukaBairituKeisan1Y(i, 7)) >= 21 And Val(mh.YukaBairituKeisan1Y(i, 7)) <= 23 Then
                            btv = ml.lye
                        Else
                            If Val(mh.YukaBairituKeisan1Y(i, 7)) >= 24 And Val(mh.YukaBairituKeisan1Y(i, 7)) <= 26 Then
                                btv = ml.lyh
                            Else
                                If mh.YukaBairituKeisan1Y(i, 5) = 0 Then
                                    btv = ""
                                Else
                                    btv = ml.lyg
                                End If
                            End If
                        End If
                    End If

                    btv = Space(10 - Len(btv)) & btv
                    objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
                    moziX = mh.PLeft + 140 - objSize.Width
                    moziY = bqx + 4 + YukaCount0 * 8 - objSize.Height / 2
                    g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

                    If Val(mh.YukaBairituKeisan1Y(i, 6)) <= 5 Then
                        btv = Format(mh.YukaBairituKeisan1Y(i, 8), ml.kfa)
                        btv = Space(10 - Len(btv)) & btv
                        objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
                        moziX = mh.PLeft + 159 - objSize.Width
                        moziY = bqx + 4 + YukaCount0 * 8 - objSize.Height / 2
                        g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)
                    End If

                    If mh.YukaBairituKeisan1Y(i, 5) = 0 Then
                        btv = ""
                    Else
                        If Val(mh.YukaBairituKeisan1Y(i, 7)) > 0 Then
                            btv = ml.lva
                        Else
                            btv = ""
                        End If
                    End If
                    objSize = g.MeasureString(btv, C_Font, 3000, MojiFormat)
                    moziX = mh.PLeft + 170.5# - objSize.Width / 2
                    moziY = bqx + 4 + YukaCount0 * 8 - objSize.Height / 2
                    g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)
                End If
            Next i
            YukaCount0 = YukaCount0 + 1
        Next k

lb_lb5:
        If mh.YukaBairituCount1Y - 1 >= 0 Then
            For i = 1 To mh.YukaBairituCount1Y - 1
                g.DrawLine(p1, mh.PLeft + 9, bqx + i * 8 - 4, mh.PLeft + 28, bqx + i * 8 - 4)
            Next

            If mh.YukaBairituCount1Y - 2 > 0 Then
                For i = 1 To mh.YukaBairituCount1Y - 2
                    g.DrawLine(p1, mh.PLeft + 28, bqx + i * 8, mh.PLeft + 180, bqx + i * 8)
                Next
            End If

            bqx = bqx + 4 + (mh.YukaBairituCount1Y - 1) * 8
        Else
            bqx = bqx + 4
        End If

        p1.Width = 0.3
        g.DrawLine(p1, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        ' The outer borders run from the top rule recorded in bqy down to the final bottom rule,
        ' whichever heading path was taken.
        g.DrawLine(p1, mh.PLeft, bqy, mh.PLeft, bqx)
        g.DrawLine(p1, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)

        p1.Width = 0.1
        ' Inner dividers start at ColumnLineTopY, so the first heading row spans the full width.
        ' The eight dividers at 28 + 19i fall at 28, 47, … up to 161.
        g.DrawLine(p1, mh.PLeft + 9, ColumnLineTopY, mh.PLeft + 9, bqx)
        For i = 0 To 7
            g.DrawLine(p1, mh.PLeft + 28 + i * 19, ColumnLineTopY, mh.PLeft + 28 + i * 19, bqx)
        Next


        C_Font.Dispose()
        C_Font = New Font(mh.InsatuFont, 8, FontStyle.Regular)
        btv = ml.lyi
        ' Both notes are placed vertically using the height of ml.lyi measured at 8 points,
        ' although ml.lyj is the text drawn. The second note sits 3 units below the first.
        objSize = g.MeasureString(btv, C_Font, 5000, MojiFormat)
        btv = ml.lyj

        moziX = mh.PLeft
        moziY = bqx + 3 - objSize.Height / 2
        g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)

        ' The second note appears only when mh.HiutiMensekiChk is 1. Otherwise the table ends with
        ' a single note.
        If mh.HiutiMensekiChk = 1 Then
            btv = ml.lyk
            moziX = mh.PLeft
            moziY = bqx + 6 - objSize.Height / 2
            g.DrawString(btv, C_Font, Brushes.Black, moziX, moziY)
        End If

        ' Only the last font needs disposing here, because each earlier font was disposed just
        ' before it was replaced.
        C_Font.Dispose()
        p1.Dispose()
        B.Dispose()
    End Sub

End Class
