' Prints a table of joint data onto the supplied Graphics: a heading, a row of axis names, a
' series of value rows each read from one column of mh.KenkokuSetugo1, a bolt-spacing row that
' compares mh.KenkokuSetugo1 with mh.KenkokuSetugo2, and an optional footnote. The vertical cursor
' is the shared field bqx, which the method advances row by row. bqy records the table top so the
' vertical rules can be drawn last, over the full height. mh.PLeft is rewritten here as the left
' margin, and every x coordinate is measured from it. Only joints whose column 15 equals ml.lnv
' are printed, and the joint range starts after SplitTableColumnOffset, so a larger offset shifts
' later joints into the first columns.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the whole table in one pass from top to bottom. It reads bsw, bsz,
    ''' SplitTableColumnOffset and 縮小印刷Flg without setting them. It both reads and advances bqx, so
    ''' the table starts wherever the cursor was left before the call.
    ''' </summary>
    Private Sub 軸組図寸法描画(ByVal aa As Graphics)
        ' One pen and one brush serve every line and string. The pen width is switched between 0.3
        ' for the top rule and the outer frame and 0.1 for interior rules, so each DrawLine uses
        ' whatever width was set last before it.
        Dim ai As New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim ah As New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        ' The 9-point size is provisional: both layout branches dispose this font and create one
        ' scaled by bsw before anything is drawn.
        Dim ag As Single = 9.0
        Dim ac As New Font(mh.InsatuFont, ag, FontStyle.Regular)
        Dim ak, aj As Single
        ' al is passed only to MeasureString; the DrawString calls use their default layout.
        Dim al As New StringFormat()
        Dim am As SizeF
        ' Line endpoints reuse ab(1) to ab(4) as x1, y1, x2, y2; element 0 is never used.
        Dim ab(4) As Single
        Dim an As String = ""
        Dim ao As String = ""
        ' ae and af hold the positions in mh.KanaITIRAN found during the bolt-spacing row. ad is
        ' reused both as the joint index and as the separator index at the end.
        Dim ad, ae, af As Integer
        ae = 0
        af = 0

        ai.Width = 0.1

        ' 縮小印刷Flg = 1 is the A3 layout; it halves the font and every horizontal step. Vertical steps
        ' are not strictly halved: an A3 row takes 1.5 + 1 = 2.5 units against 3 + 3 = 6 in the
        ' default layout.
        If 縮小印刷Flg = 1 Then
            ' The base size 9 is scaled by bsw and then halved, so bsw = 1 gives 4.5 points.
            ag = 9 * bsw / 2
            ac.Dispose()
            ac = New Font(mh.InsatuFont, ag, FontStyle.Regular)

            ' PrintableOffsetX of 5 or less gives a left margin of 60 - PrintableOffsetX, so PrintableOffsetX = 2 gives 58; above 5 the
            ' margin is fixed at 55.
            If PrintableOffsetX <= 5 Then
                mh.PLeft = 60 - PrintableOffsetX
            Else
                mh.PLeft = 55
            End If
            ' Moves the cursor down to the heading's centre line: 4 units in A3 and 8 in the
            ' default layout.
            bqx = bqx + 4
            ' With more than ten joints the A3 table uses the full 175-unit frame, so the margin
            ' returns to the default layout's 20 - PrintableOffsetX, or 15 for larger offsets.
            If mh.KenkokuSetugoCount > 10 Then
                If PrintableOffsetX <= 5 Then
                    mh.PLeft = 20 - PrintableOffsetX
                Else
                    mh.PLeft = 15
                End If
            End If
        Else
            ' In the default layout bsw = 1 gives 9 points. The margin is 20 - PrintableOffsetX
            ' for offsets up to 5 and 15 above that.
            ag = 9 * bsw
            ac.Dispose()
            ac = New Font(mh.InsatuFont, ag, FontStyle.Regular)
            If PrintableOffsetX <= 5 Then
                mh.PLeft = 20 - PrintableOffsetX
            Else
                mh.PLeft = 15
            End If
            bqx = bqx + 8
        End If
        '通り芯方向
        btv = ml.oro
        ' btv is a shared field reused as the text buffer for every string drawn. Each string is
        ' measured before it is drawn, so its height can centre it on the cursor and, for values,
        ' its width can right-align it.
        am = aa.MeasureString(btv, ac, 3000, al)
        If 縮小印刷Flg = 1 Then
            ' Row labels start 3*bsw in from the left border, halved in A3.
            aj = mh.PLeft + 3 * bsw / 2
        Else
            aj = mh.PLeft + 3 * bsw
        End If

        ' Subtracting half the measured height centres the text vertically on bqx. Every string in
        ' the table is placed this way.
        ak = bqx - am.Height / 2
        aa.DrawString(btv, ac, ah, aj, ak)
        '軸線
        If 縮小印刷Flg = 1 AndAlso mh.KenkokuSetugoCount > 10 Then
            If PrintableOffsetX <= 5 Then
                mh.PLeft = 20 - PrintableOffsetX
            Else
                mh.PLeft = 15
            End If
        End If

        If 縮小印刷Flg = 1 Then
            ' This step is smaller than the one that led to the heading, which places the top rule
            ' between the heading and the first row.
            bqx = bqx + 2
        Else
            bqx = bqx + 4
        End If
        ' bqy keeps the y of the top rule. The closing section draws every vertical rule from bqy
        ' down to the final bqx, so bqy must stay unchanged while the rows are drawn.
        bqy = bqx
        ai.Width = 0.3
        ' The frame is 175 units wide in the default layout and in A3 with more than ten joints,
        ' and 87.5 in A3 with ten or fewer. With bsw = 1 the default pitch fits (175 - 25) / 15 =
        ' 10 columns, and the narrow A3 frame fits (87.5 - 12.5) / 7.5 = 10 columns, which matches
        ' the ten-joint threshold.
        If 縮小印刷Flg = 1 And mh.KenkokuSetugoCount > 10 Then
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        ElseIf 縮小印刷Flg = 1 And mh.KenkokuSetugoCount <= 10 Then
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 87.5
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線

        Else
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        End If
        ' The rules between rows are drawn thin; only the top and bottom rules and the side
        ' borders are heavy.
        ai.Width = 0.1

        If 縮小印刷Flg = 1 Then
            ' Each row is drawn centred at this height and closed by a rule one step further down.
            ' The same pair of steps repeats for every row below.
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If

        '許容鉛直耐力v=
        btv = ml.orq
        ' This is the axis-name row. Its label is drawn here, and the loop below centres each
        ' joint's axis name in that joint's column.
        am = aa.MeasureString(btv, ac, 3000, al)
        If 縮小印刷Flg = 1 Then
            aj = mh.PLeft + 3 * bsw / 2
        Else
            aj = mh.PLeft + 3 * bsw
        End If

        ak = bqx - am.Height / 2
        aa.DrawString(btv, ac, ah, aj, ak)
        ' The column index is ad - SplitTableColumnOffset, so the first joint after SplitTableColumnOffset lands in column 1. A joint
        ' that fails the code check still keeps its column position, which leaves that column
        ' empty.
        If mh.KenkokuSetugoCount <> 0 Then
            For ad = 1 + SplitTableColumnOffset To mh.KenkokuSetugoCount   '既設接合部シートの印刷
                an = mh.KenkokuSetugo1(ad, 15)
                If an = ml.lnv Then '符号チェック
                    ' A zero axis number in column 0 leaves the axis-name cell blank, but the
                    ' marker check further down still runs for that joint.
                    If mh.KenkokuSetugo1(ad, 0) = 0 Then
                    Else
                        ' X names are printed when JikuHyoji is 1, or when it is 3 and
                        ' mh.NanameSinData(mh.NTori, 0) is 3. Y names are printed when JikuHyoji
                        ' is 2, or when it is 3 and that entry is 4.
                        If (mh.JikuHyoji = 1) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3) Then 'X軸の軸名印刷

                            ' Names are chosen in this order: the arbitrary-name menu item first,
                            ' then the default menu item, then mh.XJikumei. Arbitrary names come
                            ' from column 20, and a stored value equal to ml.kfb() prints as a
                            ' blank.
                            If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = True Then
                                If mh.KenkokuSetugo1(ad, 20) = ml.kfb() Then
                                    btv = ""
                                Else
                                    btv = mh.KenkokuSetugo1(ad, 20)
                                End If
                            ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked = True Then
                                ' The default menu setting and XJikumei = 0 both put ml.kjh in
                                ' front of the axis number; XJikumei = 3 prints the bare number.
                                btv = ml.kjh & mh.KenkokuSetugo1(ad, 0)
                            ElseIf mh.XJikumei = 0 Then
                                btv = ml.kjh & mh.KenkokuSetugo1(ad, 0)
                            ElseIf mh.XJikumei = 3 Then
                                btv = mh.KenkokuSetugo1(ad, 0)
                            Else
                                ' Both inputs are assigned before JikumeiHenko is called, and the
                                ' converted name is then read from mh.JikuNameHen. Direction 1 is
                                ' used for X names.
                                mh.JikumeiHoko = 1
                                mh.JikumeiSuji = mh.KenkokuSetugo1(ad, 0)
                                mh.JikumeiHenko()
                                btv = mh.JikuNameHen
                            End If

                        ElseIf (mh.JikuHyoji = 2) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4) Then 'Y軸の軸名印刷

                            ' The Y branch has the same priority as the X branch, but uses ml.kji
                            ' and mh.YJikumei.
                            If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = True Then
                                If mh.KenkokuSetugo1(ad, 20) = ml.kfb() Then
                                    btv = ""
                                Else
                                    btv = mh.KenkokuSetugo1(ad, 20)
                                End If
                            ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked = True Then
                                btv = ml.kji & mh.KenkokuSetugo1(ad, 0)
                            ElseIf mh.YJikumei = 0 Then
                                btv = ml.kji & mh.KenkokuSetugo1(ad, 0)
                            ElseIf mh.YJikumei = 3 Then
                                btv = mh.KenkokuSetugo1(ad, 0)
                            Else
                                ' This is the same conversion as for X names, with direction 2.
                                mh.JikumeiHoko = 2
                                mh.JikumeiSuji = mh.KenkokuSetugo1(ad, 0)
                                mh.JikumeiHenko()
                                btv = mh.JikuNameHen
                            End If

                        End If
                        am = aa.MeasureString(btv, ac, 3000, al)
                        If 縮小印刷Flg = 1 Then
                            ' Centres the label in column k = ad - SplitTableColumnOffset, which spans 25*bsw +
                            ' (k-1)*15*bsw to 25*bsw + k*15*bsw. With bsw = 1, k = 1 and a label
                            ' width of 6, aj = PLeft + 25 + 15 - 10.5 = PLeft + 29.5, which is the
                            ' column centre 32.5 minus half the width.
                            aj = mh.PLeft + 25 * bsw / 2 + (ad - SplitTableColumnOffset) * 15 * bsw / 2 - (am.Width + 15 * bsw / 2) / 2
                        Else
                            ' The default layout uses the same centring with full-size offsets.
                            ' With bsw = 1, k = 2 and a label width of 6, aj = PLeft + 25 + 30 -
                            ' 10.5 = PLeft + 44.5, which centres the label on 47.5 in the column
                            ' from 40 to 55.
                            aj = mh.PLeft + 25 * bsw + (ad - SplitTableColumnOffset) * 15 * bsw - (am.Width + 15 * bsw) / 2
                        End If

                        ak = bqx - am.Height / 2
                        aa.DrawString(btv, ac, ah, aj, ak)
                    End If
                    ' A joint whose column 8 equals exactly 0.8 gets the ml.kjb marker in its
                    ' column. The marker is drawn 3 units (A3) or 6 units (default) above the
                    ' axis-name row, which puts it in the band above the top rule where the
                    ' heading sits. Column 8 is also the value printed in the ml.oru row.
                    If mh.KenkokuSetugo1(ad, 8) = 0.8 Then
                        btv = ml.kjb
                        am = aa.MeasureString(btv, ac, 3000, al)
                        If 縮小印刷Flg = 1 Then 'A3
                            aj = mh.PLeft + 25 * bsw / 2 + (ad - SplitTableColumnOffset) * 15 * bsw / 2 - (am.Width + 15 * bsw / 2) / 2
                            ak = bqx - 3 - am.Height / 2
                        Else
                            aj = mh.PLeft + 25 * bsw + (ad - SplitTableColumnOffset) * 15 * bsw - (am.Width + 15 * bsw) / 2
                            ak = bqx - 6 - am.Height / 2
                        End If
                        aa.DrawString(btv, ac, ah, aj, ak)
                    End If
                End If
            Next
        End If
        ' This rule closes the axis-name row. The step down to it is 1 unit in A3 against 3 in the
        ' default layout.
        If 縮小印刷Flg = 1 And mh.KenkokuSetugoCount > 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        ElseIf 縮小印刷Flg = 1 And mh.KenkokuSetugoCount <= 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 87.5
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        Else
            bqx = bqx + 3
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        End If

        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If

        'Nkノリのタテ方向対応長さ
        btv = ml.orr
        ' Each value row follows the same pattern: the label at the left, one right-aligned value
        ' for each matching joint, then a thin rule.
        am = aa.MeasureString(btv, ac, 3000, al)
        If 縮小印刷Flg = 1 Then
            aj = mh.PLeft + 3 * bsw / 2
        Else
            aj = mh.PLeft + 3 * bsw
        End If
        ak = bqx - am.Height / 2
        aa.DrawString(btv, ac, ah, aj, ak)
        If mh.KenkokuSetugoCount <> 0 Then
            For ad = 1 + SplitTableColumnOffset To mh.KenkokuSetugoCount   '既設接合部シートの印刷
                an = mh.KenkokuSetugo1(ad, 15)
                If an = ml.lnv Then '符号チェック
                    ' Column 6 is formatted with ml.kfa and left-padded to ten characters.
                    btv = Format(mh.KenkokuSetugo1(ad, 6), ml.kfa)
                    ' The padding is made of leading spaces, which MeasureString includes in the
                    ' width. The right edge of the digits therefore lands at the same x whether or
                    ' not the string was padded.
                    If Len(btv) < 10 Then
                        btv = Space(10 - Len(btv)) & btv
                    End If
                    am = aa.MeasureString(btv, ac, 3000, al)
                    If 縮小印刷Flg = 1 Then
                        ' Values are right-aligned 3*bsw short of the column's right edge, or
                        ' 1.5*bsw in A3. With bsw = 1, column k = 2 and a width of 8, the default
                        ' aj = PLeft + 22 + 30 - 8 = PLeft + 44, so the text ends at 52 in a
                        ' column that spans 40 to 55.
                        aj = mh.PLeft + 22 * bsw / 2 + (ad - SplitTableColumnOffset) * 15 * bsw / 2 - am.Width
                    Else
                        aj = mh.PLeft + 22 * bsw + (ad - SplitTableColumnOffset) * 15 * bsw - am.Width
                    End If

                    ak = bqx - am.Height / 2
                    aa.DrawString(btv, ac, ah, aj, ak)
                End If
            Next
        End If
        If 縮小印刷Flg = 1 And mh.KenkokuSetugoCount > 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        ElseIf 縮小印刷Flg = 1 And mh.KenkokuSetugoCount <= 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 87.5
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        Else
            bqx = bqx + 3
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        End If

        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If

        '斜め方向成分単位あたり検討用長さ
        btv = ml.ort
        am = aa.MeasureString(btv, ac, 3000, al)
        If 縮小印刷Flg = 1 Then
            aj = mh.PLeft + 3 * bsw / 2
        Else
            aj = mh.PLeft + 3 * bsw
        End If

        ak = bqx - am.Height / 2
        aa.DrawString(btv, ac, ah, aj, ak)
        If mh.KenkokuSetugoCount <> 0 Then
            For ad = 1 + SplitTableColumnOffset To mh.KenkokuSetugoCount   '既設接合部シートの印刷
                an = mh.KenkokuSetugo1(ad, 15)
                If an = ml.lnv Then '符号チェック
                    ' This row uses the same layout as the previous one, with column 7.
                    btv = Format(mh.KenkokuSetugo1(ad, 7), ml.kfa)
                    If Len(btv) < 10 Then
                        btv = Space(10 - Len(btv)) & btv
                    End If
                    am = aa.MeasureString(btv, ac, 3000, al)
                    If 縮小印刷Flg = 1 Then
                        aj = mh.PLeft + 22 * bsw / 2 + (ad - SplitTableColumnOffset) * 15 * bsw / 2 - am.Width
                    Else
                        aj = mh.PLeft + 22 * bsw + (ad - SplitTableColumnOffset) * 15 * bsw - am.Width
                    End If

                    ak = bqx - am.Height / 2
                    aa.DrawString(btv, ac, ah, aj, ak)
                End If
            Next
        End If
        If 縮小印刷Flg = 1 And mh.KenkokuSetugoCount > 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        ElseIf 縮小印刷Flg = 1 And mh.KenkokuSetugoCount <= 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 87.5
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        Else
            bqx = bqx + 3
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        End If


        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If

        'Nxノリ方向対応長さ
        btv = ml.oru
        am = aa.MeasureString(btv, ac, 3000, al)
        If 縮小印刷Flg = 1 Then
            aj = mh.PLeft + 3 * bsw / 2
        Else
            aj = mh.PLeft + 3 * bsw
        End If

        ak = bqx - am.Height / 2
        aa.DrawString(btv, ac, ah, aj, ak)
        If mh.KenkokuSetugoCount <> 0 Then
            For ad = 1 + SplitTableColumnOffset To mh.KenkokuSetugoCount   '既設接合部シートの印刷
                an = mh.KenkokuSetugo1(ad, 15)
                If an = ml.lnv Then '符号チェック
                    ' This row uses column 8, the same column that is tested against 0.8 for the
                    ' marker above the table.
                    btv = Format(mh.KenkokuSetugo1(ad, 8), ml.kfa)
                    If Len(btv) < 10 Then
                        btv = Space(10 - Len(btv)) & btv
                    End If
                    am = aa.MeasureString(btv, ac, 3000, al)
                    If 縮小印刷Flg = 1 Then
                        aj = mh.PLeft + 22 * bsw / 2 + (ad - SplitTableColumnOffset) * 15 * bsw / 2 - am.Width
                    Else
                        aj = mh.PLeft + 22 * bsw + (ad - SplitTableColumnOffset) * 15 * bsw - am.Width
                    End If

                    ak = bqx - am.Height / 2
                    aa.DrawString(btv, ac, ah, aj, ak)
                End If
            Next
        End If
        If 縮小印刷Flg = 1 And mh.KenkokuSetugoCount > 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        ElseIf 縮小印刷Flg = 1 And mh.KenkokuSetugoCount <= 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 87.5
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        Else
            bqx = bqx + 3
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        End If
        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If

        'Nxノリ方向に対する負担割合
        btv = ml.orw
        am = aa.MeasureString(btv, ac, 3000, al)
        If 縮小印刷Flg = 1 Then
            aj = mh.PLeft + 3 * bsw / 2
        Else
            aj = mh.PLeft + 3 * bsw
        End If

        ak = bqx - am.Height / 2
        aa.DrawString(btv, ac, ah, aj, ak)
        If mh.KenkokuSetugoCount <> 0 Then
            For ad = 1 + SplitTableColumnOffset To mh.KenkokuSetugoCount   '既設接合部シートの印刷
                an = mh.KenkokuSetugo1(ad, 15)
                If an = ml.lnv Then '符号チェック
                    ' This row uses column 9 with the ml.kfa format.
                    btv = Format(mh.KenkokuSetugo1(ad, 9), ml.kfa)
                    If Len(btv) < 10 Then
                        btv = Space(10 - Len(btv)) & btv
                    End If
                    am = aa.MeasureString(btv, ac, 3000, al)
                    If 縮小印刷Flg = 1 Then
                        aj = mh.PLeft + 22 * bsw / 2 + (ad - SplitTableColumnOffset) * 15 * bsw / 2 - am.Width
                    Else
                        aj = mh.PLeft + 22 * bsw + (ad - SplitTableColumnOffset) * 15 * bsw - am.Width
                    End If

                    ak = bqx - am.Height / 2
                    aa.DrawString(btv, ac, ah, aj, ak)
                End If
            Next
        End If
        If 縮小印刷Flg = 1 And mh.KenkokuSetugoCount > 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        ElseIf 縮小印刷Flg = 1 And mh.KenkokuSetugoCount <= 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 87.5
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        Else
            bqx = bqx + 3
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        End If

        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If

        'Nxθノリ方向対応長さ
        btv = ml.ory
        am = aa.MeasureString(btv, ac, 3000, al)
        If 縮小印刷Flg = 1 Then
            aj = mh.PLeft + 3 * bsw / 2
        Else
            aj = mh.PLeft + 3 * bsw
        End If

        ak = bqx - am.Height / 2
        aa.DrawString(btv, ac, ah, aj, ak)
        If mh.KenkokuSetugoCount <> 0 Then
            For ad = 1 + SplitTableColumnOffset To mh.KenkokuSetugoCount   '既設接合部シートの印刷
                an = mh.KenkokuSetugo1(ad, 15)
                If an = ml.lnv Then '符号チェック
                    ' This row uses column 10 with the ml.kfa format.
                    btv = Format(mh.KenkokuSetugo1(ad, 10), ml.kfa)
                    If Len(btv) < 10 Then
                        btv = Space(10 - Len(btv)) & btv
                    End If
                    am = aa.MeasureString(btv, ac, 3000, al)
                    If 縮小印刷Flg = 1 Then
                        aj = mh.PLeft + 22 * bsw / 2 + (ad - SplitTableColumnOffset) * 15 * bsw / 2 - am.Width
                    Else
                        aj = mh.PLeft + 22 * bsw + (ad - SplitTableColumnOffset) * 15 * bsw - am.Width
                    End If

                    ak = bqx - am.Height / 2
                    aa.DrawString(btv, ac, ah, aj, ak)
                End If
            Next
        End If
        If 縮小印刷Flg = 1 And mh.KenkokuSetugoCount > 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        ElseIf 縮小印刷Flg = 1 And mh.KenkokuSetugoCount <= 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 87.5
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        Else
            bqx = bqx + 3
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        End If

        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If

        'Nzノリ方向２本使用時の負担割合
        btv = ml.osi
        am = aa.MeasureString(btv, ac, 3000, al)
        If 縮小印刷Flg = 1 Then
            aj = mh.PLeft + 3 * bsw / 2
        Else
            aj = mh.PLeft + 3 * bsw
        End If

        ak = bqx - am.Height / 2
        aa.DrawString(btv, ac, ah, aj, ak)
        If mh.KenkokuSetugoCount <> 0 Then
            For ad = 1 + SplitTableColumnOffset To mh.KenkokuSetugoCount   '既設接合部シートの印刷
                an = mh.KenkokuSetugo1(ad, 15)
                If an = ml.lnv Then '符号チェック
                    ' This row uses column 11 with the ml.kfa format.
                    btv = Format(mh.KenkokuSetugo1(ad, 11), ml.kfa)
                    If Len(btv) < 10 Then
                        btv = Space(10 - Len(btv)) & btv
                    End If
                    am = aa.MeasureString(btv, ac, 3000, al)
                    If 縮小印刷Flg = 1 Then
                        aj = mh.PLeft + 22 * bsw / 2 + (ad - SplitTableColumnOffset) * 15 * bsw / 2 - am.Width
                    Else
                        aj = mh.PLeft + 22 * bsw + (ad - SplitTableColumnOffset) * 15 * bsw - am.Width
                    End If

                    ak = bqx - am.Height / 2
                    aa.DrawString(btv, ac, ah, aj, ak)
                End If
            Next
        End If
        If 縮小印刷Flg = 1 And mh.KenkokuSetugoCount > 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        ElseIf 縮小印刷Flg = 1 And mh.KenkokuSetugoCount <= 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 87.5
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        Else
            bqx = bqx + 3
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        End If
        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If

        'Nzノリ方向には個数の半分を使用
        btv = ml.osa
        am = aa.MeasureString(btv, ac, 3000, al)
        If 縮小印刷Flg = 1 Then
            aj = mh.PLeft + 3 * bsw / 2
        Else
            aj = mh.PLeft + 3 * bsw
        End If

        ak = bqx - am.Height / 2
        aa.DrawString(btv, ac, ah, aj, ak)
        If mh.KenkokuSetugoCount <> 0 Then
            For ad = 1 + SplitTableColumnOffset To mh.KenkokuSetugoCount   '既設接合部シートの印刷
                an = mh.KenkokuSetugo1(ad, 15)
                If an = ml.lnv Then '符号チェック
                    ' Column 12 is formatted with ml.җ, and ml.luy is appended before the string
                    ' is padded and measured.
                    btv = Format(mh.KenkokuSetugo1(ad, 12), ml.җ) & ml.luy
                    If Len(btv) < 10 Then
                        btv = Space(10 - Len(btv)) & btv
                    End If
                    am = aa.MeasureString(btv, ac, 3000, al)
                    If 縮小印刷Flg = 1 Then
                        aj = mh.PLeft + 22 * bsw / 2 + (ad - SplitTableColumnOffset) * 15 * bsw / 2 - am.Width
                    Else
                        aj = mh.PLeft + 22 * bsw + (ad - SplitTableColumnOffset) * 15 * bsw - am.Width
                    End If

                    ak = bqx - am.Height / 2
                    ' The last character is removed only after the width has been measured.
                    ' Alignment is therefore computed from the longer string, and the drawn text
                    ' ends one character's width short of where the other rows end.
                    btv = Strings.Left(btv, Len(btv) - 1)
                    aa.DrawString(btv, ac, ah, aj, ak)
                End If
            Next
        End If
        If 縮小印刷Flg = 1 And mh.KenkokuSetugoCount > 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        ElseIf 縮小印刷Flg = 1 And mh.KenkokuSetugoCount <= 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 87.5
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        Else
            bqx = bqx + 3
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        End If
        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If

        'カナボルトの本数
        If mh.KanaKanriCHK = True Then
            btv = ml.osb
        Else
            btv = ml.sqg
        End If

        am = aa.MeasureString(btv, ac, 3000, al)
        If 縮小印刷Flg = 1 Then
            aj = mh.PLeft + 3 * bsw / 2
        Else
            aj = mh.PLeft + 3 * bsw
        End If

        ak = bqx - am.Height / 2
        aa.DrawString(btv, ac, ah, aj, ak)
        If mh.KenkokuSetugoCount <> 0 Then
            For ad = 1 + SplitTableColumnOffset To mh.KenkokuSetugoCount   '既設接合部シートの印刷
                an = mh.KenkokuSetugo1(ad, 15)
                If an = ml.lnv Then '符号チェック
                    ' Column 13 is printed as stored, with no number format applied before
                    ' padding.
                    btv = mh.KenkokuSetugo1(ad, 13)
                    If Len(btv) < 10 Then
                        btv = Space(10 - Len(btv)) & btv
                    End If
                    am = aa.MeasureString(btv, ac, 3000, al)
                    If 縮小印刷Flg = 1 Then
                        aj = mh.PLeft + 22 * bsw / 2 + (ad - SplitTableColumnOffset) * 15 * bsw / 2 - am.Width
                    Else
                        aj = mh.PLeft + 22 * bsw + (ad - SplitTableColumnOffset) * 15 * bsw - am.Width
                    End If

                    ak = bqx - am.Height / 2
                    aa.DrawString(btv, ac, ah, aj, ak)
                End If
            Next
        End If
        If 縮小印刷Flg = 1 And mh.KenkokuSetugoCount > 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        ElseIf 縮小印刷Flg = 1 And mh.KenkokuSetugoCount <= 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 87.5
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        Else
            bqx = bqx + 3
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        End If

        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If

        'カナボルトの径
        btv = ml.osj
        am = aa.MeasureString(btv, ac, 3000, al)
        If 縮小印刷Flg = 1 Then
            aj = mh.PLeft + 3 * bsw / 2
        Else
            aj = mh.PLeft + 3 * bsw
        End If

        ak = bqx - am.Height / 2
        aa.DrawString(btv, ac, ah, aj, ak)
        If mh.KenkokuSetugoCount <> 0 Then
            For ad = 1 + SplitTableColumnOffset To mh.KenkokuSetugoCount   '既設接合部シートの印刷
                an = mh.KenkokuSetugo1(ad, 15)
                If an = ml.lnv Then '符号チェック
                    ' Column 14 is also printed as stored.
                    btv = mh.KenkokuSetugo1(ad, 14)
                    If Len(btv) < 10 Then
                        btv = Space(10 - Len(btv)) & btv
                    End If
                    am = aa.MeasureString(btv, ac, 3000, al)
                    If 縮小印刷Flg = 1 Then
                        aj = mh.PLeft + 22 * bsw / 2 + (ad - SplitTableColumnOffset) * 15 * bsw / 2 - am.Width
                    Else
                        aj = mh.PLeft + 22 * bsw + (ad - SplitTableColumnOffset) * 15 * bsw - am.Width
                    End If

                    ak = bqx - am.Height / 2
                    aa.DrawString(btv, ac, ah, aj, ak)
                End If
            Next
        End If
        If 縮小印刷Flg = 1 And mh.KenkokuSetugoCount > 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        ElseIf 縮小印刷Flg = 1 And mh.KenkokuSetugoCount <= 10 Then  '軸線
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 87.5
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
        Else
            bqx = bqx + 3
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線


        End If

        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If

        'カナボルトの間隔
        btv = ml.osk
        am = aa.MeasureString(btv, ac, 3000, al)
        If 縮小印刷Flg = 1 Then
            ' This label starts 1*bsw in from the border, where the other labels start at 3*bsw.
            aj = mh.PLeft + 1 * bsw / 2
        Else
            aj = mh.PLeft + 1 * bsw
        End If

        ak = bqx - am.Height / 2
        aa.DrawString(btv, ac, ah, aj, ak)
        If mh.KenkokuSetugoCount <> 0 Then
            For ad = 1 + SplitTableColumnOffset To mh.KenkokuSetugoCount   '既設接合部シートの印刷
                ' Both tables must carry the matching code in column 15 for the spacing cell to
                ' print.
                ao = mh.KenkokuSetugo2(ad, 15)
                an = mh.KenkokuSetugo1(ad, 15)
                If ao = ml.lnv And an = ml.lnv Then  '符号チェック
                    ' Searches mh.KanaITIRAN(0, 0..10) for column 13 of KenkokuSetugo2. Exit For
                    ' leaves af at the index of the match, and a full pass without a match leaves
                    ' it at 11.
                    For af = 0 To 10
                        If mh.KenkokuSetugo2(ad, 13) = mh.KanaITIRAN(0, af) Then
                            Exit For
                        End If
                    Next af
                    ' A missing match in KenkokuSetugo2 becomes 0, and a missing match in
                    ' KenkokuSetugo1 becomes 11 below. A missing entry on either side therefore
                    ' never satisfies af > ae.
                    If af > 10 Then
                        af = 0
                    End If
                    For ae = 0 To 10
                        If mh.KenkokuSetugo1(ad, 13) = mh.KanaITIRAN(0, ae) Then
                            Exit For
                        End If
                    Next ae
                    If ae > 10 Then
                        ae = 11
                    End If
                    ' The cell prints only when the KenkokuSetugo2 entry comes later in the list
                    ' than the KenkokuSetugo1 entry. For example, af = 4 and ae = 2 prints ml.luy
                    ' followed by the KenkokuSetugo2 value, while af = ae leaves the cell empty.
                    If af > ae Then
                        btv = ml.luy & mh.KenkokuSetugo2(ad, 13)
                        If Len(btv) < 10 Then
                            btv = Space(10 - Len(btv)) & btv
                        End If
                        am = aa.MeasureString(btv, ac, 3000, al)
                        If 縮小印刷Flg = 1 Then
                            aj = mh.PLeft + 22 * bsw / 2 + (ad - SplitTableColumnOffset) * 15 * bsw / 2 - am.Width
                        Else
                            aj = mh.PLeft + 22 * bsw + (ad - SplitTableColumnOffset) * 15 * bsw - am.Width
                        End If

                        ak = bqx - am.Height / 2
                        aa.DrawString(btv, ac, ah, aj, ak)
                    End If
                End If
            Next
        End If
        ' Closes the table with a heavy bottom rule and a heavy right border at the frame width.
        ' Thin verticals are then drawn from bqy down to bqx.
        If 縮小印刷Flg = 1 And mh.KenkokuSetugoCount > 10 Then  '軸線
            ai.Width = 0.3
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
            ab(1) = mh.PLeft + 175
            ab(2) = bqy
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      'Y2

            ai.Width = 0.1
            ' The first thin vertical separates the label column from the joint columns, at
            ' 25*bsw/2 in A3.
            ab(1) = mh.PLeft + 25 * bsw / 2
            ab(2) = bqy
            ab(3) = mh.PLeft + 25 * bsw / 2
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      'Y2
            ' Column separators are drawn at (12.5 + ad*7.5)*bsw for ad = 1 to bsz - 1. Their
            ' count comes from bsz, not from the joints printed above. If bsz is 1 or less, only
            ' the label separator is drawn.
            For ad = 1 To bsz - 1
                ab(1) = mh.PLeft + 25 * bsw / 2 + ad * 15 * bsw / 2
                ab(2) = bqy
                ab(3) = mh.PLeft + 25 * bsw / 2 + ad * 15 * bsw / 2
                ab(4) = bqx
                aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      'Y2
            Next ad
        ElseIf 縮小印刷Flg = 1 And mh.KenkokuSetugoCount <= 10 Then  '軸線
            ai.Width = 0.3
            bqx = bqx + 1
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 87.5
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))    '軸線
            ab(1) = mh.PLeft + 87.5
            ab(2) = bqy
            ab(3) = mh.PLeft + 87.5
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      'Y1
            ai.Width = 0.1
            ab(1) = mh.PLeft + 25 * bsw / 2
            ab(2) = bqy
            ab(3) = mh.PLeft + 25 * bsw / 2
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      'Y2

            ' The narrow A3 frame uses the same 7.5*bsw pitch; with bsw = 1 and bsz = 11 the last
            ' separator lands at 12.5 + 75 = 87.5, on the right border.
            For ad = 1 To bsz - 1
                ab(1) = mh.PLeft + 25 * bsw / 2 + ad * 15 * bsw / 2
                ab(2) = bqy
                ab(3) = mh.PLeft + 25 * bsw / 2 + ad * 15 * bsw / 2
                ab(4) = bqx
                aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      'Y2
            Next ad
        Else
            ai.Width = 0.3
            bqx = bqx + 3
            ab(1) = mh.PLeft
            ab(2) = bqx
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      '軸線
            ab(1) = mh.PLeft + 175
            ab(2) = bqy
            ab(3) = mh.PLeft + 175
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      'Y3
            ai.Width = 0.1
            ab(1) = mh.PLeft + 25 * bsw
            ab(2) = bqy
            ab(3) = mh.PLeft + 25 * bsw
            ab(4) = bqx
            aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      'Y3
            ' Default separators are drawn at (25 + ad*15)*bsw; with bsw = 1 and bsz = 11 the last
            ' one lands at 25 + 150 = 175, on the right border.
            For ad = 1 To bsz - 1
                ab(1) = mh.PLeft + 25 * bsw + ad * 15 * bsw
                ab(2) = bqy
                ab(3) = mh.PLeft + 25 * bsw + ad * 15 * bsw
                ab(4) = bqx
                aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      'Y3
            Next ad


        End If
        ' The heavy left border is drawn here and is the same for all three layouts.
        ai.Width = 0.3
        ab(1) = mh.PLeft
        ab(2) = bqy
        ab(3) = mh.PLeft
        ab(4) = bqx
        aa.DrawLine(ai, ab(1), ab(2), ab(3), ab(4))      'X
        ai.Width = 0.1
        ' bqx moves to the footnote's centre line whether or not the footnote prints, and it keeps
        ' that value after the method returns.
        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If


        ' A correction factor of exactly 1 prints no footnote. Any other value, including the 0
        ' that Val returns for non-numeric text, prints ml.osg, then the factor formatted with
        ' ml.kfa, then ml.osh.
        If Val(mh.NchiHosei(1)) = 1 Then
        Else
            '日本建築学会数値表の脚注の印刷
            btv = ml.osg & Format(Val(mh.NchiHosei(1)), ml.kfa) & ml.osh
            am = aa.MeasureString(btv, ac, 3000, al)
            If 縮小印刷Flg = 1 Then
                aj = mh.PLeft + 3 * bsw / 2
            Else
                aj = mh.PLeft + 3 * bsw
            End If
            ak = bqx - am.Height / 2
            aa.DrawString(btv, ac, ah, aj, ak)
        End If

        ' The first font was disposed when the layout branch replaced it, so only the current font
        ' is released here.
        ai.Dispose()
        ah.Dispose()
        ac.Dispose()
        al.Dispose()
    End Sub
End Class
