' Paints a fixed-layout table of 20 entries into a new bitmap shown by Picture特殊壁, one block for
' each row index 0 to 19 of mh.KabeYoso. Each block has a header row, three member rows for B, L
' and R, and a bottom row for the value in column 6. Red text marks entries picked out by columns
' 6, 8, 9, 13 and 14 and by the mh calculation flags. Labels come from ml strings and numbers are
' formatted with ml.kfa. Each text is measured first, then centred or right-aligned on fixed x
' positions through the shared CanvasGraphics field, which is disposed when drawing ends.
Option Explicit On

Imports KabeChk6.ma

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

#Region "ボタンクリック?"

    '再表示.Click時にテキスト枠再表示
    Private Sub DrawTokusyuKabeTable()

        ' Refresh repaints the control with its current image before that image is replaced below.
        Picture特殊壁.Refresh()

        Dim myBitmap As Bitmap
        Dim Fmx As New Font(ml.Ό, 9, FontStyle.Regular)
        ' These are declared without a type, so they hold Object values and the additions on them
        ' are late bound.
        Dim wy, wy2
        Dim wsizef As SizeF
        Dim tGm As String
        Dim fx, fy As Single
        ' A default StringFormat is passed to every MeasureString call, so all widths and heights
        ' are measured the same way.
        Dim sfm As New StringFormat()

        ' A Bitmap cannot be built with zero width or height, and anything under 10 pixels is too
        ' small to be worth drawing, so the routine leaves the old image in place.
        If Picture特殊壁.Width < 10 Then Exit Sub
        If Picture特殊壁.Height < 10 Then Exit Sub

        ' The new bitmap is assigned before the old image is disposed, so the control never holds
        ' a disposed image.
        Dim oldImage As Image = Picture特殊壁.Image
        myBitmap = New Bitmap(Picture特殊壁.Width, Picture特殊壁.Height)
        Picture特殊壁.Image = myBitmap
        If oldImage IsNot Nothing Then oldImage.Dispose()

        ' CanvasGraphics is a class field that every draw below uses; it is disposed at the end,
        ' so it is not valid after this routine returns.
        CanvasGraphics = Graphics.FromImage(Picture特殊壁.Image)
        CanvasGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

        ' Each block is 108 pixels tall, and blocks start 114 pixels apart, leaving 6-pixel gaps;
        ' block 19 starts at y = 2180, and anything below the bitmap height is clipped.
        For abc = 0 To 19
            wy = 14 + abc * 114
            ' wy2 keeps the block's top edge so the vertical borders drawn at the end can span the
            ' whole block.
            wy2 = wy
            CanvasGraphics.DrawLine(Pens.Black, 7, wy, 720, wy)
            wy = wy + 10
            tGm = ml.opz     '　検討部分
            wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
            ' Centring example: a text 41.3 wide and 14.5 high gives fx = 57 - Int(20.65) = 37 and
            ' fy = wy - 7.
            fx = 57 - Int((wsizef.Width) / 2) : fy = wy - Int((wsizef.Height) / 2)
            CanvasGraphics.DrawString(tGm, Fmx, Brushes.Black, CSng(fx), CSng(fy))

            Fmx.Dispose()
            Fmx = New Font(ml.Ό, 10.5, FontStyle.Regular)
            ' Each index 0 to 19 picks its own label from lpb to lpu, so tGm is always replaced
            ' here.
            If abc = 0 Then tGm = ml.lpb
            If abc = 1 Then tGm = ml.lpc
            If abc = 2 Then tGm = ml.lpd
            If abc = 3 Then tGm = ml.lpe
            If abc = 4 Then tGm = ml.lpf
            If abc = 5 Then tGm = ml.lpg
            If abc = 6 Then tGm = ml.lph
            If abc = 7 Then tGm = ml.lpi
            If abc = 8 Then tGm = ml.lpj
            If abc = 9 Then tGm = ml.lpk
            If abc = 10 Then tGm = ml.lpl
            If abc = 11 Then tGm = ml.lpm
            If abc = 12 Then tGm = ml.lpn
            If abc = 13 Then tGm = ml.lpo
            If abc = 14 Then tGm = ml.lpp
            If abc = 15 Then tGm = ml.lpq
            If abc = 16 Then tGm = ml.lpr
            If abc = 17 Then tGm = ml.lps
            If abc = 18 Then tGm = ml.lpt
            If abc = 19 Then tGm = ml.lpu

            wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
            fx = 120 : fy = wy - Int((wsizef.Height) / 2)
            ' Val gives 0 for blank or non-numeric text, so such entries keep a black name; any
            ' positive column 6 turns the name red.
            If CDbl(Val(mh.KabeYoso(abc, 6))) > 0 Then
                CanvasGraphics.DrawString(tGm, Fmx, Brushes.Red, CSng(fx), CSng(fy))
            Else
                CanvasGraphics.DrawString(tGm, Fmx, Brushes.Black, CSng(fx), CSng(fy))
            End If
            Fmx.Dispose()
            Fmx = New Font(ml.Ό, 9, FontStyle.Regular)

            ' This marker needs column 6 above 5, while the red value in the bottom row needs it
            ' above 7; with column 6 = 6 and column 14 = 1, the marker shows but the bottom row
            ' takes a later branch.
            If CDbl(Val(mh.KabeYoso(abc, 6))) > 5 And CDbl(Val(mh.KabeYoso(abc, 14))) = 1 Then
                tGm = ml.oqa
                wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
                ' Subtracting the full width right-aligns the text, so it ends at x = 490.
                fx = 490 - Int((wsizef.Width)) : fy = wy - Int((wsizef.Height) / 2)
                CanvasGraphics.DrawString(tGm, Fmx, Brushes.Red, CSng(fx), CSng(fy))
            End If


            tGm = ml.kmz     '　くい間
            wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
            fx = 544 - Int((wsizef.Width) / 2) : fy = wy - Int((wsizef.Height) / 2)
            CanvasGraphics.DrawString(tGm, Fmx, Brushes.Black, CSng(fx), CSng(fy))


            If CDbl(Val(mh.KabeYoso(abc, 9))) = 1 Then  ''　有孔ボードの時のみ表示
                tGm = ml.oqb
                wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
                fx = 670 - Int((wsizef.Width)) : fy = wy - Int((wsizef.Height) / 2)
                CanvasGraphics.DrawString(tGm, Fmx, Brushes.Black, CSng(fx), CSng(fy))
            End If

            ' Each separator sits 10 below the previous row's centre, and the next row's centre is
            ' 10 below it, giving 20-pixel rows.
            wy = wy + 10
            CanvasGraphics.DrawLine(Pens.Black, 7, wy, 720, wy)
            wy = wy + 10
            tGm = ml.oqc     '　【Ｂ用】
            wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
            fx = 57 - Int((wsizef.Width) / 2) : fy = wy - Int((wsizef.Height) / 2)
            CanvasGraphics.DrawString(tGm, Fmx, Brushes.Black, CSng(fx), CSng(fy))

            ' Columns 0, 1 and 2 hold the B, L and R member names, drawn in blue from x = 120.
            tGm = CStr(mh.KabeYoso(abc, 0))      '　部材名B
            wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
            fx = 120 : fy = wy - Int((wsizef.Height) / 2)
            CanvasGraphics.DrawString(tGm, Fmx, Brushes.Blue, CSng(fx), CSng(fy))

            ' Only positive values are drawn, so zero or negative leaves the cell empty.
            If mh.KabeYoso(abc, 3) > 0 Then
                tGm = Format(mh.KabeYoso(abc, 3), ml.kfa)
                wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
                ' A value 30.6 wide gives fx = 524, placing its right edge about 554; Int
                ' truncates, so the edge can pass 554 by under a pixel.
                fx = 554 - Int((wsizef.Width)) : fy = wy - Int((wsizef.Height) / 2)
                CanvasGraphics.DrawString(tGm, Fmx, Brushes.Blue, CSng(fx), CSng(fy))
            End If

            ' Columns 10, 11 and 12 belong to the B, L and R rows; they show only when column 9 is
            ' 1, wrapped in lpv and lpw and right-aligned at 650.
            If CDbl(Val(mh.KabeYoso(abc, 9))) = 1 And CDbl(Val(mh.KabeYoso(abc, 10))) > 0 Then
                tGm = ml.lpv & Format(CDbl(Val(mh.KabeYoso(abc, 10))), ml.kfa) & ml.lpw
                wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
                fx = 650 - Int((wsizef.Width)) : fy = wy - Int((wsizef.Height) / 2)
                CanvasGraphics.DrawString(tGm, Fmx, Brushes.Blue, CSng(fx), CSng(fy))
            End If

            wy = wy + 10
            CanvasGraphics.DrawLine(Pens.Black, 7, wy, 720, wy)
            wy = wy + 10
            tGm = ml.oqd     '　【Ｌ用】
            wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
            fx = 57 - Int((wsizef.Width) / 2) : fy = wy - Int((wsizef.Height) / 2)
            CanvasGraphics.DrawString(tGm, Fmx, Brushes.Black, CSng(fx), CSng(fy))

            tGm = CStr(mh.KabeYoso(abc, 1))      '　部材名L
            wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
            fx = 120 : fy = wy - Int((wsizef.Height) / 2)
            CanvasGraphics.DrawString(tGm, Fmx, Brushes.Blue, CSng(fx), CSng(fy))

            ' Column 4 holds the L row's value, with the same positive-only rule as column 3.
            If mh.KabeYoso(abc, 4) > 0 Then
                tGm = Format(mh.KabeYoso(abc, 4), ml.kfa)
                wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
                fx = 554 - Int((wsizef.Width)) : fy = wy - Int((wsizef.Height) / 2)
                CanvasGraphics.DrawString(tGm, Fmx, Brushes.Blue, CSng(fx), CSng(fy))
            End If

            If CDbl(Val(mh.KabeYoso(abc, 9))) = 1 And CDbl(Val(mh.KabeYoso(abc, 11))) > 0 Then
                tGm = ml.lpv & Format(CDbl(Val(mh.KabeYoso(abc, 11))), ml.kfa) & ml.lpw
                wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
                fx = 650 - Int((wsizef.Width)) : fy = wy - Int((wsizef.Height) / 2)
                CanvasGraphics.DrawString(tGm, Fmx, Brushes.Blue, CSng(fx), CSng(fy))
            End If

            wy = wy + 10
            CanvasGraphics.DrawLine(Pens.Black, 7, wy, 720, wy)
            wy = wy + 10
            tGm = ml.oqe     '　【Ｒ用】
            wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
            fx = 57 - Int((wsizef.Width) / 2) : fy = wy - Int((wsizef.Height) / 2)
            CanvasGraphics.DrawString(tGm, Fmx, Brushes.Black, CSng(fx), CSng(fy))


            tGm = CStr(mh.KabeYoso(abc, 2))      '　部材名R
            wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
            fx = 120 : fy = wy - Int((wsizef.Height) / 2)
            CanvasGraphics.DrawString(tGm, Fmx, Brushes.Blue, CSng(fx), CSng(fy))

            ' Column 5 holds the R row's value.
            If mh.KabeYoso(abc, 5) > 0 Then
                tGm = Format(mh.KabeYoso(abc, 5), ml.kfa)
                wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
                fx = 554 - Int((wsizef.Width)) : fy = wy - Int((wsizef.Height) / 2)
                CanvasGraphics.DrawString(tGm, Fmx, Brushes.Blue, CSng(fx), CSng(fy))
            End If

            If CDbl(Val(mh.KabeYoso(abc, 9))) = 1 And CDbl(Val(mh.KabeYoso(abc, 12))) > 0 Then
                tGm = ml.lpv & Format(CDbl(Val(mh.KabeYoso(abc, 12))), ml.kfa) & ml.lpw
                wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
                fx = 650 - Int((wsizef.Width)) : fy = wy - Int((wsizef.Height) / 2)
                CanvasGraphics.DrawString(tGm, Fmx, Brushes.Blue, CSng(fx), CSng(fy))
            End If

            wy = wy + 10
            CanvasGraphics.DrawLine(Pens.Black, 7, wy, 720, wy)

            ' wy is now the bottom of the fourth row, so the divider at x = 107 does not reach
            ' into the bottom row.
            CanvasGraphics.DrawLine(Pens.Black, 107, wy2, 107, wy)
            ' The bottom row is 28 pixels tall, 14 above and 14 below its centre.
            wy = wy + 14
            tGm = ml.oqf     '　欠損量
            wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
            fx = 467 - Int((wsizef.Width) / 2) : fy = wy - Int((wsizef.Height) / 2)
            CanvasGraphics.DrawString(tGm, Fmx, Brushes.Black, CSng(fx), CSng(fy))

            ' When column 6 is 0 or less, the value cell stays empty.
            If Val(mh.KabeYoso(abc, 6)) > 0 Then
                ' The branches are tried in order and only the first match draws; for example,
                ' column 6 = 9 with column 14 = 1 draws red here even when column 8 is above 7.
                If Val(mh.KabeYoso(abc, 6)) > 7 And Val(mh.KabeYoso(abc, 14)) = 1 Then
                    tGm = Format(Val(mh.KabeYoso(abc, 6)), ml.kfa)
                    wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
                    fx = 554 - Int((wsizef.Width)) : fy = wy - Int((wsizef.Height) / 2)
                    CanvasGraphics.DrawString(tGm, Fmx, Brushes.Red, CSng(fx), CSng(fy))
                    ' This text redraws over the number just drawn; fx is measured from the number
                    ' alone, so the number keeps its right edge at 554 and the suffix runs to the
                    ' right of it.
                    If Val(mh.KabeYoso(abc, 9)) = 1 And Val(mh.KabeYoso(abc, 6)) < Val(mh.KabeYoso(abc, 13)) Then
                        tGm = Format(Val(mh.KabeYoso(abc, 6)), ml.kfa)
                        wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
                        fx = 554 - Int((wsizef.Width)) : fy = wy - Int((wsizef.Height) / 2)
                        ' The joining text depends on the two flags: oqg when both are set, oqh
                        ' for H alone, oqi for J alone, and oqj for neither.
                        If mh.TokusyuKabeHkeisanChk = True And mh.TokusyuKabeJkeisanChk = True Then
                            tGm = tGm & ml.oqg & Format(Val(mh.KabeYoso(abc, 13)), ml.kfa) & ml.lpw
                        ElseIf mh.TokusyuKabeHkeisanChk = True Then
                            tGm = tGm & ml.oqh & Format(Val(mh.KabeYoso(abc, 13)), ml.kfa) & ml.lpw
                        ElseIf mh.TokusyuKabeJkeisanChk = True Then
                            tGm = tGm & ml.oqi & Format(Val(mh.KabeYoso(abc, 13)), ml.kfa) & ml.lpw
                        Else
                            tGm = tGm & ml.oqj & Format(Val(mh.KabeYoso(abc, 13)), ml.kfa) & ml.lpw
                        End If
                        CanvasGraphics.DrawString(tGm, Fmx, Brushes.Red, CSng(fx), CSng(fy))
                    End If
                ElseIf mh.TokusyuKabeNkeisanChk = True And Val(mh.KabeYoso(abc, 8)) > 7 And Val(mh.KabeYoso(abc, 9)) = 0 Then
                    tGm = Format(Val(mh.KabeYoso(abc, 6)), ml.kfa)
                    wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
                    fx = 554 - Int((wsizef.Width)) : fy = wy - Int((wsizef.Height) / 2)
                    If mh.TokusyuKabeHkeisanChk = True And mh.TokusyuKabeJkeisanChk = True Then
                        tGm = tGm & ml.oqg & Format(Val(mh.KabeYoso(abc, 8)), ml.kfa) & ml.lpw
                    ElseIf mh.TokusyuKabeHkeisanChk = True Then
                        tGm = tGm & ml.oqh & Format(Val(mh.KabeYoso(abc, 8)), ml.kfa) & ml.lpw
                    ElseIf mh.TokusyuKabeJkeisanChk = True Then
                        tGm = tGm & ml.oqi & Format(Val(mh.KabeYoso(abc, 8)), ml.kfa) & ml.lpw
                    Else
                        tGm = tGm & ml.oqj & Format(Val(mh.KabeYoso(abc, 8)), ml.kfa) & ml.lpw
                    End If
                    CanvasGraphics.DrawString(tGm, Fmx, Brushes.Red, CSng(fx), CSng(fy))
                ElseIf Val(mh.KabeYoso(abc, 9)) = 1 And Val(mh.KabeYoso(abc, 6)) < Val(mh.KabeYoso(abc, 13)) Then
                    tGm = Format(Val(mh.KabeYoso(abc, 6)), ml.kfa)
                    wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
                    fx = 554 - Int((wsizef.Width)) : fy = wy - Int((wsizef.Height) / 2)
                    If mh.TokusyuKabeHkeisanChk = True And mh.TokusyuKabeJkeisanChk = True Then
                        tGm = tGm & ml.oqg & Format(Val(mh.KabeYoso(abc, 13)), ml.kfa) & ml.lpw
                    ElseIf mh.TokusyuKabeHkeisanChk = True Then
                        tGm = tGm & ml.oqh & Format(Val(mh.KabeYoso(abc, 13)), ml.kfa) & ml.lpw
                    ElseIf mh.TokusyuKabeJkeisanChk = True Then
                        tGm = tGm & ml.oqi & Format(Val(mh.KabeYoso(abc, 13)), ml.kfa) & ml.lpw
                    Else
                        tGm = tGm & ml.oqj & Format(Val(mh.KabeYoso(abc, 13)), ml.kfa) & ml.lpw
                    End If
                    CanvasGraphics.DrawString(tGm, Fmx, Brushes.Red, CSng(fx), CSng(fy))
                Else
                    ' No condition matched, so the plain number is drawn in blue.
                    tGm = Format(Val(mh.KabeYoso(abc, 6)), ml.kfa)
                    wsizef = CanvasGraphics.MeasureString(tGm, Fmx, 1000, sfm)
                    fx = 554 - Int((wsizef.Width)) : fy = wy - Int((wsizef.Height) / 2)
                    CanvasGraphics.DrawString(tGm, Fmx, Brushes.Blue, CSng(fx), CSng(fy))
                End If
            End If


            ' This line closes the block at wy2 + 108.
            wy = wy + 14
            CanvasGraphics.DrawLine(Pens.Black, 7, wy, 720, wy)

            CanvasGraphics.DrawLine(Pens.Black, 7, wy2, 7, wy)
            ' wy - 27 is one pixel below the line at the top of the bottom row, so the divider at
            ' x = 440 splits only that row.
            CanvasGraphics.DrawLine(Pens.Black, 440, wy - 27, 440, wy)
            CanvasGraphics.DrawLine(Pens.Black, 494, wy2, 494, wy)
            CanvasGraphics.DrawLine(Pens.Black, 720, wy2, 720, wy)


        Next abc

        ' The Graphics, the font and the format are released; the bitmap stays as the image of
        ' Picture特殊壁.
        CanvasGraphics.Dispose()
        ' Fmx is the 9-point font created on the last pass.
        Fmx.Dispose()
        sfm.Dispose()
    End Sub
#End Region

End Class
