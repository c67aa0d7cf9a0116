' Prints a floor plan page onto a Graphics. Shapes use the CadData coordinates directly, while
' each label is placed at the negated y inside a temporary ScaleTransform(1, -1) so its glyphs
' come out the right way up. The drawing method walks the CadData rows in several passes that
' share one pen, one brush, one font and the aryPoint scratch array. It then draws a legend row
' whose entries depend on which row types exist anywhere in CadData. Checks that decide whether a
' label is drawn take their input from arrays on mh and report through a flag read back
' afterwards, so each array must be filled before its call; the bst and bsu flags are cleared once
' their legend entries are drawn.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page's plan for the floor number held in bpn. It draws type-4 wall lines, type-41
    ''' dashed lines, type-6 opening corners, type-8 circles and type-9 squares, then their labels
    ''' and bracing triangles, then the legend entries anchored at (-PlanFrameHalfWidth, PlanFrameHalfHeight). Row columns used: 0
    ''' is the type, 1–4 are x1 y1 x2 y2, 7 is a colour code, 8 is the floor compared with bpn, and
    ''' 12 is the label orientation. Every ScaleTransform(1, -1) that flips y for text is paired
    ''' with a second one that restores it. Every Translate/Rotate pair is undone in reverse order.
    ''' A step that leaves one of these open shifts or mirrors everything drawn after it.
    ''' </summary>
    Private Sub 図要素描画10(ByVal g As System.Drawing.Graphics)

        ' Each pen and brush is replaced by a new object rather than recoloured, and only width
        ' and dash style are edited in place. When a colour code in column 7 matches none of the
        ' listed cases, no new pen is made and the row is drawn with whatever pen was last
        ' assigned, including its colour and any dash style set while drawing a type-41 row.
        Dim myPen As New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))

        ' BKmemo2 is replaced before each fill or text draw, so every label is drawn with a fresh
        ' black brush whatever colour the previous fill used.
        Dim BKmemo2 As New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))

        ' Scratch coordinates reused by every pass: indices 1 to 4 hold x1, y1, x2, y2 of the
        ' current row, and 5 and 6 hold the perpendicular offset for slanted double lines. The
        ' legend code later stores the frame half-width and half-height in 1 and 2. Index 0 is
        ' never read.
        Dim aryPoint(6) As Single
        Dim sa As Single

        ' This 9-point font is disposed before anything is drawn with it; only the fonts rebuilt
        ' from sa below ever reach DrawString.
        sa = 9.0
        Dim fnt As New System.Drawing.Font(mh.InsatuFont, sa, Drawing.FontStyle.Regular)

        Dim Box As Rectangle

        Dim Kk2 As System.Drawing.SizeF
        Dim KkXX As Single
        Dim KkYY As Single

        ' One default StringFormat serves every MeasureString call, each with a 2000-unit layout
        ' width, so a label wider than that is measured as wrapped text and its height grows
        ' accordingly.
        Dim sf As New System.Drawing.StringFormat()

        ' Label size for this section. With PlanScale = 1 it is 300, or Fix(214.29) = 214 when YousiBairitu is
        ' 1.4.
        sa = 600 / (1 + PlanScale)
        ' Every reassignment of fnt in this method is preceded by Dispose, and the last font is
        ' disposed on both exit paths at the end.
        fnt.Dispose()
        If YousiBairitu = 1.4 Then
            sa = Fix(sa / 1.4)
        End If

        ' The family is ml.kty when mh.InsatuFont equals the value returned by ml.Ό(), and ml.nri
        ' otherwise; the same test runs each time the font is rebuilt, so only the size changes
        ' between label text and legend text.
        If mh.InsatuFont = ml.Ό() Then
            fnt = New System.Drawing.Font(ml.kty, sa, Drawing.FontStyle.Regular)
        Else
            fnt = New System.Drawing.Font(ml.nri, sa, Drawing.FontStyle.Regular)
        End If

        ' With zero rows every plan pass is skipped but the legend still runs; its row scans then
        ' find nothing, so only the bst, bsu and brf entries can appear.
        If mh.LineCount <> 0 Then

            ' For Radio枠組壁工法 this pass lays a 20-wide white line along every type-4 row of the
            ' floor before any outline exists. Because the whole pass finishes before the outline
            ' pass starts, no white line is ever painted over an outline drawn in this call.
            If maincad.Radio枠組壁工法.Checked Then
                For kai = 1 To mh.LineCount
                    If mh.CadData(kai, 8) = bpn And mh.CadData(kai, 0) = 4 Then '通り芯なら
                        myPen = New System.Drawing.Pen(System.Drawing.Brushes.White)
                        myPen.Width = 20
                        For k = 1 To 4
                            aryPoint(k) = Val(mh.CadData(kai, k))
                        Next

                        '==============================================
                        '2020/6/12 追加 
                        '==============================================
                        g.DrawLine(myPen, (aryPoint(1)), (aryPoint(2)), (aryPoint(3)), (aryPoint(4)))

                    End If
                Next
            End If


            ' Main pass over the rows of floor bpn: type 4 becomes a wall that may get a label and
            ' brace marks, type 41 gets end squares plus a dashed double line and its own label,
            ' and type 6 gets a corner square. Other types and floors are skipped here. A Continue
            ' For inside a branch only drops the label and what follows it; lines already drawn
            ' for that row stay on the page.
            For kai = 1 To mh.LineCount
                If mh.CadData(kai, 8) = bpn And mh.CadData(kai, 0) = 4 Then '通り芯なら
                    If maincad.Radio枠組壁工法.Checked Then
                        'カラー印刷横枠用ペン
                        If Checkカラー印刷.Checked Then
                            If mh.CadData(kai, 7) = 10 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 153, 204)))
                            End If
                            If mh.CadData(kai, 7) = 11 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(153, 102, 50)))
                            End If

                            If mh.CadData(kai, 7) = 12 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 255, 255)))
                            End If
                            If mh.CadData(kai, 7) = 13 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 102)))
                            End If
                            If mh.CadData(kai, 7) = 14 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 255, 51)))
                            End If
                            If mh.CadData(kai, 7) = 15 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(153, 0, 204)))
                            End If
                            If mh.CadData(kai, 7) = 16 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(204, 0, 0)))
                            End If
                            If mh.CadData(kai, 7) = 17 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 102, 50)))
                            End If
                            If mh.CadData(kai, 7) = 18 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)))
                            End If
                            If mh.CadData(kai, 7) = 19 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
                            End If
                            If mh.CadData(kai, 7) = 20 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(119, 119, 119)))
                            End If


                        Else
                            'カラー印刷横枠用ペン
                            myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
                        End If
                        ' Width is set after the colour choice, so every outline, coloured or
                        ' black, uses a 40-wide stroke.
                        myPen.Width = 40
                        '*****************
                        '２つの点が垂直関係ならば、長方形の太線で印刷する(めんどくさい）
                        '２つの点が水平関係ならば、長方形の太線で印刷する（めんどくさい）
                        '*****************'
                        Dim Box2 As Rectangle
                        ' For a vertical segment, draws a 150-wide outline centred on x. Box2
                        ' starts at the smaller y with height |y1 - y2|, so it covers the segment
                        ' whichever end comes first. The horizontal branch starts at the smaller x.
                        If mh.CadData(kai, 1) = mh.CadData(kai, 3) Then
                            Box2.X = Val(mh.CadData(kai, 1)) - 75
                            Box2.Y = Math.Min(Val(mh.CadData(kai, 2)), Val(mh.CadData(kai, 4)))
                            Box2.Width = 150
                            Box2.Height = Int(Math.Abs(Val(mh.CadData(kai, 2)) - Val(mh.CadData(kai, 4))))
                            g.DrawRectangle(myPen, Box2)

                        ElseIf mh.CadData(kai, 2) = mh.CadData(kai, 4) Then
                            Box2.X = Math.Min(Val(mh.CadData(kai, 1)), Val(mh.CadData(kai, 3)))
                            Box2.Y = Val(mh.CadData(kai, 2)) - 75
                            Box2.Width = Int(Math.Abs(Val(mh.CadData(kai, 1)) - Val(mh.CadData(kai, 3))))
                            Box2.Height = 150
                            g.DrawRectangle(myPen, Box2)
                        Else
                            Dim x3, y3, kakudo2

                            x3 = Val(mh.CadData(kai, 1)) - Val(mh.CadData(kai, 3))
                            y3 = Val(mh.CadData(kai, 2)) - Val(mh.CadData(kai, 4))
                            kakudo2 = 75 / Math.Sqrt(x3 ^ 2 + y3 ^ 2)
                            For k = 1 To 4
                                aryPoint(k) = Val(mh.CadData(kai, k))
                            Next

                            aryPoint(5) = x3 * kakudo2
                            aryPoint(6) = y3 * kakudo2

                            g.DrawLine(myPen, (aryPoint(1) + aryPoint(6)), (aryPoint(2) - aryPoint(5)), (aryPoint(3) + aryPoint(6)), (aryPoint(4) - aryPoint(5)))
                            g.DrawLine(myPen, (aryPoint(1) - aryPoint(6)), (aryPoint(2) + aryPoint(5)), (aryPoint(3) - aryPoint(6)), (aryPoint(4) + aryPoint(5)))

                            ' These two lines close the ends of the outline, joining the two sides
                            ' across the first point and then across the second.
                            g.DrawLine(myPen, (aryPoint(1) + aryPoint(6)), (aryPoint(2) - aryPoint(5)), (aryPoint(1) - aryPoint(6)), (aryPoint(2) + aryPoint(5)))
                            g.DrawLine(myPen, (aryPoint(3) + aryPoint(6)), (aryPoint(4) - aryPoint(5)), (aryPoint(3) - aryPoint(6)), (aryPoint(4) + aryPoint(5)))
                        End If

                    Else
                        'カラー印刷横枠用ペン
                        If Checkカラー印刷.Checked Then
                            ' Outside Radio枠組壁工法 the wall is a thick centre line rather than an
                            ' outline. Colour printing uses the same code-to-colour table as
                            ' above; monochrome printing uses black when KabeIroChk is set and
                            ' grey 100 otherwise.
                            If mh.CadData(kai, 7) = 10 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 153, 204)))
                            End If
                            If mh.CadData(kai, 7) = 11 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(153, 102, 50)))
                            End If

                            If mh.CadData(kai, 7) = 12 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 255, 255)))
                            End If
                            If mh.CadData(kai, 7) = 13 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 102)))
                            End If
                            If mh.CadData(kai, 7) = 14 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 255, 51)))
                            End If
                            If mh.CadData(kai, 7) = 15 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(153, 0, 204)))
                            End If
                            If mh.CadData(kai, 7) = 16 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(204, 0, 0)))
                            End If
                            If mh.CadData(kai, 7) = 17 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 102, 50)))
                            End If
                            If mh.CadData(kai, 7) = 18 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)))
                            End If
                            If mh.CadData(kai, 7) = 19 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
                            End If
                            If mh.CadData(kai, 7) = 20 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(119, 119, 119)))
                            End If
                        Else
                            If mh.KabeIroChk = True Then
                                'カラー印刷横枠用ペン
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
                            Else
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(100, 100, 100)))
                            End If
                        End If
                        '比較「通り芯軸組図届用」
                        If bta Then
                            ' bta mode overrides any colour choice with a fresh grey pen 60 wide;
                            ' otherwise the chosen pen keeps its colour and becomes 80 wide, or
                            ' 120 when KabeHotomeChk is set.
                            myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(100, 100, 100)))
                            myPen.Width = 60
                        Else
                            If mh.KabeHotomeChk = False Then
                                myPen.Width = 80
                            Else
                                myPen.Width = 120
                            End If
                        End If
                        For k = 1 To 4
                            aryPoint(k) = Val(mh.CadData(kai, k))

                        Next k
                        ' The centre line runs between the row's two ends, and each end gets a
                        ' solid black 160 by 160 square centred on it, 80 either side of the
                        ' point, whatever colour the line used.
                        g.DrawLine(myPen, (aryPoint(1)), (aryPoint(2)), (aryPoint(3)), (aryPoint(4)))
                        g.FillRectangle(System.Drawing.Brushes.Black, aryPoint(1) - 80, aryPoint(2) - 80, 160, 160)
                        g.FillRectangle(System.Drawing.Brushes.Black, aryPoint(3) - 80, aryPoint(4) - 80, 160, 160)
                    End If

                    ' Labels are made only when bre is set and bta is not. The truncated length
                    ' then decides: with Miman900Chk set, any length of 599 or more is labelled; a
                    ' length under 899 that did not pass that test is labelled only when DFRenkabe
                    ' is set and RenkabeChk leaves mh.Renkabe true; a length of 899 or more is
                    ' labelled. Example: 700 is labelled outright with Miman900Chk, but needs
                    ' RenkabeChk without it; 500 needs RenkabeChk either way.
                    If bre = True And bta = False Then
                        ' SumSyahen is the segment length truncated toward zero: (0,0) to
                        ' (600,800) gives 1000.
                        mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(kai, 3) - mh.CadData(kai, 1)) ^ 2 + (mh.CadData(kai, 4) - mh.CadData(kai, 2)) ^ 2))
                        If mh.Miman900Chk AndAlso mh.SumSyahen >= 599 Then
                            '900未満をチェックを外した時
                        ElseIf mh.SumSyahen < 899 Then
                            ' RenkabeChk reads mh.RenkabeDATAChk, filled here with the type, the
                            ' four coordinates, the floor and the orientation column, and reports
                            ' through mh.Renkabe, so all seven slots must be written before the
                            ' call. A row dropped here leaves before the flip below, so no
                            ' transform is left open.
                            If mh.DFRenkabe Then
                                mh.RenkabeDATAChk(0) = mh.CadData(kai, 0)
                                mh.RenkabeDATAChk(1) = mh.CadData(kai, 1)
                                mh.RenkabeDATAChk(2) = mh.CadData(kai, 2)
                                mh.RenkabeDATAChk(3) = mh.CadData(kai, 3)
                                mh.RenkabeDATAChk(4) = mh.CadData(kai, 4)
                                mh.RenkabeDATAChk(5) = mh.CadData(kai, 8)
                                mh.RenkabeDATAChk(6) = mh.CadData(kai, 12)
                                mh.RenkabeChk()

                                If mh.Renkabe = True Then
                                Else
                                    Continue For
                                End If
                            Else
                                '外周時
                                '連壁検討オプションを使わない時
                                '（外周時）
                                Continue For
                            End If
                        End If

                        ' From here to the matching flip below there is no Continue For or exit,
                        ' so the flip is always undone before the brace marks, which are drawn in
                        ' plan coordinates.
                        g.ScaleTransform(1, -1)

                        BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

                        ' Column 5 above 3.2 selects column 6 as the label value with ml.osu
                        ' appended; otherwise column 9 is shown alone. Either value goes through
                        ' Format with ml.җ unless Str of it contains ml.kfe, in which case it is
                        ' used unchanged.
                        If Val(mh.CadData(kai, 5)) > 3.2 Then
                            If InStr(Str(mh.CadData(kai, 6)), ml.kfe) = 0 Then
                                btv = Format(mh.CadData(kai, 6), ml.җ) & ml.osu
                            Else
                                btv = mh.CadData(kai, 6) & ml.osu
                            End If

                        Else
                            If InStr(Str(mh.CadData(kai, 9)), ml.kfe) = 0 Then
                                btv = Format(mh.CadData(kai, 9), ml.җ)
                            Else
                                btv = mh.CadData(kai, 9)
                            End If
                        End If


                        ' For column 10 equal to 30 a prefix is chosen by column 15: 0 gives
                        ' ml.owu, and 1 to 20 each give their own prefix, while any other value
                        ' leaves the label without one. When column 15 is not 0, ml.luy is
                        ' appended first if column 13 is positive and differs from the value
                        ' shown, which is column 6 when column 5 is above 3.2 and column 9
                        ' otherwise.
                        If mh.CadData(kai, 10) = 30 Then
                            If mh.CadData(kai, 15) = 0 Then
                                btv = ml.owu & btv
                            Else
                                If Val(mh.CadData(kai, 13)) > 0 Then
                                    If Val(mh.CadData(kai, 5)) > 3.2 Then
                                        If Val(mh.CadData(kai, 6)) = Val(mh.CadData(kai, 13)) Then
                                        Else
                                            btv = btv & ml.luy
                                        End If
                                    Else
                                        If Val(mh.CadData(kai, 9)) = Val(mh.CadData(kai, 13)) Then
                                        Else
                                            btv = btv & ml.luy
                                        End If
                                    End If
                                End If
                                If mh.CadData(kai, 15) = 1 Then
                                    btv = ml.owv & btv
                                End If
                                If mh.CadData(kai, 15) = 2 Then
                                    btv = ml.oww & btv
                                End If
                                If mh.CadData(kai, 15) = 3 Then
                                    btv = ml.owx & btv
                                End If
                                If mh.CadData(kai, 15) = 4 Then
                                    btv = ml.owy & btv
                                End If
                                If mh.CadData(kai, 15) = 5 Then
                                    btv = ml.trd & btv
                                End If
                                If mh.CadData(kai, 15) = 6 Then
                                    btv = ml.owz & btv
                                End If
                                If mh.CadData(kai, 15) = 7 Then
                                    btv = ml.oxa & btv
                                End If
                                If mh.CadData(kai, 15) = 8 Then
                                    btv = ml.oxb & btv
                                End If
                                If mh.CadData(kai, 15) = 9 Then
                                    btv = ml.oxc & btv
                                End If
                                If mh.CadData(kai, 15) = 10 Then
                                    btv = ml.oxd & btv
                                End If
                                If mh.CadData(kai, 15) = 11 Then
                                    btv = ml.oxe & btv
                                End If
                                If mh.CadData(kai, 15) = 12 Then
                                    btv = ml.oxf & btv
                                End If
                                If mh.CadData(kai, 15) = 13 Then
                                    btv = ml.kro & btv
                                End If
                                If mh.CadData(kai, 15) = 14 Then
                                    btv = ml.oxg & btv
                                End If
                                If mh.CadData(kai, 15) = 15 Then
                                    btv = ml.oxh & btv
                                End If
                                If mh.CadData(kai, 15) = 16 Then
                                    btv = ml.oxi & btv
                                End If
                                If mh.CadData(kai, 15) = 17 Then
                                    btv = ml.oxj & btv
                                End If
                                If mh.CadData(kai, 15) = 18 Then
                                    btv = ml.krl & btv
                                End If
                                If mh.CadData(kai, 15) = 19 Then
                                    btv = ml.oxk & btv
                                End If
                                If mh.CadData(kai, 15) = 20 Then
                                    btv = ml.oxl & btv
                                End If

                            End If
                        End If

                        ' Column 12 picks the placement. Value 1 centres the text over the
                        ' midpoint x and puts it 50 beyond y2 in the flipped frame. Example: x1 =
                        ' 0, x2 = 2000, y2 = 1000 and a measured size of 600 by 300 give KkXX =
                        ' 700 and KkYY = -1350, so the text covers plan y 1050 to 1350, just
                        ' beyond the line. Only y2 is read, so the row is taken to be level.
                        If mh.CadData(kai, 12) = 1 Then
                            Kk2 = g.MeasureString(btv, fnt, 2000, sf)
                            KkXX = (Val(mh.CadData(kai, 1)) + Val(mh.CadData(kai, 3))) / 2 - Kk2.Width / 2
                            KkYY = -Val(mh.CadData(kai, 4)) - 50 - Kk2.Height
                            g.DrawString(btv, fnt, BKmemo2, KkXX, KkYY)    '開口符号外チェックなし
                        ElseIf mh.CadData(kai, 12) = 2 Then
                            ' Value 2 turns the text 90 degrees about (x2, midpoint y) and centres
                            ' it along the wall, 50 off the line; the rotation is undone before
                            ' the translation so the origin returns to where it was.
                            Kk2 = g.MeasureString(btv, fnt, 2000, sf)
                            KkXX = Val(mh.CadData(kai, 3))
                            KkYY = -((Val(mh.CadData(kai, 2)) + Val(mh.CadData(kai, 4))) / 2)
                            g.TranslateTransform(KkXX, KkYY)
                            g.RotateTransform(-90)
                            g.DrawString(btv, fnt, BKmemo2, -Kk2.Width / 2, -Kk2.Height - 50)
                            g.RotateTransform(90)
                            g.TranslateTransform(-KkXX, -KkYY)
                        Else
                            ' Any other value follows the slope. The values come from Val as
                            ' Double, so x1 = x2 with differing y gives an infinite slope, and
                            ' Atan returns plus or minus a right angle instead of raising an
                            ' error.
                            Kk2 = g.MeasureString(btv, fnt, 2000, sf)
                            Dim kakudo As Double
                            kakudo = (Val(mh.CadData(kai, 4)) - Val(mh.CadData(kai, 2))) / (Val(mh.CadData(kai, 3)) - Val(mh.CadData(kai, 1)))
                            kakudo = Math.Atan(kakudo)
                            'アークサインタンジェント    ＊                        '
                            Dim KakudoX As Double
                            ' The angle is truncated toward zero to one decimal in degrees: slope
                            ' 1 gives 45.0, and slope -2 gives Atan -1.1071, that is -63.43
                            ' degrees, Fix(-634.3) / 10 = -63.4. Angles strictly between -45 and
                            ' -90 are then moved by 180, so -63.4 becomes 116.6, while exactly -45
                            ' and -90 stay as they are.
                            KakudoX = Fix(kakudo * 1800 / Math.PI) / 10  '◆◆◆角度をラジアンから令角に変換し、小数点第１位まで求める
                            If KakudoX < -45 And KakudoX > -90 Then
                                KakudoX = 180 + KakudoX
                            End If
                            KkXX = (Val(mh.CadData(kai, 1)) + Val(mh.CadData(kai, 3))) / 2
                            KkYY = -((Val(mh.CadData(kai, 2)) + Val(mh.CadData(kai, 4))) / 2)

                            ' The rotation is negated because the text frame has y flipped; the
                            ' text is centred on the midpoint and lifted by its height plus 50,
                            ' the same gap as the other two placements.
                            g.TranslateTransform(KkXX, KkYY)
                            g.RotateTransform(-KakudoX)
                            g.DrawString(btv, fnt, BKmemo2, -Kk2.Width / 2, -Kk2.Height - 50)
                            g.RotateTransform(KakudoX)

                            g.TranslateTransform(-KkXX, -KkYY)
                        End If

                        ' Closes the flip opened before the label, so brace marks and every later
                        ' row are drawn in plan coordinates again.
                        g.ScaleTransform(1, -1)

                        ' Brace marks are drawn only for Radio軸組工法 with 筋かい表示Flg equal to 1 and
                        ' Kaidate below 2. SujikaiZusi receives the brace code from column 10, the
                        ' four coordinates, column 11 and the orientation from column 12; the
                        ' shape depends on the code group and on the orientation.
                        If maincad.Radio軸組工法.Checked And 筋かい表示Flg = 1 And mh.Kaidate < 2 Then
                            '軸組工法「上下階重複」の場合 ２階以上の筋交いは表示しない
                            Dim xx_last(4), yy_last(4)

                            Dim xx_ten(4), yy_ten(4) As Single
                            Dim Kouzou As Single
                            ' Brace marks are red in colour printing and black otherwise, always
                            ' 20 wide.
                            If Checkカラー印刷.Checked Then
                                myPen = New System.Drawing.Pen(System.Drawing.Brushes.Red)
                            Else
                                myPen = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                            End If
                            myPen.Width = 20
                            mh.SujikaiZusi(0) = mh.CadData(kai, 10)
                            mh.SujikaiZusi(1) = mh.CadData(kai, 1)
                            mh.SujikaiZusi(2) = mh.CadData(kai, 2)
                            mh.SujikaiZusi(3) = mh.CadData(kai, 3)
                            mh.SujikaiZusi(4) = mh.CadData(kai, 4)
                            mh.SujikaiZusi(5) = mh.CadData(kai, 11)
                            mh.SujikaiZusi(6) = mh.CadData(kai, 12)

                            '状態１ 180度時計回り
                            If mh.SujikaiZusi(0) = 1 Or mh.SujikaiZusi(0) = 5 Or mh.SujikaiZusi(0) = 9 Or mh.SujikaiZusi(0) = 12 Or mh.SujikaiZusi(0) = 14 Or (mh.SujikaiZusi(0) = 30 And (mh.SujikaiZusi(5) = 1 Or mh.SujikaiZusi(5) = 4 Or mh.SujikaiZusi(5) = 7)) Then
                                ' First group: codes 1, 5, 9, 12, 14, or 30 with column 11 equal
                                ' to 1, 4 or 7. Each mark is a triangle with its apex at the wall
                                ' midpoint and a base 200 wide set 200 back toward the smaller
                                ' coordinate along the wall. For orientation 2 and a wall from
                                ' (0,0) to (0,2000), the apex is (0,1000) and the base runs from
                                ' (-100,800) to (100,800). Codes outside all three groups draw no
                                ' mark.
                                If mh.SujikaiZusi(6) = 2 Then
                                    Kouzou = (Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2
                                    aryPoint(1) = Val(mh.SujikaiZusi(1))
                                    g.DrawLine(myPen, (aryPoint(1)), (Kouzou), (aryPoint(1) - 100), (Kouzou - 200))
                                    g.DrawLine(myPen, (aryPoint(1)), (Kouzou), (aryPoint(1) + 100), (Kouzou - 200))
                                    g.DrawLine(myPen, (aryPoint(1) - 100), (Kouzou - 200), (aryPoint(1) + 100), (Kouzou - 200))
                                ElseIf mh.SujikaiZusi(6) = 1 Then
                                    ' Orientation 1 lays the same triangle along a level wall:
                                    ' apex at (midpoint x, y1), base at x minus 200 from y1 - 100
                                    ' to y1 + 100.
                                    Kouzou = (Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2
                                    aryPoint(2) = Int(Val(mh.SujikaiZusi(2)))
                                    g.DrawLine(myPen, (Kouzou), (aryPoint(2)), (Kouzou - 200), (aryPoint(2) + 100))
                                    g.DrawLine(myPen, (Kouzou), (aryPoint(2)), (Kouzou - 200), (aryPoint(2) - 100))
                                    g.DrawLine(myPen, (Kouzou - 200), (aryPoint(2) - 100), (Kouzou - 200), (aryPoint(2) + 100))

                                ElseIf mh.SujikaiZusi(6) = 4 Then
                                    ' Orientations 4 and 3 turn the triangle to the wall's
                                    ' direction. Here Xsaito is dx over dy, so (sin, cos) of its
                                    ' arctangent is the unit vector along the wall toward larger
                                    ' y, and (cos, -sin) is perpendicular to it. The base corners
                                    ' sit 200 back along the wall and 100 to either side. For
                                    ' (0,0) to (0,2000), Xsaito = 0, cos = 1, sin = 0, and the
                                    ' corners are (100,800) and (-100,800), matching orientation
                                    ' 2.
                                    xx_last(0) = (Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2
                                    yy_last(0) = (Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2

                                    Dim Xsaito
                                    Xsaito = (Val(mh.SujikaiZusi(3)) - Val(mh.SujikaiZusi(1))) / (Val(mh.SujikaiZusi(4)) - Val(mh.SujikaiZusi(2)))
                                    Dim xxx_saito
                                    xxx_saito = Math.Cos(Math.Atan(Xsaito))
                                    Dim yyy_saito
                                    yyy_saito = Math.Sin(Math.Atan(Xsaito))
                                    xx_last(1) = 100 * xxx_saito - 200 * yyy_saito + xx_last(0)
                                    yy_last(1) = -100 * yyy_saito - 200 * xxx_saito + yy_last(0)
                                    xx_last(2) = -100 * xxx_saito - 200 * yyy_saito + xx_last(0)
                                    yy_last(2) = 100 * yyy_saito - 200 * xxx_saito + yy_last(0)
                                    xx_ten(0) = xx_last(0)
                                    yy_ten(0) = yy_last(0)
                                    xx_ten(1) = xx_last(1)
                                    yy_ten(1) = yy_last(1)
                                    xx_ten(2) = xx_last(2)
                                    yy_ten(2) = yy_last(2)

                                    g.DrawLine(myPen, (xx_ten(0)), (yy_ten(0)), (xx_ten(1)), (yy_ten(1)))
                                    g.DrawLine(myPen, (xx_ten(0)), (yy_ten(0)), (xx_ten(2)), (yy_ten(2)))
                                    g.DrawLine(myPen, (xx_ten(1)), (yy_ten(1)), (xx_ten(2)), (yy_ten(2)))

                                ElseIf mh.SujikaiZusi(6) = 3 Then

                                    ' Orientation 3 uses dy over dx instead, so (cos, sin) is the
                                    ' unit vector along the wall toward larger x and (-sin, cos)
                                    ' is perpendicular. For (0,0) to (2000,0) the apex is (1000,0)
                                    ' and the base corners are (800,100) and (800,-100), matching
                                    ' orientation 1.
                                    xx_last(0) = (Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2
                                    yy_last(0) = (Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2

                                    Dim Xsaito
                                    Xsaito = (Val(mh.SujikaiZusi(4)) - Val(mh.SujikaiZusi(2))) / (Val(mh.SujikaiZusi(3)) - Val(mh.SujikaiZusi(1)))
                                    Dim xxx_saito
                                    xxx_saito = Math.Cos(Math.Atan(Xsaito))
                                    Dim yyy_saito
                                    yyy_saito = Math.Sin(Math.Atan(Xsaito))
                                    xx_last(1) = -200 * xxx_saito - 100 * yyy_saito + xx_last(0)
                                    yy_last(1) = -200 * yyy_saito + 100 * xxx_saito + yy_last(0)
                                    xx_last(2) = -200 * xxx_saito + 100 * yyy_saito + xx_last(0)
                                    yy_last(2) = -200 * yyy_saito - 100 * xxx_saito + yy_last(0)
                                    xx_ten(0) = xx_last(0)
                                    yy_ten(0) = yy_last(0)
                                    xx_ten(1) = xx_last(1)
                                    yy_ten(1) = yy_last(1)
                                    xx_ten(2) = xx_last(2)
                                    yy_ten(2) = yy_last(2)
                                    g.DrawLine(myPen, (xx_ten(0)), (yy_ten(0)), (xx_ten(1)), (yy_ten(1)))
                                    g.DrawLine(myPen, (xx_ten(0)), (yy_ten(0)), (xx_ten(2)), (yy_ten(2)))
                                    g.DrawLine(myPen, (xx_ten(1)), (yy_ten(1)), (xx_ten(2)), (yy_ten(2)))
                                End If
                                '状態２必要
                            ElseIf mh.SujikaiZusi(0) = 2 Or mh.SujikaiZusi(0) = 6 Or mh.SujikaiZusi(0) = 10 Or mh.SujikaiZusi(0) = 13 _
                             Or mh.SujikaiZusi(0) = 15 Or (mh.SujikaiZusi(0) = 30 And (mh.SujikaiZusi(5) = 2 Or mh.SujikaiZusi(5) = 5 Or mh.SujikaiZusi(5) = 8)) Then
                                ' Second group: codes 2, 6, 10, 13, 15, or 30 with column 11 equal
                                ' to 2, 5 or 8. The triangles mirror the first group, with the
                                ' base 200 ahead toward the larger coordinate, so for (0,0) to
                                ' (0,2000) the base runs from (-100,1200) to (100,1200).
                                If mh.SujikaiZusi(6) = 2 Then
                                    Kouzou = (Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2
                                    aryPoint(1) = Val(mh.SujikaiZusi(1))
                                    g.DrawLine(myPen, (aryPoint(1)), (Kouzou), (aryPoint(1) - 100), (Kouzou + 200))
                                    g.DrawLine(myPen, (aryPoint(1)), (Kouzou), (aryPoint(1) + 100), (Kouzou + 200))
                                    g.DrawLine(myPen, (aryPoint(1) - 100), (Kouzou + 200), (aryPoint(1) + 100), (Kouzou + 200))

                                ElseIf mh.SujikaiZusi(6) = 1 Then
                                    Kouzou = (Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2
                                    aryPoint(2) = Val(mh.SujikaiZusi(2))
                                    g.DrawLine(myPen, (Kouzou), (aryPoint(2)), (Kouzou + 200), (aryPoint(2) + 100))
                                    g.DrawLine(myPen, (Kouzou), (aryPoint(2)), (Kouzou + 200), (aryPoint(2) - 100))
                                    g.DrawLine(myPen, (Kouzou + 200), (aryPoint(2) - 100), (Kouzou + 200), (aryPoint(2) + 100))

                                ElseIf mh.SujikaiZusi(6) = 4 Then
                                    xx_last(0) = (Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2
                                    yy_last(0) = (Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2

                                    Dim Xsaito
                                    Xsaito = (Val(mh.SujikaiZusi(3)) - Val(mh.SujikaiZusi(1))) / (Val(mh.SujikaiZusi(4)) - Val(mh.SujikaiZusi(2)))
                                    Dim xxx_saito
                                    xxx_saito = Math.Cos(Math.Atan(Xsaito))
                                    Dim yyy_saito
                                    yyy_saito = Math.Sin(Math.Atan(Xsaito))
                                    ' Corners 3 and 4 mirror corners 1 and 2 about the
                                    ' perpendicular through the midpoint: 200 forward along the
                                    ' wall instead of back, still 100 to either side.
                                    xx_last(3) = 100 * xxx_saito + 200 * yyy_saito + xx_last(0)
                                    yy_last(3) = -100 * yyy_saito + 200 * xxx_saito + yy_last(0)
                                    xx_last(4) = -100 * xxx_saito + 200 * yyy_saito + xx_last(0)
                                    yy_last(4) = 100 * yyy_saito + 200 * xxx_saito + yy_last(0)
                                    xx_ten(0) = xx_last(0)
                                    yy_ten(0) = yy_last(0)
                                    xx_ten(3) = xx_last(3)
                                    yy_ten(3) = yy_last(3)
                                    xx_ten(4) = xx_last(4)
                                    yy_ten(4) = yy_last(4)
                                    g.DrawLine(myPen, (xx_ten(0)), (yy_ten(0)), (xx_ten(3)), (yy_ten(3)))
                                    g.DrawLine(myPen, (xx_ten(0)), (yy_ten(0)), (xx_ten(4)), (yy_ten(4)))
                                    g.DrawLine(myPen, (xx_ten(3)), (yy_ten(3)), (xx_ten(4)), (yy_ten(4)))
                                ElseIf mh.SujikaiZusi(6) = 3 Then
                                    xx_last(0) = (Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2
                                    yy_last(0) = (Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2

                                    Dim Xsaito
                                    Xsaito = (Val(mh.SujikaiZusi(4)) - Val(mh.SujikaiZusi(2))) / (Val(mh.SujikaiZusi(3)) - Val(mh.SujikaiZusi(1)))
                                    Dim xxx_saito
                                    xxx_saito = Math.Cos(Math.Atan(Xsaito))
                                    Dim yyy_saito
                                    yyy_saito = Math.Sin(Math.Atan(Xsaito))
                                    xx_last(3) = 200 * xxx_saito - 100 * yyy_saito + xx_last(0)
                                    yy_last(3) = 200 * yyy_saito + 100 * xxx_saito + yy_last(0)
                                    xx_last(4) = 200 * xxx_saito + 100 * yyy_saito + xx_last(0)
                                    yy_last(4) = 200 * yyy_saito - 100 * xxx_saito + yy_last(0)
                                    xx_ten(0) = xx_last(0)
                                    yy_ten(0) = yy_last(0)

                                    xx_ten(3) = xx_last(3)
                                    yy_ten(3) = yy_last(3)
                                    xx_ten(4) = xx_last(4)
                                    yy_ten(4) = yy_last(4)
                                    g.DrawLine(myPen, (xx_ten(0)), (yy_ten(0)), (xx_ten(3)), (yy_ten(3)))
                                    g.DrawLine(myPen, (xx_ten(0)), (yy_ten(0)), (xx_ten(4)), (yy_ten(4)))
                                    g.DrawLine(myPen, (xx_ten(3)), (yy_ten(3)), (xx_ten(4)), (yy_ten(4)))
                                End If


                                '状態３必要
                            ElseIf mh.SujikaiZusi(0) = 3 Or mh.SujikaiZusi(0) = 7 Or mh.SujikaiZusi(0) = 11 Or mh.SujikaiZusi(0) = 18 Or (mh.SujikaiZusi(0) = 30 And (mh.SujikaiZusi(5) = 3 Or mh.SujikaiZusi(5) = 6 Or mh.SujikaiZusi(5) = 9)) Then
                                ' Third group: codes 3, 7, 11, 18, or 30 with column 11 equal to
                                ' 3, 6 or 9. It draws both triangles, one back and one forward,
                                ' meeting at the midpoint.
                                If mh.SujikaiZusi(6) = 2 Then
                                    Kouzou = (Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2
                                    aryPoint(1) = Val(mh.SujikaiZusi(1))
                                    g.DrawLine(myPen, (aryPoint(1)), (Kouzou), (aryPoint(1) - 100), (Kouzou - 200))
                                    g.DrawLine(myPen, (aryPoint(1)), (Kouzou), (aryPoint(1) + 100), (Kouzou - 200))
                                    g.DrawLine(myPen, (aryPoint(1) - 100), (Kouzou - 200), (aryPoint(1) + 100), (Kouzou - 200))

                                    g.DrawLine(myPen, (aryPoint(1)), (Kouzou), (aryPoint(1) - 100), (Kouzou + 200))
                                    g.DrawLine(myPen, (aryPoint(1)), (Kouzou), (aryPoint(1) + 100), (Kouzou + 200))
                                    g.DrawLine(myPen, (aryPoint(1) - 100), (Kouzou + 200), (aryPoint(1) + 100), (Kouzou + 200))
                                ElseIf mh.SujikaiZusi(6) = 1 Then
                                    Kouzou = (Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2
                                    aryPoint(2) = Val(mh.SujikaiZusi(2))
                                    g.DrawLine(myPen, (Kouzou), (aryPoint(2)), (Kouzou - 200), (aryPoint(2) + 100))
                                    g.DrawLine(myPen, (Kouzou), (aryPoint(2)), (Kouzou - 200), (aryPoint(2) - 100))
                                    g.DrawLine(myPen, (Kouzou - 200), (aryPoint(2) - 100), (Kouzou - 200), (aryPoint(2) + 100))
                                    g.DrawLine(myPen, (Kouzou), (aryPoint(2)), (Kouzou + 200), (aryPoint(2) + 100))
                                    g.DrawLine(myPen, (Kouzou), (aryPoint(2)), (Kouzou + 200), (aryPoint(2) - 100))
                                    g.DrawLine(myPen, (Kouzou + 200), (aryPoint(2) - 100), (Kouzou + 200), (aryPoint(2) + 100))

                                ElseIf mh.SujikaiZusi(6) = 4 Then

                                    xx_last(0) = (Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2
                                    yy_last(0) = (Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2

                                    Dim Xsaito
                                    Xsaito = (Val(mh.SujikaiZusi(3)) - Val(mh.SujikaiZusi(1))) / (Val(mh.SujikaiZusi(4)) - Val(mh.SujikaiZusi(2)))
                                    Dim xxx_saito
                                    xxx_saito = Math.Cos(Math.Atan(Xsaito))
                                    Dim yyy_saito
                                    yyy_saito = Math.Sin(Math.Atan(Xsaito))
                                    xx_last(1) = 100 * xxx_saito - 200 * yyy_saito + xx_last(0)
                                    yy_last(1) = -100 * yyy_saito - 200 * xxx_saito + yy_last(0)
                                    xx_last(2) = -100 * xxx_saito - 200 * yyy_saito + xx_last(0)
                                    yy_last(2) = 100 * yyy_saito - 200 * xxx_saito + yy_last(0)

                                    ' All four corners are computed here. Instead of six triangle
                                    ' sides, the lines join corner 2 to 3 and corner 1 to 4, which
                                    ' lie opposite each other through the midpoint and cross
                                    ' there, then close each base with 1 to 2 and 3 to 4; the
                                    ' result matches the two triangles of the level and upright
                                    ' cases.
                                    xx_last(3) = 100 * xxx_saito + 200 * yyy_saito + xx_last(0)
                                    yy_last(3) = -100 * yyy_saito + 200 * xxx_saito + yy_last(0)
                                    xx_last(4) = -100 * xxx_saito + 200 * yyy_saito + xx_last(0)
                                    yy_last(4) = 100 * yyy_saito + 200 * xxx_saito + yy_last(0)

                                    xx_ten(0) = xx_last(0)
                                    yy_ten(0) = yy_last(0)
                                    xx_ten(1) = xx_last(1)
                                    yy_ten(1) = yy_last(1)
                                    xx_ten(2) = xx_last(2)
                                    yy_ten(2) = yy_last(2)
                                    xx_ten(3) = xx_last(3)
                                    yy_ten(3) = yy_last(3)
                                    xx_ten(4) = xx_last(4)
                                    yy_ten(4) = yy_last(4)
                                    g.DrawLine(myPen, (xx_ten(2)), (yy_ten(2)), (xx_ten(3)), (yy_ten(3)))
                                    g.DrawLine(myPen, (xx_ten(1)), (yy_ten(1)), (xx_ten(4)), (yy_ten(4)))
                                    g.DrawLine(myPen, (xx_ten(1)), (yy_ten(1)), (xx_ten(2)), (yy_ten(2)))
                                    g.DrawLine(myPen, (xx_ten(3)), (yy_ten(3)), (xx_ten(4)), (yy_ten(4)))

                                ElseIf mh.SujikaiZusi(6) = 3 Then

                                    xx_last(0) = (Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2
                                    yy_last(0) = (Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2

                                    Dim Xsaito
                                    Xsaito = (Val(mh.SujikaiZusi(4)) - Val(mh.SujikaiZusi(2))) / (Val(mh.SujikaiZusi(3)) - Val(mh.SujikaiZusi(1)))
                                    Dim xxx_saito
                                    xxx_saito = Math.Cos(Math.Atan(Xsaito))
                                    Dim yyy_saito
                                    yyy_saito = Math.Sin(Math.Atan(Xsaito))
                                    xx_last(1) = -200 * xxx_saito - 100 * yyy_saito + xx_last(0)
                                    yy_last(1) = -200 * yyy_saito + 100 * xxx_saito + yy_last(0)
                                    xx_last(2) = -200 * xxx_saito + 100 * yyy_saito + xx_last(0)
                                    yy_last(2) = -200 * yyy_saito - 100 * xxx_saito + yy_last(0)

                                    xx_last(3) = 200 * xxx_saito - 100 * yyy_saito + xx_last(0)
                                    yy_last(3) = 200 * yyy_saito + 100 * xxx_saito + yy_last(0)
                                    xx_last(4) = 200 * xxx_saito + 100 * yyy_saito + xx_last(0)
                                    yy_last(4) = 200 * yyy_saito - 100 * xxx_saito + yy_last(0)

                                    xx_ten(0) = xx_last(0)
                                    yy_ten(0) = yy_last(0)
                                    xx_ten(1) = xx_last(1)
                                    yy_ten(1) = yy_last(1)
                                    xx_ten(2) = xx_last(2)
                                    yy_ten(2) = yy_last(2)
                                    xx_ten(3) = xx_last(3)
                                    yy_ten(3) = yy_last(3)
                                    xx_ten(4) = xx_last(4)
                                    yy_ten(4) = yy_last(4)
                                    g.DrawLine(myPen, (xx_ten(2)), (yy_ten(2)), (xx_ten(3)), (yy_ten(3)))
                                    g.DrawLine(myPen, (xx_ten(1)), (yy_ten(1)), (xx_ten(4)), (yy_ten(4)))
                                    g.DrawLine(myPen, (xx_ten(1)), (yy_ten(1)), (xx_ten(2)), (yy_ten(2)))
                                    g.DrawLine(myPen, (xx_ten(3)), (yy_ten(3)), (xx_ten(4)), (yy_ten(4)))
                                End If
                            End If
                        End If
                    End If
                ElseIf mh.CadData(kai, 8) = bpn And mh.CadData(kai, 0) = 41 Then
                    ' Type-41 rows under Radio軸組工法 first get a 160 square at each end. The brush
                    ' is orange only with colour printing and bta both set; every other
                    ' combination gives black.
                    If maincad.Radio軸組工法.Checked Then
                        If Checkカラー印刷.Checked Then
                            BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 102, 0)))


                            If bta = False Then
                                BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                            End If
                        Else
                            BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                        End If

                        For k = 1 To 4

                            aryPoint(k) = Val(mh.CadData(kai, k))
                        Next
                        g.FillRectangle(BKmemo2, aryPoint(1) - 80, aryPoint(2) - 80, 160, 160)
                        g.FillRectangle(BKmemo2, aryPoint(3) - 80, aryPoint(4) - 80, 160, 160)
                    End If
                    ' The dashed lines and the label below are drawn only in bta mode. Colour
                    ' printing maps column 7 codes 36 to 41 and 89 to their own colours; other
                    ' codes keep the last assigned pen, which then has its width and dash style
                    ' changed.
                    If bta Then
                        '通り芯軸組の場合
                        If Checkカラー印刷.Checked Then

                            If mh.CadData(kai, 7) = 36 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(204, 0, 204)))
                            End If
                            If mh.CadData(kai, 7) = 37 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 204)))
                            End If
                            If mh.CadData(kai, 7) = 38 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 153, 153)))
                            End If
                            If mh.CadData(kai, 7) = 39 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(204, 51, 51)))
                            End If
                            If mh.CadData(kai, 7) = 40 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 0)))
                            End If
                            If mh.CadData(kai, 7) = 41 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(128, 128, 0)))
                            End If
                            If mh.CadData(kai, 7) = 89 Then
                                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 125, 0)))
                            End If
                        Else
                            'カラー印刷横枠用ペン
                            myPen = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                        End If
                        myPen.Width = 20
                        myPen.DashStyle = Drawing2D.DashStyle.Dash '点線として描画する
                        For k = 1 To 4
                            aryPoint(k) = Val(mh.CadData(kai, k))
                        Next k
                        ' Two dashed lines run 70 either side of the centre line, with no end caps
                        ' and no centre line. The slanted case uses the same perpendicular
                        ' construction as the wall outline with 70 in place of 75; for (0,0) to
                        ' (300,400) the offset is (-56,42).
                        If mh.CadData(kai, 1) = mh.CadData(kai, 3) Then
                            g.DrawLine(myPen, (aryPoint(1) - 70), (aryPoint(2)), (aryPoint(3) - 70), (aryPoint(4)))
                            g.DrawLine(myPen, (aryPoint(1) + 70), (aryPoint(2)), (aryPoint(3) + 70), (aryPoint(4)))
                        ElseIf mh.CadData(kai, 2) = mh.CadData(kai, 4) Then
                            g.DrawLine(myPen, (aryPoint(1)), (aryPoint(2) - 70), (aryPoint(3)), (aryPoint(4) - 70))
                            g.DrawLine(myPen, (aryPoint(1)), (aryPoint(2) + 70), (aryPoint(3)), (aryPoint(4) + 70))
                        Else
                            Dim x3, y3, kakudo2
                            x3 = Val(mh.CadData(kai, 1)) - Val(mh.CadData(kai, 3))
                            y3 = Val(mh.CadData(kai, 2)) - Val(mh.CadData(kai, 4))
                            kakudo2 = 70 / Math.Sqrt(x3 ^ 2 + y3 ^ 2)
                            aryPoint(5) = x3 * kakudo2
                            aryPoint(6) = y3 * kakudo2
                            g.DrawLine(myPen, (aryPoint(1) + aryPoint(6)), (aryPoint(2) - aryPoint(5)), (aryPoint(3) + aryPoint(6)), (aryPoint(4) - aryPoint(5)))
                            g.DrawLine(myPen, (aryPoint(1) - aryPoint(6)), (aryPoint(2) + aryPoint(5)), (aryPoint(3) - aryPoint(6)), (aryPoint(4) + aryPoint(5)))
                        End If

                        ' Label filter for type 41. When column 9 is above 1, the truncated length
                        ' must lie between 899 and 2001 inclusive: 1820 passes, while 850 and 2500
                        ' are dropped. Otherwise the same rule as for walls applies, with
                        ' RenkabeChk2 as the check.
                        mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(kai, 3) - mh.CadData(kai, 1)) ^ 2 + (mh.CadData(kai, 4) - mh.CadData(kai, 2)) ^ 2))
                        If mh.CadData(kai, 9) > 1 Then
                            If mh.SumSyahen < 899 Then
                                Continue For
                            ElseIf mh.SumSyahen > 2001 Then
                                Continue For
                            End If
                        Else
                            If mh.Miman900Chk AndAlso mh.SumSyahen >= 599 Then
                                '900未満をチェックを外した時
                            ElseIf mh.SumSyahen < 899 Then
                                If mh.DFRenkabe Then
                                    mh.RenkabeDATAChk(0) = mh.CadData(kai, 0)
                                    mh.RenkabeDATAChk(1) = mh.CadData(kai, 1)
                                    mh.RenkabeDATAChk(2) = mh.CadData(kai, 2)
                                    mh.RenkabeDATAChk(3) = mh.CadData(kai, 3)
                                    mh.RenkabeDATAChk(4) = mh.CadData(kai, 4)
                                    mh.RenkabeDATAChk(5) = mh.CadData(kai, 8)
                                    mh.RenkabeDATAChk(6) = mh.CadData(kai, 12)
                                    mh.RenkabeChk2()
                                    If mh.Renkabe = True Then
                                    Else
                                        Continue For
                                    End If
                                Else
                                    '外周時
                                    '連壁検討オプションを使わない時
                                    '（外周時）
                                    Continue For
                                End If
                            End If
                        End If
                        ' Rows with column 9 above 1 also need KaikokabeTairyokuChk to leave
                        ' mh.KaikokabeKeisanChk true. Its input JunkabeDATAChk holds the same
                        ' seven values as RenkabeDATAChk plus column 9 in slot 7, and must be
                        ' filled before the call.
                        If mh.CadData(kai, 9) > 1 Then
                            mh.JunkabeDATAChk(0) = mh.CadData(kai, 0)
                            mh.JunkabeDATAChk(1) = mh.CadData(kai, 1)
                            mh.JunkabeDATAChk(2) = mh.CadData(kai, 2)
                            mh.JunkabeDATAChk(3) = mh.CadData(kai, 3)
                            mh.JunkabeDATAChk(4) = mh.CadData(kai, 4)
                            mh.JunkabeDATAChk(5) = mh.CadData(kai, 8)
                            mh.JunkabeDATAChk(6) = mh.CadData(kai, 12)
                            mh.JunkabeDATAChk(7) = mh.CadData(kai, 9)
                            mh.KaikokabeTairyokuChk()
                            If mh.KaikokabeKeisanChk Then
                            Else
                                Continue For
                            End If
                        End If

                        ' Flip for the label; every drop for this row happens above this line, so
                        ' the flip is always undone before the next row.
                        g.ScaleTransform(1, -1)

                        BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                        '============================================================================================
                        '２０２１／４／３０
                        btv = ""
                        ' The label is built in three parts: a prefix from column 10 (1 to 6 or
                        ' 54), a part from column 9 (1 to 5), then column 6 formatted with ml.kfa.
                        ' btv is reset first, so an unknown code leaves its part out instead of
                        ' reusing text from the previous row; a row with no known codes shows only
                        ' the number.
                        If mh.CadData(kai, 10) = 1 Then
                            btv = ml.liy
                        ElseIf mh.CadData(kai, 10) = 2 Then
                            btv = ml.liw
                        ElseIf mh.CadData(kai, 10) = 3 Then
                            btv = ml.liu
                        ElseIf mh.CadData(kai, 10) = 4 Then
                            btv = ml.lis
                        ElseIf mh.CadData(kai, 10) = 5 Then
                            btv = ml.liq
                        ElseIf mh.CadData(kai, 10) = 6 Then
                            btv = ml.lio
                        ElseIf mh.CadData(kai, 10) = 54 Then
                            btv = ml.lim
                        End If

                        If mh.CadData(kai, 9) = 1 Then
                            btv = btv & ml.osm
                        ElseIf mh.CadData(kai, 9) = 2 Then
                            btv = btv & ml.osn
                        ElseIf mh.CadData(kai, 9) = 3 Then
                            btv = btv & ml.oso
                        ElseIf mh.CadData(kai, 9) = 4 Then
                            btv = btv & ml.osp
                        ElseIf mh.CadData(kai, 9) = 5 Then
                            btv = btv & ml.osq
                        End If
                        btv = btv & Format(Val(mh.CadData(kai, 6)), ml.kfa)

                        ' Placement here is chosen by comparing the ends, not by column 12. A
                        ' level row centres the text on the midpoint, 100 from the line on the
                        ' side opposite a type-4 label. Example: x1 = 0, x2 = 2000, y2 = 1000 and
                        ' a width of 600 give KkXX = 700 and KkYY = -900, so the text runs from
                        ' plan y 900 away from the line.
                        If mh.CadData(kai, 2) = mh.CadData(kai, 4) Then
                            Kk2 = g.MeasureString(btv, fnt, 2000, sf)
                            KkXX = (aryPoint(1) + aryPoint(3)) / 2 - Kk2.Width / 2
                            KkYY = -aryPoint(4) + 100
                            g.DrawString(btv, fnt, BKmemo2, KkXX, KkYY)    '開口符号外チェックなし
                        ElseIf mh.CadData(kai, 1) = mh.CadData(kai, 3) Then
                            ' An upright row turns the text 90 degrees about (x2, midpoint y) and
                            ' places it 100 off the rotated axis, again opposite the wall label's
                            ' side.
                            Kk2 = g.MeasureString(btv, fnt, 2000, sf)
                            KkXX = aryPoint(3)
                            KkYY = -(aryPoint(2) + aryPoint(4)) / 2
                            g.TranslateTransform(KkXX, KkYY)
                            g.RotateTransform(-90)
                            g.DrawString(btv, fnt, BKmemo2, -Kk2.Width / 2, 100)
                            g.RotateTransform(90)
                            g.TranslateTransform(-KkXX, -KkYY)
                        Else
                            ' Slanted rows use the same slope, truncation and 180-degree
                            ' adjustment as the wall labels, with the text 100 off the line on the
                            ' far side.
                            Kk2 = g.MeasureString(btv, fnt, 2000, sf)
                            Dim kakudo As Double
                            kakudo = (Val(mh.CadData(kai, 4)) - Val(mh.CadData(kai, 2))) / (Val(mh.CadData(kai, 3)) - Val(mh.CadData(kai, 1)))
                            kakudo = Math.Atan(kakudo)
                            'アークサインタンジェント    ＊                        '
                            Dim KakudoX As Double
                            KakudoX = Fix(kakudo * 1800 / Math.PI) / 10  '◆◆◆角度をラジアンから令角に変換し、小数点第１位まで求める
                            If KakudoX < -45 And KakudoX > -90 Then
                                KakudoX = 180 + KakudoX
                            End If
                            KkXX = (Val(mh.CadData(kai, 1)) + Val(mh.CadData(kai, 3))) / 2
                            KkYY = -((Val(mh.CadData(kai, 2)) + Val(mh.CadData(kai, 4))) / 2)
                            g.TranslateTransform(KkXX, KkYY)
                            g.RotateTransform(-KakudoX)
                            g.DrawString(btv, fnt, BKmemo2, -Kk2.Width / 2, 100)
                            g.RotateTransform(KakudoX)
                            g.TranslateTransform(-KkXX, -KkYY)
                        End If

                        ' Restores y after the type-41 label.
                        g.ScaleTransform(1, -1)
                    End If
                ElseIf mh.CadData(kai, 8) = bpn And mh.CadData(kai, 0) = 6 Then
                    ' Opening corners are not drawn for Radio枠組壁工法. Otherwise only columns 1 and 2
                    ' are read, and one 160 square is filled centred on that point, teal in colour
                    ' printing and black otherwise.
                    If maincad.Radio枠組壁工法.Checked Then
                        Continue For
                    End If
                    If Checkカラー印刷.Checked Then
                        '開口コーナーは四角
                        BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 153, 153)))
                    Else
                        BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    End If
                    For k = 1 To 2
                        aryPoint(k) = Val(mh.CadData(kai, k))
                    Next
                    g.FillRectangle(BKmemo2, aryPoint(1) - 80, aryPoint(2) - 80, 160, 160)
                End If


            Next kai

            ' In bta mode the circle marks, the square marks and the whole legend are skipped; bst
            ' and bsu then stay as they were, since only the legend code clears them.
            If bta Then '「通り芯軸組図届用」を使用するならば
                GoTo c_2
            Else
                ' Type-8 rows are not filtered by floor here. On a page where bpn is not 3, every
                ' type-8 row gets a 20-wide circle of radius 250 centred on (x1, y1), red in
                ' colour printing and black otherwise.
                For kai = 1 To mh.LineCount
                    If mh.CadData(kai, 0) = 8 Then
                        '上記で追加した場合 
                        Dim BanCheng As Integer
                        ' On page 3 a circle is drawn only when some floor-3 type-4 row starts or
                        ' ends, or some floor-3 type-6 row lies, within SakuzuGosa of the circle's
                        ' point on both axes. Example: with SakuzuGosa 5, the point (1000,2000)
                        ' matches a wall starting at (1003,1998) but not one at (1006,2000). The
                        ' scan runs to the end after a match, and BanCheng only ever changes from
                        ' 0 to 1.
                        If bpn = 3 Then
                            BanCheng = 0
                            For kai3 As Integer = 1 To mh.LineCount
                                If mh.CadData(kai3, 8) = 3 And mh.CadData(kai3, 0) = 4 _
                                    And mh.CadData(kai3, 1) >= mh.CadData(kai, 1) - mh.SakuzuGosa And mh.CadData(kai3, 1) <= mh.CadData(kai, 1) + mh.SakuzuGosa _
                                    And mh.CadData(kai3, 2) >= mh.CadData(kai, 2) - mh.SakuzuGosa And mh.CadData(kai3, 2) <= mh.CadData(kai, 2) + mh.SakuzuGosa Then '通り芯なら
                                    BanCheng = 1
                                ElseIf mh.CadData(kai3, 8) = 3 And mh.CadData(kai3, 0) = 4 _
                                    And mh.CadData(kai3, 3) >= mh.CadData(kai, 1) - mh.SakuzuGosa And mh.CadData(kai3, 3) <= mh.CadData(kai, 1) + mh.SakuzuGosa _
                                    And mh.CadData(kai3, 4) >= mh.CadData(kai, 2) - mh.SakuzuGosa And mh.CadData(kai3, 4) <= mh.CadData(kai, 2) + mh.SakuzuGosa Then '通り芯なら
                                    BanCheng = 1
                                ElseIf mh.CadData(kai3, 8) = 3 And mh.CadData(kai3, 0) = 6 _
                                    And mh.CadData(kai3, 1) >= mh.CadData(kai, 1) - mh.SakuzuGosa And mh.CadData(kai3, 1) <= mh.CadData(kai, 1) + mh.SakuzuGosa _
                                    And mh.CadData(kai3, 2) >= mh.CadData(kai, 2) - mh.SakuzuGosa And mh.CadData(kai3, 2) <= mh.CadData(kai, 2) + mh.SakuzuGosa Then '開口コーナー
                                    BanCheng = 1
                                End If
                            Next

                            If BanCheng = 1 Then

                                If Checkカラー印刷.Checked Then
                                    myPen = New System.Drawing.Pen(System.Drawing.Brushes.Red)
                                Else
                                    myPen = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                                End If

                                For k = 1 To 2
                                    aryPoint(k) = Val(mh.CadData(kai, k))
                                Next

                                myPen.Width = 20
                                g.DrawEllipse(myPen, aryPoint(1) - 250, aryPoint(2) - 250, 500, 500)
                            End If

                        Else
                            If Checkカラー印刷.Checked Then
                                myPen = New System.Drawing.Pen(System.Drawing.Brushes.Red)
                            Else
                                myPen = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                            End If

                            For k = 1 To 2
                                aryPoint(k) = Val(mh.CadData(kai, k))
                            Next

                            myPen.Width = 20
                            g.DrawEllipse(myPen, aryPoint(1) - 250, aryPoint(2) - 250, 500, 500)
                        End If

                    End If
                Next
            End If

            ' Type-9 rows of floor bpn get a 560 square centred on (x1, y1), 280 each way, only
            ' under Radio軸組工法; blue in colour printing, black otherwise.
            If maincad.Radio軸組工法.Checked Then
                For kai = 1 To mh.LineCount
                    If mh.CadData(kai, 8) = bpn And mh.CadData(kai, 0) = 9 Then

                        If Checkカラー印刷.Checked Then
                            myPen = New System.Drawing.Pen(System.Drawing.Brushes.Blue)
                        Else
                            myPen = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                        End If


                        For k = 1 To 2
                            aryPoint(k) = Val(mh.CadData(kai, k))
                        Next
                        myPen.Width = 20
                        g.DrawRectangle(myPen, aryPoint(1) - 280, aryPoint(2) - 280, 560, 560)
                    End If
                Next
            End If


        End If

        ' Legend size. With PlanScale = 1 it is 450, or Fix(321.43) = 321 when YousiBairitu is 1.4.
        sa = 900 / (1 + PlanScale)
        fnt.Dispose()

        If YousiBairitu = 1.4 Then
            sa = Fix(sa / 1.4)
        End If

        If mh.InsatuFont = ml.Ό() Then
            fnt = New System.Drawing.Font(ml.kty, sa, Drawing.FontStyle.Regular)
        Else
            fnt = New System.Drawing.Font(ml.nri, sa, Drawing.FontStyle.Regular)
        End If

        ' Legend entries sit in a row at (-PlanFrameHalfWidth, PlanFrameHalfHeight). Each box spans PlanFrameHalfHeight+120 to PlanFrameHalfHeight+680 and the
        ' circle spans PlanFrameHalfHeight+150 to PlanFrameHalfHeight+650, so both are centred on PlanFrameHalfHeight+400. A text y of -PlanFrameHalfHeight - 400
        ' - Height/2 in flipped space centres the label on that same line. With Kaidate 0 there is
        ' no circle entry, so the square, dashed and dash-dot entries sit at offsets 150, 2500 and
        ' 4900. Otherwise the circle takes 150 and the others move to 2500, 4900 and 7400.
        If mh.Kaidate = 0 Then
            '建て方図の時
            If maincad.Radio枠組壁工法.Checked Then
                '何もしない
            Else
                ' The square entry appears when any row of type 9 exists, on any floor, even if
                ' none was drawn on this page. The loop jumps to a on the first one found and
                ' otherwise falls through to a_2, which skips the entry.
                For kai = 1 To mh.LineCount
                    If mh.CadData(kai, 0) = 9 Then
                        '上記で追加した場合
                        GoTo a
                    End If
                Next
                GoTo a_2
a:

                If Checkカラー印刷.Checked Then
                    myPen = New System.Drawing.Pen(System.Drawing.Brushes.Blue)
                Else
                    myPen = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                End If
                myPen.Width = 30

                ' aryPoint(1) and (2) now hold the frame half-width and half-height for the
                ' legend.
                aryPoint(1) = PlanFrameHalfWidth
                aryPoint(2) = PlanFrameHalfHeight
                g.DrawRectangle(myPen, -aryPoint(1) + 150, aryPoint(2) + 120, 560, 560)
                g.ScaleTransform(1, -1)

                BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                btv = ml.kjb
                Kk2 = g.MeasureString(btv, fnt, 2000, sf)
                ' On this layout the square entry takes the first slot, 150 to 710 from the left
                ' edge, with its text starting at 900.
                KkXX = -PlanFrameHalfWidth + 900
                KkYY = -PlanFrameHalfHeight - 400 - Kk2.Height / 2
                g.DrawString(btv, fnt, BKmemo2, KkXX, KkYY)
                g.ScaleTransform(1, -1)
a_2:
            End If

            '建て方図

            If boq Then
                '建て方では四面図は表示しない

            Else
                ' The bst entry is a dashed square with both diagonals drawn corner to corner, red
                ' in colour printing, at offset 2500 with text at 3200. bst is cleared afterwards,
                ' so the entry is drawn once and later calls skip it until bst is set again.
                If bst Then
                    If Checkカラー印刷.Checked Then
                        myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
                    Else
                        myPen = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                    End If
                    Box.X = -PlanFrameHalfWidth + 2500
                    Box.Y = PlanFrameHalfHeight + 120
                    Box.Width = 560
                    Box.Height = 560
                    myPen.Width = 30
                    myPen.DashStyle = Drawing2D.DashStyle.Dash
                    g.DrawRectangle(myPen, Box)

                    aryPoint(1) = PlanFrameHalfWidth
                    aryPoint(2) = PlanFrameHalfHeight
                    g.DrawLine(myPen, (-aryPoint(1) + 2500), (aryPoint(2) + 120), (-aryPoint(1) + 3060), (aryPoint(2) + 680))
                    g.DrawLine(myPen, (-aryPoint(1) + 2500), (aryPoint(2) + 680), (-aryPoint(1) + 3060), (aryPoint(2) + 120))
                    g.ScaleTransform(1, -1)

                    BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    btv = ml.ljr
                    Kk2 = g.MeasureString(btv, fnt, 2000, sf)
                    KkXX = -PlanFrameHalfWidth + 3200
                    KkYY = -PlanFrameHalfHeight - 400 - Kk2.Height / 2
                    g.DrawString(btv, fnt, BKmemo2, KkXX, KkYY)
                    g.ScaleTransform(1, -1)

                    bst = False
                End If

                ' When 太陽光Ｐ図示無視Chk is set the bsu entry is left out and bsu is not cleared.
                ' Otherwise the entry is a dash-dot square with both diagonals, green or black, at
                ' offset 4900 with text at 5600, and bsu is cleared after it.
                If mh.太陽光Ｐ図示無視Chk Then
                    'Ｐマークがある時には表記しない
                Else
                    If bsu Then
                        If Checkカラー印刷.Checked Then
                            myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                        Else
                            myPen = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                        End If

                        Box.X = -PlanFrameHalfWidth + 4900
                        Box.Y = PlanFrameHalfHeight + 120
                        Box.Width = 560
                        Box.Height = 560
                        myPen.Width = 30
                        myPen.DashStyle = Drawing2D.DashStyle.DashDot
                        g.DrawRectangle(myPen, Box)
                        aryPoint(1) = PlanFrameHalfWidth
                        aryPoint(2) = PlanFrameHalfHeight

                        g.DrawLine(myPen, (-aryPoint(1) + 4900), (aryPoint(2) + 120), (-aryPoint(1) + 5460), (aryPoint(2) + 680))
                        g.DrawLine(myPen, (-aryPoint(1) + 4900), (aryPoint(2) + 680), (-aryPoint(1) + 5460), (aryPoint(2) + 120))
                        g.ScaleTransform(1, -1)

                        BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                        btv = ml.mrc
                        Kk2 = g.MeasureString(btv, fnt, 2000, sf)
                        KkXX = -PlanFrameHalfWidth + 5600
                        KkYY = -PlanFrameHalfHeight - 400 - Kk2.Height / 2
                        g.DrawString(btv, fnt, BKmemo2, KkXX, KkYY)
                        g.ScaleTransform(1, -1)

                        bsu = False
                    End If

                End If
            End If
        Else
            '内容が通常の通り芯伏せの場合
            For kai = 1 To mh.LineCount
                ' On these pages the circle entry appears when any type-8 row exists on any floor;
                ' it takes the first slot, a 500 circle at 150, with text at 800.
                If mh.CadData(kai, 0) = 8 Then
                    '上記で追加した場合
                    GoTo a2
                End If
            Next
            GoTo a2_2
a2:
            If Checkカラー印刷.Checked Then
                myPen = New System.Drawing.Pen(System.Drawing.Brushes.Red)
            Else
                myPen = New System.Drawing.Pen(System.Drawing.Brushes.Black)
            End If
            aryPoint(1) = PlanFrameHalfWidth
            aryPoint(2) = PlanFrameHalfHeight
            myPen.Width = 30

            g.DrawEllipse(myPen, -aryPoint(1) + 150, aryPoint(2) + 150, 500, 500)
            g.ScaleTransform(1, -1)

            BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

            ' Under Radio枠組壁工法 the circle entry text is ml.ΠЏ only on page 1; on other pages the
            ' text is empty, so the circle is drawn with no label. Other choices use ml.log.
            If maincad.Radio枠組壁工法.Checked Then
                If bpn = 1 Then
                    btv = ml.ΠЏ
                Else
                    btv = ""
                End If
            Else
                btv = ml.log
            End If

            Kk2 = g.MeasureString(btv, fnt, 2000, sf)

            KkXX = -PlanFrameHalfWidth + 800
            KkYY = -PlanFrameHalfHeight - 400 - Kk2.Height / 2

            g.DrawString(btv, fnt, BKmemo2, KkXX, KkYY)    '開口符号外チェックなし
            g.ScaleTransform(1, -1)

a2_2:
            If maincad.Radio枠組壁工法.Checked Then
                '何もしない
            Else
                ' The square entry moves to the second slot, 2500 with text at 3200, because the
                ' circle took the first.
                For kai = 1 To mh.LineCount
                    If mh.CadData(kai, 0) = 9 Then
                        '上記で追加した場合
                        GoTo b
                    End If
                Next
                GoTo b_2
b:
                If Checkカラー印刷.Checked Then
                    myPen = New System.Drawing.Pen(System.Drawing.Brushes.Blue)
                Else
                    myPen = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                End If
                myPen.Width = 30

                aryPoint(1) = PlanFrameHalfWidth
                aryPoint(2) = PlanFrameHalfHeight
                g.DrawRectangle(myPen, -aryPoint(1) + 2500, aryPoint(2) + 120, 560, 560)
                g.ScaleTransform(1, -1)

                BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                btv = ml.kjb
                Kk2 = g.MeasureString(btv, fnt, 2000, sf)
                KkXX = -PlanFrameHalfWidth + 3200
                KkYY = -PlanFrameHalfHeight - 400 - Kk2.Height / 2
                g.DrawString(btv, fnt, BKmemo2, KkXX, KkYY)
                g.ScaleTransform(1, -1)
b_2:
            End If

            '通り芯軸組図届用は表示しない時＋地盤調査用ＤＦマーク(四面図について)
            '建て方図

            '四面図　開口の大きさを各角度で記入システム '開口四角囲み作成システム
            If boq Then
                '建て方では四面図は表示しない

            Else
                ' The bst and bsu entries move along by one slot as well, to 4900 with text at
                ' 5600 and to 7400 with text at 8100, and are cleared under the same rules as on
                ' Kaidate 0 pages.
                If bst Then
                    If Checkカラー印刷.Checked Then
                        myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
                    Else
                        myPen = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                    End If
                    Box.X = -PlanFrameHalfWidth + 4900
                    Box.Y = PlanFrameHalfHeight + 120
                    Box.Width = 560
                    Box.Height = 560
                    myPen.Width = 30
                    myPen.DashStyle = Drawing2D.DashStyle.Dash
                    g.DrawRectangle(myPen, Box)

                    aryPoint(1) = PlanFrameHalfWidth
                    aryPoint(2) = PlanFrameHalfHeight
                    g.DrawLine(myPen, (-aryPoint(1) + 4900), (aryPoint(2) + 120), (-aryPoint(1) + 5460), (aryPoint(2) + 680))
                    g.DrawLine(myPen, (-aryPoint(1) + 4900), (aryPoint(2) + 680), (-aryPoint(1) + 5460), (aryPoint(2) + 120))
                    g.ScaleTransform(1, -1)

                    BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    btv = ml.ljr
                    Kk2 = g.MeasureString(btv, fnt, 2000, sf)
                    KkXX = -PlanFrameHalfWidth + 5600
                    KkYY = -PlanFrameHalfHeight - 400 - Kk2.Height / 2
                    g.DrawString(btv, fnt, BKmemo2, KkXX, KkYY)
                    g.ScaleTransform(1, -1)

                    bst = False
                End If

                If mh.太陽光Ｐ図示無視Chk Then
                    'Ｐマークがある時には表記しない
                Else
                    If bsu Then
                        If Checkカラー印刷.Checked Then
                            myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                        Else
                            myPen = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                        End If

                        Box.X = -PlanFrameHalfWidth + 7400
                        Box.Y = PlanFrameHalfHeight + 120
                        Box.Width = 560
                        Box.Height = 560
                        myPen.Width = 30
                        myPen.DashStyle = Drawing2D.DashStyle.DashDot
                        g.DrawRectangle(myPen, Box)
                        aryPoint(1) = PlanFrameHalfWidth
                        aryPoint(2) = PlanFrameHalfHeight

                        g.DrawLine(myPen, (-aryPoint(1) + 7400), (aryPoint(2) + 120), (-aryPoint(1) + 7960), (aryPoint(2) + 680))
                        g.DrawLine(myPen, (-aryPoint(1) + 7400), (aryPoint(2) + 680), (-aryPoint(1) + 7960), (aryPoint(2) + 120))
                        g.ScaleTransform(1, -1)

                        BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                        btv = ml.mrc
                        Kk2 = g.MeasureString(btv, fnt, 2000, sf)
                        KkXX = -PlanFrameHalfWidth + 8100
                        KkYY = -PlanFrameHalfHeight - 400 - Kk2.Height / 2
                        g.DrawString(btv, fnt, BKmemo2, KkXX, KkYY)
                        g.ScaleTransform(1, -1)

                        bsu = False
                    End If
                End If
            End If
        End If
' Reached both by falling through and by the jump from bta mode. The font is rebuilt at the legend
' size because the jump bypasses the earlier rebuild, so fnt would otherwise still be the smaller
' label font. With PlanScale = 1 the size is 450.
c_2:
        sa = 900 / (1 + PlanScale)
        fnt.Dispose()

        If YousiBairitu = 1.4 Then
            sa = Fix(sa / 1.4)
        End If

        If mh.InsatuFont = ml.Ό() Then
            fnt = New System.Drawing.Font(ml.kty, sa, Drawing.FontStyle.Regular)
        Else
            fnt = New System.Drawing.Font(ml.nri, sa, Drawing.FontStyle.Regular)
        End If


        ' With bph equal to 2 the method returns here, disposing the font first, so the brf entry
        ' is never drawn on those pages.
        If bph = 2 Then
            fnt.Dispose()
            Exit Sub
        End If


        ' The brf entry, only under Radio軸組工法: a grey filled circle 340 across at offset 5100 to
        ' 5440, outlined in black 30 wide, with text at 5600.
        If maincad.Radio軸組工法.Checked And brf = True Then
            myPen = New System.Drawing.Pen(System.Drawing.Brushes.Black)
            BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(208, 208, 208)))

            aryPoint(1) = PlanFrameHalfWidth
            aryPoint(2) = PlanFrameHalfHeight
            ' A grey circle 340 across from PlanFrameHalfHeight+230, centred on PlanFrameHalfHeight+400 like the other entries.
            g.FillEllipse(BKmemo2, -PlanFrameHalfWidth + 5100, aryPoint(2) + 230, 340, 340)

            myPen.Width = 30

            g.DrawEllipse(myPen, -PlanFrameHalfWidth + 5100, aryPoint(2) + 230, 340, 340)
            g.ScaleTransform(1, -1)

            BKmemo2 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

            btv = ml.luy

            ' The height used for centring comes from measuring ml.luy; the string drawn is then
            ' switched to ml.ΠА, and KkYY keeps that earlier height.
            Kk2 = g.MeasureString(btv, fnt, 2000, sf)

            btv = ml.ΠА

            KkXX = -PlanFrameHalfWidth + 5600
            KkYY = -PlanFrameHalfHeight - 400 - Kk2.Height / 2

            g.DrawString(btv, fnt, BKmemo2, KkXX, KkYY)


            g.ScaleTransform(1, -1)

        End If
        ' Final dispose; the early return above disposes on its own, so both exits release the
        ' last font.
        fnt.Dispose()
    End Sub


End Class
