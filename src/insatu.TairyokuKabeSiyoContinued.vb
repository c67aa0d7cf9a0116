' Collects distinct entries from the CAD line table in mh for lines whose type column is 4, then
' prints them as a ruled table on a supplied Graphics surface. The method first fills
' mh.KabeSiyoDB and the per-entry flags in mh.KabeSiyoDBichi. It then draws a title, a header row
' and up to 22 body rows ordered by the length value, pads the rest with empty rows and closes the
' frame. The fields bqx and bqy carry the running and starting vertical positions of the table
' across these steps. Which columns appear depends on maincad.Radio軸組工法, and a runtime error after
' setup diverts to drawing one large gray message.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running vertical drawing position, despite the name; each body row advances it by 11, and
    ''' its final value is the table's bottom edge.
    ''' </summary>
    Private bqx As Single
    ''' <summary>
    ''' Vertical position of the header rule, kept as the top end of every vertical frame line.
    ''' </summary>
    Private bqy As Single

    ''' <summary>
    ''' Expects mh.LineCount and mh.CadData to be filled beforehand; overwrites mh.KabeSiyoCount,
    ''' KabeSiyoDB, KabeSiyoDBichi and MMM as side effects.
    ''' </summary>
    Private Sub 耐力壁仕様続き描画(ByVal gr As System.Drawing.Graphics)
        Dim fnt As System.Drawing.Font
        Dim i As Integer
        Dim work

        Dim j As Integer
        Dim nagasa As Single
        Dim dbIndex As Integer
        Dim dupCount As Integer
        Dim k As Integer

        Dim listCount As Integer

        Dim fontSize As Single
        Dim brush As System.Drawing.SolidBrush
        Dim pen As New System.Drawing.Pen(Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        brush = New System.Drawing.SolidBrush(Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))) '塗りつぶしの色

        fontSize = 9
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)

        Dim startNo As Integer
        Dim rowCount As Integer

        Dim firstFlag
        Dim x As Single
        Dim y As Single

        Dim sf As New System.Drawing.StringFormat()
        Dim sz As System.Drawing.SizeF

        Dim list(,) As String

        Dim str As String = ""


        dupCount = 0
        listCount = 0


        ' Local table of rows already printed, used only to suppress rows whose length and six
        ' spec strings repeat; slot 0 is unused, and at most 30 slots are filled because
        ' KabeSiyoCount is capped at 30.
        ReDim list(50, 6)
        startNo = 0
        rowCount = 0


        ' From here a runtime error, such as an index outside an mh array, jumps to lll, which
        ' draws a large gray message over whatever has been drawn so far.
        On Error GoTo lll
        For i = 0 To 50
            For j = 0 To 6
                list(i, j) = ""
            Next
        Next

        firstFlag = 0
        mh.KabeSiyoCount = 0
        work = 0

        For i = 0 To 50
            For j = 0 To 2
                mh.KabeSiyoDBichi(i, j) = 0
            Next
        Next

        ' First pass: collect distinct combinations of columns 9, 10 and 11 of type-4 lines into
        ' KabeSiyoDB, starting at slot 1; a combination already present jumps to lpc and is not
        ' added again.
        For i = 1 To mh.LineCount 'ラインカウント
            If mh.CadData(i, 0) = 4 Then
                'KabeSiyoDBに既に存在する場合はココへは来ない
                If mh.KabeSiyoCount > 0 Then
                    For j = 1 To mh.KabeSiyoCount
                        '長さ＆識別＆スラブ厚さ
                        If mh.KabeSiyoDB(j, 0) = mh.CadData(i, 9) And mh.KabeSiyoDB(j, 1) = mh.CadData(i, 10) And mh.KabeSiyoDB(j, 2) = mh.CadData(i, 11) Then
                            GoTo lpc
                        End If
                    Next
                End If

                btv = mh.CadData(i, 10) '識別
                ' Lines whose column 10 equals ml.kqp() and whose column 15 evaluates to a
                ' positive number are left out of the list.
                If btv = ml.kqp() And Val(mh.CadData(i, 15)) > 0 Then
                    GoTo lpc
                End If


                mh.KabeSiyoCount = mh.KabeSiyoCount + 1


                ' At most 30 entries are kept: the 31st distinct combination pushes the count to
                ' 31, which is reset to 30 and ends the pass, so later lines are ignored.
                If mh.KabeSiyoCount > 30 Then
                    mh.KabeSiyoCount = 30
                    Exit For
                Else
                    mh.KabeSiyoDB(mh.KabeSiyoCount, 0) = mh.CadData(i, 9) '長さ
                    mh.KabeSiyoDB(mh.KabeSiyoCount, 1) = mh.CadData(i, 10) '識別
                    mh.KabeSiyoDB(mh.KabeSiyoCount, 2) = mh.CadData(i, 11) 'スラブ厚さ
                End If
            End If
lpc:
        Next

        ' With no entries the flag pass is skipped, but the title, header and empty table are
        ' still drawn.
        If mh.KabeSiyoCount = 0 Then GoTo lpd


        ' Second pass: for each type-4 line, set flag 0, 1 or 2 on its matching entry when column
        ' 8 is 1, 2 or 3; flags only go from 0 to 1, so one entry can collect several.
        For i = 1 To mh.LineCount 'ラインカウント
            If mh.CadData(i, 0) = 4 Then

                For j = 1 To mh.KabeSiyoCount
                    '長さ＆識別＆スラブ厚さ
                    If mh.KabeSiyoDB(j, 0) = mh.CadData(i, 9) And mh.KabeSiyoDB(j, 1) = mh.CadData(i, 10) And mh.KabeSiyoDB(j, 2) = mh.CadData(i, 11) Then
                        If mh.CadData(i, 8) = 1 Then
                            mh.KabeSiyoDBichi(j, 0) = 1
                        ElseIf mh.CadData(i, 8) = 2 Then
                            mh.KabeSiyoDBichi(j, 1) = 1
                        ElseIf mh.CadData(i, 8) = 3 Then
                            mh.KabeSiyoDBichi(j, 2) = 1
                        End If
                    End If
                Next
            End If
        Next
lpd:

        fontSize = 12
        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)

        btv = ml.lot()
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        ' Centres the title over the 180-wide table, so a 60-wide string starts at PLeft + 60.
        x = mh.PLeft + (180 - sz.Width) / 2
        y = mh.PTop + 2
        gr.DrawString(btv, fnt, Brushes.Black, x, y)

        fontSize = 8
        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)

        pen.Width = 0.1

        ' The header rule sits 10 below the top margin, and bqy keeps this y for the vertical
        ' lines drawn at the end.
        bqx = mh.PTop + 10 '線の幅の中間
        bqy = bqx
        pen.Width = 0.3
        gr.DrawLine(pen, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        pen.Width = 0.1
        ' Header captions are vertically centred on bqx, 3 below the rule; 17.5, 72.5, 127.5 and
        ' 162.5 are the midpoints of the columns bounded by 0, 35, 110, 145 and 180.
        bqx = bqx + 3

        btv = ml.kmz
        sz = gr.MeasureString(btv, fnt, 5000, sf)
        x = (mh.PLeft + 17.5) - sz.Width / 2
        y = (bqx) - (sz.Height / 2)
        gr.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ml.lii
        sz = gr.MeasureString(btv, fnt, 5000, sf)
        x = (mh.PLeft + 72.5) - sz.Width / 2
        y = (bqx) - (sz.Height / 2)
        gr.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The third caption and the separator at 110 exist only in the Radio軸組工法 layout; otherwise
        ' 35 to 145 is one column.
        If maincad.Radio軸組工法.Checked = True Then
            btv = ml.lou
            sz = gr.MeasureString(btv, fnt, 5000, sf)
            x = (mh.PLeft + 127.5) - sz.Width / 2
            y = (bqx) - (sz.Height / 2)
            gr.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = ml.lov
        sz = gr.MeasureString(btv, fnt, 5000, sf)
        x = (mh.PLeft + 162.5) - sz.Width / 2
        y = (bqx) - (sz.Height / 2)
        gr.DrawString(btv, fnt, Brushes.Black, x, y)


        rowCount = 0


        ' firstFlag is set to 0 above, so this setup always runs: the length search starts at 0.5
        ' with no entry consumed yet.
        If firstFlag = 0 Then
            nagasa = 0.5
            dbIndex = 0
            dupCount = 0
            listCount = 0
            startNo = 1
        End If


        ' Each iteration picks the next entry in ascending length order. The inner search looks
        ' past dbIndex for an entry whose length equals nagasa; when none is left, nagasa steps by
        ' 0.5 and the search restarts from slot 1. Example: lengths 1.0, 0.5 and 1.0 in slots 1 to
        ' 3 print slot 2, then slot 1, then slot 3. A length off the 0.5 to 5.0 grid is never
        ' printed, because the search ends when nagasa reaches 5.5.
        For i = 1 To mh.KabeSiyoCount
jmp2:
            For j = 1 + dbIndex To mh.KabeSiyoCount
                If mh.KabeSiyoDB(j, 0) = nagasa Then
                    dbIndex = j
                    mh.MMM = j
                    GoTo jmp1
                End If
            Next

            nagasa = nagasa + 0.5
            dbIndex = 0
            If nagasa = 5.5 Then
                Exit For
            Else
                GoTo jmp2
            End If
jmp1:

            ' mh.MMM is set to the chosen slot just before this call, and mh.KabeSiyoList is read
            ' right after it as the six strings of the row.
            mh.SujikaiSiyoHyoji()

            ' A row identical to an already printed one in length and all six strings is skipped
            ' via lpf, so it is neither drawn nor counted toward the 22-row limit.
            If listCount <> 0 Then
                For k = 1 To listCount
                    If list(k, 0) = mh.KabeSiyoDB(dbIndex, 0) And list(k, 1) = mh.KabeSiyoList(0, 0) And list(k, 2) = mh.KabeSiyoList(0, 1) And list(k, 3) = mh.KabeSiyoList(1, 0) And list(k, 4) = mh.KabeSiyoList(1, 1) And list(k, 5) = mh.KabeSiyoList(2, 0) And list(k, 6) = mh.KabeSiyoList(2, 1) Then
                        dupCount = dupCount + 1

                        GoTo lpf
                    End If
                Next
            End If


            listCount = listCount + 1

            list(listCount, 0) = mh.KabeSiyoDB(dbIndex, 0)
            list(listCount, 1) = mh.KabeSiyoList(0, 0)
            list(listCount, 2) = mh.KabeSiyoList(0, 1)
            list(listCount, 3) = mh.KabeSiyoList(1, 0)
            list(listCount, 4) = mh.KabeSiyoList(1, 1)
            list(listCount, 5) = mh.KabeSiyoList(2, 0)
            list(listCount, 6) = mh.KabeSiyoList(2, 1)

            ' The row separator sits 2 below the previous row's last text line, and the first text
            ' line sits 3 below the separator.
            bqx = bqx + 2
            gr.DrawLine(pen, mh.PLeft, bqx, mh.PLeft + 180, bqx)
            bqx = bqx + 3


            fontSize = 8
            fnt.Dispose()
            fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
            '2007.10.15　[0]を　KabeSiyoDB(n,0)へ変更
            btv = Format(mh.KabeSiyoDB(dbIndex, 0), ml.kfa())
            sz = gr.MeasureString(btv, fnt, 5000, sf)
            x = (mh.PLeft + 17.5) - sz.Width / 2
            y = (bqx) - (sz.Height / 2)
            gr.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = ""
            ' Position column: the strings for flags 0, 1 and 2 are concatenated in that order and
            ' drawn left-aligned at 158, inside the last column.
            If mh.KabeSiyoDBichi(dbIndex, 0) = 1 Then btv = ml.low()
            If mh.KabeSiyoDBichi(dbIndex, 1) = 1 Then btv = btv + ml.lox()
            If mh.KabeSiyoDBichi(dbIndex, 2) = 1 Then btv = btv + ml.loy()
            sz = gr.MeasureString(btv, fnt, 5000, sf)
            x = mh.PLeft + 158
            y = (bqx) - (sz.Height / 2)
            gr.DrawString(btv, fnt, Brushes.Black, x, y)

            If maincad.Radio軸組工法.Checked = True Then
                btv = mh.KabeSiyoList(0, 0)
                If btv <> "" Then '文字があるようなら
                    sz = gr.MeasureString(btv, fnt, 5000, sf)
                    x = mh.PLeft + 45
                    y = (bqx) - (sz.Height / 2)
                    gr.DrawString(btv, fnt, Brushes.Black, x, y)
                End If

                ' When all three right-hand strings are empty, the first right-hand cell shows the
                ' formatted length instead of staying blank.
                If mh.KabeSiyoList(0, 1) = "" And mh.KabeSiyoList(1, 1) = "" And mh.KabeSiyoList(2, 1) = "" Then
                    btv = Format(mh.KabeSiyoDB(dbIndex, 0), ml.kfa())
                Else
                    btv = mh.KabeSiyoList(0, 1)
                End If
                If btv <> "" Then
                    sz = gr.MeasureString(btv, fnt, 5000, sf)
                    x = (mh.PLeft + 127.5) - sz.Width / 2
                    y = (bqx) - (sz.Height / 2)
                    gr.DrawString(btv, fnt, Brushes.Black, x, y)
                End If

                bqx = bqx + 3
                btv = mh.KabeSiyoList(1, 0)
                If btv <> "" Then '文字があるようなら
                    sz = gr.MeasureString(btv, fnt, 5000, sf)
                    x = mh.PLeft + 45
                    y = (bqx) - (sz.Height / 2)
                    gr.DrawString(btv, fnt, Brushes.Black, x, y)
                End If
                btv = mh.KabeSiyoList(1, 1)
                If btv <> "" Then '文字があるようなら
                    sz = gr.MeasureString(btv, fnt, 5000, sf)
                    x = (mh.PLeft + 127.5) - sz.Width / 2
                    y = (bqx) - (sz.Height / 2)
                    gr.DrawString(btv, fnt, Brushes.Black, x, y)
                End If

                bqx = bqx + 3
                btv = mh.KabeSiyoList(2, 0)
                If btv <> "" Then
                    sz = gr.MeasureString(btv, fnt, 5000, sf)
                    x = mh.PLeft + 45
                    y = (bqx) - (sz.Height / 2)
                    gr.DrawString(btv, fnt, Brushes.Black, x, y)
                End If
                btv = mh.KabeSiyoList(2, 1)
                If btv <> "" Then
                    sz = gr.MeasureString(btv, fnt, 5000, sf)
                    x = (mh.PLeft + 127.5) - sz.Width / 2
                    y = (bqx) - (sz.Height / 2)
                    gr.DrawString(btv, fnt, Brushes.Black, x, y)
                End If

            Else
                ' Other layout: one text from mh.WakuKabeSiyoList chosen by length at index 2 ×
                ' length − 1 (0.5 gives 0, 5 gives 9). bqx then advances 6, so the row height is 2
                ' + 3 + 6 = 11, the same as in the other layout.
                If mh.KabeSiyoDB(dbIndex, 0) = 0.5 Then
                    btv = mh.WakuKabeSiyoList(0)
                ElseIf mh.KabeSiyoDB(dbIndex, 0) = 1 Then
                    btv = mh.WakuKabeSiyoList(1)
                ElseIf mh.KabeSiyoDB(dbIndex, 0) = 1.5 Then
                    btv = mh.WakuKabeSiyoList(2)
                ElseIf mh.KabeSiyoDB(dbIndex, 0) = 2 Then
                    btv = mh.WakuKabeSiyoList(3)
                ElseIf mh.KabeSiyoDB(dbIndex, 0) = 2.5 Then
                    btv = mh.WakuKabeSiyoList(4)
                ElseIf mh.KabeSiyoDB(dbIndex, 0) = 3 Then
                    btv = mh.WakuKabeSiyoList(5)
                ElseIf mh.KabeSiyoDB(dbIndex, 0) = 3.5 Then
                    btv = mh.WakuKabeSiyoList(6)
                ElseIf mh.KabeSiyoDB(dbIndex, 0) = 4 Then
                    btv = mh.WakuKabeSiyoList(7)
                ElseIf mh.KabeSiyoDB(dbIndex, 0) = 4.5 Then
                    btv = mh.WakuKabeSiyoList(8)
                ElseIf mh.KabeSiyoDB(dbIndex, 0) = 5 Then
                    btv = mh.WakuKabeSiyoList(9)
                End If
                x = mh.PLeft + 45
                y = (bqx) - (sz.Height / 2)
                gr.DrawString(btv, fnt, Brushes.Black, x, y)

                bqx = bqx + 6
            End If


            rowCount = rowCount + 1
            ' The page holds 22 body rows, and any remaining entries are not drawn here.
            If rowCount = 22 Then Exit For

lpf:
        Next

        ' Closing line of the last printed row; when rowCount is 0, this sits 2 below the header
        ' text.
        bqx = bqx + 2
        gr.DrawLine(pen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        ' Pads with empty 11-unit rows so the frame always reaches the height of 22 rows; for
        ' example, 15 printed rows add 7 blank ones.
        If rowCount < 22 Then
            For j = 1 To 22 - rowCount
                bqx = bqx + 11
                gr.DrawLine(pen, mh.PLeft, bqx, mh.PLeft + 180, bqx)
            Next
        End If


        ' Outer frame in the thicker 0.3 pen: the bottom edge, then the left and right sides from
        ' the header rule at bqy down to the final bqx.
        pen.Width = 0.3
        gr.DrawLine(pen, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        gr.DrawLine(pen, mh.PLeft, bqy, mh.PLeft, bqx)
        gr.DrawLine(pen, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)
        pen.Width = 0.1
        ' Inner column separators in the thin pen run from the header rule to the bottom and match
        ' the caption centres.
        gr.DrawLine(pen, mh.PLeft + 35, bqy, mh.PLeft + 35, bqx)

        If maincad.Radio軸組工法.Checked = True Then
            gr.DrawLine(pen, mh.PLeft + 110, bqy, mh.PLeft + 110, bqx)
        End If

        gr.DrawLine(pen, mh.PLeft + 145, bqy, mh.PLeft + 145, bqx)

        fnt.Dispose()
        pen.Dispose()
        brush.Dispose()
        sf.Dispose()
        Exit Sub
' Error path: a 72-point bold font from ml.Ό() draws ml.nxn in gray, centred on x 105 and 140
' below the top margin, then releases the drawing objects as the normal exit does.
lll:
        fontSize = 72
        fnt.Dispose()
        fnt = New Font(ml.Ό(), fontSize, FontStyle.Bold)

        btv = ml.nxn
        sz = gr.MeasureString(btv, fnt, 5000, sf)
        x = 100 + 5 - sz.Width / 2
        y = (mh.PTop + 140) - (sz.Height / 2)
        gr.DrawString(btv, fnt, Brushes.Gray, x, y)
        fnt.Dispose()
        pen.Dispose()
        brush.Dispose()
        sf.Dispose()
    End Sub

End Class
