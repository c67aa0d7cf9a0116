' Rebuilds a list of distinct type-4 rows of CadData and draws it onto a new bitmap shown in
' PictureBox1, followed when needed by a fixed 20-row table. The maincad radio buttons choose the
' list key: with Radio軸組工法 rows are grouped by columns 9, 10 and 11, and each entry also gets a
' column-3 value from a lookup table; with Radio枠組壁工法 they are grouped by column 9 alone. The
' entries are kept in the shared KabeSiyoDB, KabeSiyoDBichi and KabeSiyoCount. Drawing walks them
' in ascending column-9 value, sets MMM and calls SujikaiSiyoHyoji for each, then reads
' KabeSiyoList to print the row and to drop rows identical to one already drawn. The second table
' appears only when a type-4 row has ml.kqp in column 10 and a positive column 15; its content
' comes from KabeYoso and the TokusyuKabe flags.
Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    Private Sub DrawKabeSiyoSheet()

        ' kariText is scratch for every string that is measured and drawn, and also holds
        ' CadData(i, 10) as a string so it can be compared with ml.kqp.
        Dim kariText As String = ""
        Dim i As Integer
        ' pnx counts passes of the output loop; pnx2 is left on the index of the entry found, and
        ' the drawing code indexes with it, so it equals MMM there.
        Dim pnx, pnx2 As Integer
        ' XMove is the column-0 value currently being sought, stepping 0.5 at a time from 0.5 to
        ' 5; pn is the last index found for that value, so the next search resumes after it.
        Dim XMove, pn As Object
        Dim xp, Yp As Single
        ' Row w (1-based, row 0 unused) keeps the column-0 value and six KabeSiyoList cells of
        ' each drawn row. At most KabeSiyoCount (capped at 30) rows are stored, so 30 rows are
        ' enough.
        Dim strdoubl(30, 6) As String
        Dim n As Integer
        ' ys is the running y position of the next line or text on the bitmap; ys2 keeps the top
        ' of the current table so its vertical dividers can be drawn once the bottom is known.
        Dim ys As Object
        Dim ys2 As Object
        Dim j As Integer
        ' Set when any type-4 row was left out of the list by the ml.kqp test; it decides whether
        ' the second table is drawn.
        Dim wyouso As Boolean
        Dim wcount As Integer
        Dim FormFontf As Integer
        ' Number of filled rows in strdoubl, that is, distinct rows drawn so far.
        Dim wdouble As Object
        Dim b As Bitmap
        Dim canGraphic As Graphics
        Dim SetFont As New Font(ml.FontName, 9, FontStyle.Regular)
        Dim SFmt As New StringFormat
        ' Three flags for the second table, set from CadData column 8 values 1, 2 and 3 in the
        ' same way as KabeSiyoDBichi columns 0 to 2.
        Dim TF(2) As Object
        Dim SP As SizeF

        ' Any statement that raises an error is skipped and execution goes on, so a failure part
        ' way leaves a partly filled list or partly drawn sheet rather than an exception.
        On Error Resume Next

        ' Resets the three flag columns of rows 0 to 50. Column 3 is not cleared here; it changes
        ' only where the lookup further down assigns it.
        i = 0
        Do
            j = 0
            Do
                KabeSiyoDBichi(i, j) = 0
                j += 1
            Loop Until j > 2
            i += 1
        Loop Until i > 50

        ' The list is rebuilt from CadData on every call.
        KabeSiyoCount = 0

        If maincad.Radio軸組工法.Checked = True Then
            For i = 1 To LineCount
                ' Only rows whose column 0 is 4 take part in the list.
                If CadData(i, 0) = 4 Then
                    If KabeSiyoCount > 0 Then
                        For j = 1 To KabeSiyoCount
                            ' An entry already holding the same columns 9, 10 and 11 makes the row
                            ' a duplicate, and it is skipped.
                            If KabeSiyoDB(j, 0) = CadData(i, 9) And KabeSiyoDB(j, 1) = CadData(i, 10) And KabeSiyoDB(j, 2) = CadData(i, 11) Then
                                GoTo jbs
                            End If
                        Next
                    End If
                    kariText = CadData(i, 10)
                    ' The empty Then branch leaves out rows whose column 10 equals ml.kqp and
                    ' whose column 15 is positive; these are the rows that later set wyouso.
                    If (kariText = ml.kqp And Val(CadData(i, 15)) > 0) Then
                    Else
                        KabeSiyoCount = KabeSiyoCount + 1
                        ' The list holds at most 30 entries. Reaching a 31st stops the scan, so
                        ' later CadData rows add nothing, although the flag pass below still
                        ' visits every row.
                        If KabeSiyoCount > 30 Then
                            KabeSiyoCount = 30
                            Exit For
                        End If
                        KabeSiyoDB(KabeSiyoCount, 0) = CadData(i, 9)
                        KabeSiyoDB(KabeSiyoCount, 1) = CadData(i, 10)
                        KabeSiyoDB(KabeSiyoCount, 2) = CadData(i, 11)
                    End If
                End If
jbs:
            Next i

        ElseIf maincad.Radio枠組壁工法.Checked = True Then

            ' Here only column 9 is the key. For example, two rows with column 9 equal to 2 but
            ' different column 10 give a single entry.
            For i = 1 To LineCount
                If CadData(i, 0) = 4 Then
                    If KabeSiyoCount > 0 Then
                        For j = 1 To KabeSiyoCount
                            If KabeSiyoDB(j, 0) = CadData(i, 9) Then
                                GoTo jbs1
                            End If
                        Next
                    End If
                    kariText = CadData(i, 10)
                    If (kariText = ml.kqp And Val(CadData(i, 15)) > 0) Then
                    Else
                        KabeSiyoCount = KabeSiyoCount + 1
                        If KabeSiyoCount > 30 Then
                            KabeSiyoCount = 30
                            Exit For
                        End If
                        KabeSiyoDB(KabeSiyoCount, 0) = CadData(i, 9)
                    End If
                End If
jbs1:
            Next i

            ' Marks, for each entry, which of the column-8 values 1, 2 and 3 occur among its rows;
            ' any other value sets no flag.
            For i = 1 To LineCount
                If CadData(i, 0) = 4 Then
                    For j = 1 To KabeSiyoCount
                        If KabeSiyoDB(j, 0) = CadData(i, 9) Then
                            If CadData(i, 8) = 1 Then
                                KabeSiyoDBichi(j, 0) = 1
                            ElseIf CadData(i, 8) = 2 Then
                                KabeSiyoDBichi(j, 1) = 1
                            ElseIf CadData(i, 8) = 3 Then
                                KabeSiyoDBichi(j, 2) = 1
                            End If
                        End If
                    Next j
                End If
            Next i
            ' Skips the three-key pass, so in this mode column 3 of KabeSiyoDBichi is never
            ' assigned.
            GoTo jkj
        End If

        ' When neither radio button is checked, nothing was gathered, this block does nothing and
        ' the first table is drawn with no rows.
        If KabeSiyoCount = 0 Then
        Else
            For i = 1 To LineCount
                If CadData(i, 0) = 4 Then
                    For j = 1 To KabeSiyoCount
                        ' Uses the same three-column match as the gathering loop, so an entry's
                        ' flags are the union over all CadData rows sharing its key.
                        If KabeSiyoDB(j, 0) = CadData(i, 9) And KabeSiyoDB(j, 1) = CadData(i, 10) And KabeSiyoDB(j, 2) = CadData(i, 11) Then
                            If CadData(i, 8) = 1 Then
                                KabeSiyoDBichi(j, 0) = 1
                            ElseIf CadData(i, 8) = 2 Then
                                KabeSiyoDBichi(j, 1) = 1
                            ElseIf CadData(i, 8) = 3 Then
                                KabeSiyoDBichi(j, 2) = 1
                            End If
                            If maincad.Radio軸組工法.Checked = True Then

                                ' Column 3 comes from a table keyed by Val(column 9) in half steps
                                ' from 1 to 5 and the numeric code in column 10. For example,
                                ' column 9 "2.5" with column 10 7 gives ml.liu. A column 9 of 0.5,
                                ' or a pair not listed, leaves column 3 unchanged.
                                If Val(CadData(i, 9)) = 1 Then
                                    If CadData(i, 10) = 1 Or CadData(i, 10) = 2 Then
                                        KabeSiyoDBichi(j, 3) = ml.liy
                                    ElseIf CadData(i, 10) = 4 Then
                                        KabeSiyoDBichi(j, 3) = ml.liw
                                    End If

                                ElseIf Val(CadData(i, 9)) = 1.5 Then
                                    If CadData(i, 10) = 1 Or CadData(i, 10) = 2 Then
                                        KabeSiyoDBichi(j, 3) = ml.liy
                                    ElseIf CadData(i, 10) = 4 Then
                                        KabeSiyoDBichi(j, 3) = ml.liw
                                    ElseIf CadData(i, 10) = 5 Or CadData(i, 10) = 6 Then
                                        KabeSiyoDBichi(j, 3) = ml.liu
                                    ElseIf CadData(i, 10) = 8 Then
                                        KabeSiyoDBichi(j, 3) = ml.lis
                                    End If

                                ElseIf Val(CadData(i, 9)) = 2 Then
                                    If CadData(i, 10) = 1 Or CadData(i, 10) = 2 Then
                                        KabeSiyoDBichi(j, 3) = ml.liy
                                    ElseIf CadData(i, 10) = 3 Then
                                        KabeSiyoDBichi(j, 3) = ml.liw
                                    ElseIf CadData(i, 10) = 4 Then
                                        KabeSiyoDBichi(j, 3) = ml.liu
                                    ElseIf CadData(i, 10) = 5 Or CadData(i, 10) = 6 Then
                                        KabeSiyoDBichi(j, 3) = ml.lis
                                    ElseIf CadData(i, 10) = 8 Then
                                        KabeSiyoDBichi(j, 3) = ml.liq
                                    End If

                                ElseIf Val(CadData(i, 9)) = 2.5 Then
                                    If CadData(i, 10) = 4 Then
                                        KabeSiyoDBichi(j, 3) = ml.liy
                                    ElseIf CadData(i, 10) = 5 Or CadData(i, 10) = 6 Then
                                        KabeSiyoDBichi(j, 3) = ml.liw
                                    ElseIf CadData(i, 10) = 7 Then
                                        KabeSiyoDBichi(j, 3) = ml.liu
                                    ElseIf CadData(i, 10) = 8 Then
                                        KabeSiyoDBichi(j, 3) = ml.lis
                                    ElseIf CadData(i, 10) = 9 Or CadData(i, 10) = 10 Then
                                        KabeSiyoDBichi(j, 3) = ml.liq
                                    End If

                                ElseIf Val(CadData(i, 9)) = 3 Then
                                    If CadData(i, 10) = 1 Or CadData(i, 10) = 2 Then
                                        KabeSiyoDBichi(j, 3) = ml.liy
                                    ElseIf CadData(i, 10) = 3 Then
                                        KabeSiyoDBichi(j, 3) = ml.liw
                                    ElseIf CadData(i, 10) = 4 Then
                                        KabeSiyoDBichi(j, 3) = ml.liu
                                    ElseIf CadData(i, 10) = 8 Then
                                        KabeSiyoDBichi(j, 3) = ml.lis
                                    ElseIf CadData(i, 10) = 9 Or CadData(i, 10) = 10 Then
                                        KabeSiyoDBichi(j, 3) = ml.liq
                                    ElseIf CadData(i, 10) = 12 Or CadData(i, 10) = 13 Then
                                        KabeSiyoDBichi(j, 3) = ml.lio
                                    ElseIf CadData(i, 10) = 14 Or CadData(i, 10) = 15 Then
                                        KabeSiyoDBichi(j, 3) = ml.lim
                                    End If

                                ElseIf Val(CadData(i, 9)) = 3.5 Then
                                    If CadData(i, 10) = 5 Or CadData(i, 10) = 6 Then
                                        KabeSiyoDBichi(j, 3) = ml.liy
                                    ElseIf CadData(i, 10) = 7 Then
                                        KabeSiyoDBichi(j, 3) = ml.liw
                                    ElseIf CadData(i, 10) = 8 Then
                                        KabeSiyoDBichi(j, 3) = ml.liu
                                    ElseIf CadData(i, 10) = 9 Or CadData(i, 10) = 10 Then
                                        KabeSiyoDBichi(j, 3) = ml.lis
                                    ElseIf CadData(i, 10) = 12 Or CadData(i, 10) = 13 Then
                                        KabeSiyoDBichi(j, 3) = ml.liq
                                    ElseIf CadData(i, 10) = 14 Or CadData(i, 10) = 15 Then
                                        KabeSiyoDBichi(j, 3) = ml.lio
                                    ElseIf CadData(i, 10) = 16 Or CadData(i, 10) = 17 Then
                                        KabeSiyoDBichi(j, 3) = ml.lim
                                    ElseIf CadData(i, 10) = 4 Then
                                        KabeSiyoDBichi(j, 3) = ml.lik
                                    End If

                                ElseIf Val(CadData(i, 9)) = 4 Then
                                    If CadData(i, 10) = 3 Then
                                        KabeSiyoDBichi(j, 3) = ml.liy
                                    ElseIf CadData(i, 10) = 4 Then
                                        KabeSiyoDBichi(j, 3) = ml.liw
                                    ElseIf CadData(i, 10) = 8 Then
                                        KabeSiyoDBichi(j, 3) = ml.liu
                                    ElseIf CadData(i, 10) = 9 Or CadData(i, 10) = 10 Then
                                        KabeSiyoDBichi(j, 3) = ml.lis
                                    ElseIf CadData(i, 10) = 11 Then
                                        KabeSiyoDBichi(j, 3) = ml.liq
                                    ElseIf CadData(i, 10) = 12 Or CadData(i, 10) = 13 Then
                                        KabeSiyoDBichi(j, 3) = ml.lio
                                    ElseIf CadData(i, 10) = 14 Or CadData(i, 10) = 15 Then
                                        KabeSiyoDBichi(j, 3) = ml.lim
                                    ElseIf CadData(i, 10) = 16 Or CadData(i, 10) = 17 Then
                                        KabeSiyoDBichi(j, 3) = ml.lik
                                    End If

                                ElseIf Val(CadData(i, 9)) = 4.5 Then
                                    If CadData(i, 10) = 7 Then
                                        KabeSiyoDBichi(j, 3) = ml.liy
                                    ElseIf CadData(i, 10) = 8 Then
                                        KabeSiyoDBichi(j, 3) = ml.liw
                                    ElseIf CadData(i, 10) = 9 Or CadData(i, 10) = 10 Then
                                        KabeSiyoDBichi(j, 3) = ml.liu
                                    ElseIf CadData(i, 10) = 11 Then
                                        KabeSiyoDBichi(j, 3) = ml.lis
                                    ElseIf CadData(i, 10) = 12 Or CadData(i, 10) = 13 Then
                                        KabeSiyoDBichi(j, 3) = ml.liq
                                    End If

                                ElseIf Val(CadData(i, 9)) = 5 Then
                                    If CadData(i, 10) = 3 Then
                                        KabeSiyoDBichi(j, 3) = ml.liy
                                    ElseIf CadData(i, 10) = 4 Then
                                        KabeSiyoDBichi(j, 3) = ml.liw
                                    ElseIf CadData(i, 10) = 8 Then
                                        KabeSiyoDBichi(j, 3) = ml.liu
                                    ElseIf CadData(i, 10) = 9 Or CadData(i, 10) = 10 Then
                                        KabeSiyoDBichi(j, 3) = ml.lis
                                    ElseIf CadData(i, 10) = 11 Then
                                        KabeSiyoDBichi(j, 3) = ml.liq
                                    ElseIf CadData(i, 10) = 12 Or CadData(i, 10) = 13 Then
                                        KabeSiyoDBichi(j, 3) = ml.lio
                                    ElseIf CadData(i, 10) = 14 Or CadData(i, 10) = 15 Then
                                        KabeSiyoDBichi(j, 3) = ml.lim
                                    ElseIf CadData(i, 10) = 18 Then
                                        KabeSiyoDBichi(j, 3) = ml.lik
                                    End If
                                End If
                            End If

                        End If
                    Next j
                End If

            Next i
        End If
jkj:
        ' Scans all rows with the same exclusion test used while gathering; the first match is
        ' enough.
        wyouso = False
        For i = 1 To LineCount
            kariText = CadData(i, 10)
            If CadData(i, 0) = 4 And kariText = ml.kqp And Val(CadData(i, 15)) > 0 Then
                wyouso = True
                Exit For
            End If
        Next i

        '**********************
        '　描画開始
        '**********************
        PictureBox1.Width = 815
        ' The canvas starts 2510 px high, the most the sheet takes: 30 specification rows of 47 px
        ' and the 20 special-wall rows of 48 px end at ys 2490. The end of the method sets the
        ' control height to ys + 20, while the bitmap keeps its 2510 px.
        PictureBox1.Height = 2510
        ' Guards against a bitmap too small to draw on; with the fixed sizes set above, it always
        ' passes.
        If PictureBox1.Width < 10 Then Exit Sub
        If PictureBox1.Height < 10 Then Exit Sub
        ' A new bitmap is made on each call and becomes the picture box image, so nothing from an
        ' earlier drawing remains.
        b = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        PictureBox1.Image = b

        canGraphic = Graphics.FromImage(PictureBox1.Image)
        canGraphic.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        ' The title's vertical centre.
        ys = 20

        kariText = ml.lot
        SetFont = New Font(ml.FontName, 12, FontStyle.Bold)
        SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
        ' Centres text on x = 405 by subtracting half its measured width. For example, a width of
        ' 121.4 gives Int(60.7) = 60, so xp = 345.
        xp = 405 - Int(SP.Width / 2)
        Yp = ys - Int(SP.Height / 2)
        canGraphic.DrawString(kariText, SetFont, Brushes.Blue, xp, Yp)
        ys = ys + 20
        ' The first table's grid starts at y = 40; its vertical lines are drawn from here after
        ' the rows are done.
        ys2 = ys
        canGraphic.DrawLine(Pens.Black, 10, ys, 810, ys)
        ys = ys + 10

        ' Header row at y = 50. The 9-point regular font set here stays in use for the rest of the
        ' first table.
        kariText = ml.kmz
        SetFont = New Font(ml.FontName, 9, FontStyle.Regular)
        SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
        xp = 60 - Int(SP.Width / 2)
        Yp = ys - Int(SP.Height / 2)
        canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

        kariText = ml.lii
        SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
        xp = 260 - Int(SP.Width / 2)
        Yp = ys - Int(SP.Height / 2)
        canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)


        ' The column centred at 660 exists only in Radio軸組工法 mode; the divider at 610 is drawn on
        ' the same condition.
        If maincad.Radio軸組工法.Checked = True Then
            kariText = ml.lou
            SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
            xp = 660 - Int(SP.Width / 2)
            Yp = ys - Int(SP.Height / 2)
            canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)
        End If

        kariText = ml.lov
        SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
        xp = 760 - Int(SP.Width / 2)
        Yp = ys - Int(SP.Height / 2)
        canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

        XMove = 0.5
        pn = 0
        wdouble = 0

        ' Each pass emits the next entry in ascending column-0 value, keeping list order within
        ' equal values. For list values (2, 1, 2): 1 is found at index 2; nothing else is 1 or
        ' 1.5; then 2 is found at index 1 and then at index 3.
        For pnx = 1 To KabeSiyoCount
lopをもとれ:
            ' The search starts after pn, so an entry already emitted for the current value is not
            ' found again.
            For pnx2 = 1 + pn To KabeSiyoCount
                If KabeSiyoDB(pnx2, 0) = XMove Then
                    pn = pnx2
                    MMM = pnx2
                    GoTo hyoji
                End If
            Next pnx2

            ' No further entry has the current value, so the next half step is sought from the
            ' start of the list.
            XMove = XMove + 0.5
            pn = 0
            ' Values are sought only up to 5. An entry whose column 0 is not a half step from 0.5
            ' to 5 is never found, and once 5.5 is reached the remaining passes end.
            If XMove = 5.5 Then
                Exit For
            End If
            GoTo lopをもとれ

hyoji:
            ' MMM already points at the chosen entry. The comparisons and drawing that follow read
            ' KabeSiyoList right after this call.
            SujikaiSiyoHyoji()


            ' The first row has nothing to compare with, so it is recorded directly.
            If wdouble = 0 Then GoTo nextloop

            For wcount = 1 To wdouble
                ' A row matching an earlier one in the column-0 value and all six KabeSiyoList
                ' cells is not drawn.
                If strdoubl(wcount, 0) = KabeSiyoDB(MMM, 0) And strdoubl(wcount, 1) = KabeSiyoList(0, 0) And strdoubl(wcount, 2) = KabeSiyoList(0, 1) And strdoubl(wcount, 3) = KabeSiyoList(1, 0) And strdoubl(wcount, 4) = KabeSiyoList(1, 1) And strdoubl(wcount, 5) = KabeSiyoList(2, 0) And strdoubl(wcount, 6) = KabeSiyoList(2, 1) Then
                    ' 47 is the height of one drawn row (10 + 10 + 27). The final height is set
                    ' again from ys at the end of the method.
                    PictureBox1.Height = PictureBox1.Height - 47
                    GoTo Loopbbbb       '重複してる場所なら大文字Ｌにひきわたす
                End If
            Next wcount
nextloop:
            wdouble = wdouble + 1             '強度別壁量集計のためのもの、重複データでないなら加算する
            strdoubl(wdouble, 0) = KabeSiyoDB(MMM, 0)
            strdoubl(wdouble, 1) = KabeSiyoList(0, 0)
            strdoubl(wdouble, 2) = KabeSiyoList(0, 1)
            strdoubl(wdouble, 3) = KabeSiyoList(1, 0)
            strdoubl(wdouble, 4) = KabeSiyoList(1, 1)
            strdoubl(wdouble, 5) = KabeSiyoList(2, 0)
            strdoubl(wdouble, 6) = KabeSiyoList(2, 1)


            ys = ys + 10

            canGraphic.DrawLine(Pens.Black, 10, ys, 810, ys)

            ys = ys + 10
            ' pnx2 still holds the index found by the search, the same as MMM.
            kariText = Format(KabeSiyoDB(pnx2, 0), ml.kfa)

            If maincad.Radio軸組工法.Checked = True Then
                ' In Radio軸組工法 mode the lookup value from column 3 is appended with ml.ｘ between.
                kariText = kariText & ml.ｘ & KabeSiyoDBichi(pnx2, 3)
            End If

            SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
            xp = 60 - Int(SP.Width / 2)
            Yp = ys - Int(SP.Height / 2)
            canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

            ' Joins ml.low, ml.lox and ml.loy for the flags that are set, in that order; with no
            ' flag set, an empty string is drawn.
            kariText = ""
            If KabeSiyoDBichi(pnx2, 0) = 1 Then
                kariText = ml.low
            End If
            If KabeSiyoDBichi(pnx2, 1) = 1 Then
                kariText = kariText & ml.lox
            End If
            If KabeSiyoDBichi(pnx2, 2) = 1 Then
                kariText = kariText & ml.loy
            End If
            SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
            ' Drawn left-aligned from 740 inside the 710–810 column rather than centred.
            xp = 740
            Yp = ys - Int(SP.Height / 2)
            canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

            If maincad.Radio軸組工法.Checked = True Then

                FormFontf = 0
                Do
                    kariText = KabeSiyoList(FormFontf, 0)
                    SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
                    xp = 70 * 2
                    Yp = ys + 7 * 2 * FormFontf - Int(SP.Height / 2)
                    canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

                    kariText = KabeSiyoList(FormFontf, 1)
                    SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
                    xp = 330 * 2 - Int(SP.Width / 2)
                    Yp = ys + 7 * 2 * FormFontf - Int(SP.Height / 2)
                    canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

                    FormFontf = FormFontf + 1
                Loop Until FormFontf > 2

            Else
                ' Picks WakuKabeSiyoList(value * 2 - 1), so 0.5 maps to 0 and 5 maps to 9. Only
                ' those half-step values reach here, so exactly one branch matches.
                If KabeSiyoDB(pnx2, 0) = 0.5 Then
                    kariText = WakuKabeSiyoList(0)
                ElseIf KabeSiyoDB(pnx2, 0) = 1 Then
                    kariText = WakuKabeSiyoList(1)
                ElseIf KabeSiyoDB(pnx2, 0) = 1.5 Then
                    kariText = WakuKabeSiyoList(2)
                ElseIf KabeSiyoDB(pnx2, 0) = 2 Then
                    kariText = WakuKabeSiyoList(3)
                ElseIf KabeSiyoDB(pnx2, 0) = 2.5 Then
                    kariText = WakuKabeSiyoList(4)
                ElseIf KabeSiyoDB(pnx2, 0) = 3 Then
                    kariText = WakuKabeSiyoList(5)
                ElseIf KabeSiyoDB(pnx2, 0) = 3.5 Then
                    kariText = WakuKabeSiyoList(6)
                ElseIf KabeSiyoDB(pnx2, 0) = 4 Then
                    kariText = WakuKabeSiyoList(7)
                ElseIf KabeSiyoDB(pnx2, 0) = 4.5 Then
                    kariText = WakuKabeSiyoList(8)
                ElseIf KabeSiyoDB(pnx2, 0) = 5 Then
                    kariText = WakuKabeSiyoList(9)
                End If
                SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
                xp = 70 * 2
                ' FormFontf changes only in the other branch, so here it is 0 and the text sits on
                ' the row's own line.
                Yp = ys + 7 * 2 * FormFontf - Int(SP.Height / 2)
                canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)
            End If
            ys = ys + 27
Loopbbbb:
        Next pnx

        ' Closes the first table and draws its vertical dividers from ys2 down to the closing
        ' line.
        ys = ys + 10
        canGraphic.DrawLine(Pens.Black, 10, ys, 810, ys)
        canGraphic.DrawLine(Pens.Black, 10, ys2, 10, ys)
        canGraphic.DrawLine(Pens.Black, 110, ys2, 110, ys)
        ' Without this divider, the Radio枠組壁工法 table has one wide column from 110 to 710.
        If maincad.Radio軸組工法.Checked = True Then
            canGraphic.DrawLine(Pens.Black, 610, ys2, 610, ys)
        End If
        canGraphic.DrawLine(Pens.Black, 710, ys2, 710, ys)
        canGraphic.DrawLine(Pens.Black, 810, ys2, 810, ys)

        ' When no row was excluded by the ml.kqp test, the second table is skipped and only the
        ' height is set.
        If wyouso = False Then GoTo Loopend

        ys = ys + 20
        kariText = ml.loz
        SetFont = New Font(ml.FontName, 12, FontStyle.Bold)
        SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
        xp = 405 - Int(SP.Width / 2)
        Yp = ys - Int(SP.Height / 2)
        canGraphic.DrawString(kariText, SetFont, Brushes.Blue, xp, Yp)

        ys = ys + 20
        ' ys2 moves to the top of the second table, so its dividers do not overlap the first
        ' table.
        ys2 = ys
        canGraphic.DrawLine(Pens.Black, 10, ys, 810, ys)

        ' The header centres 35, 110, 285, 660 and 760 fall between the dividers drawn after the
        ' rows, at 10, 60, 160, 610, 710 and 810.
        ys = ys + 10
        kariText = ml.lpa
        SetFont = New Font(ml.FontName, 9, FontStyle.Regular)

        SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
        xp = 35 - SP.Width / 2
        Yp = ys - SP.Height / 2
        canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

        kariText = ml.kmz
        SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
        xp = 110 - SP.Width / 2
        Yp = ys - SP.Height / 2
        canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

        kariText = ml.lii
        SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
        xp = 285 - SP.Width / 2
        Yp = ys - SP.Height / 2
        canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)
        kariText = ml.lou
        SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
        xp = 660 - SP.Width / 2
        Yp = ys - SP.Height / 2
        canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

        kariText = ml.lov
        SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
        xp = 760 - Int(SP.Width / 2)
        Yp = ys - Int(SP.Height / 2)
        canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

        ' There are always 20 rows, whatever KabeYoso holds. Each row takes 48 px: 10 + 10 to its
        ' text line, then two 14 px steps.
        For n = 0 To 19
            ys = ys + 10

            canGraphic.DrawLine(Pens.Black, 10, ys, 810, ys)

            ys = ys + 10

            ' Each row n has its own label, ml.lpb for 0 up to ml.lpu for 19. The label is centred
            ' on 35.
            If n = 0 Then
                kariText = ml.lpb
            End If
            If n = 1 Then

                kariText = ml.lpc
            End If
            If n = 2 Then

                kariText = ml.lpd
            End If
            If n = 3 Then
                kariText = ml.lpe
            End If
            If n = 4 Then
                kariText = ml.lpf
            End If
            If n = 5 Then
                kariText = ml.lpg
            End If
            If n = 6 Then
                kariText = ml.lph
            End If
            If n = 7 Then
                kariText = ml.lpi
            End If
            If n = 8 Then
                kariText = ml.lpj
            End If
            If n = 9 Then
                kariText = ml.lpk
            End If
            If n = 10 Then
                kariText = ml.lpl
            End If
            If n = 11 Then
                kariText = ml.lpm
            End If
            If n = 12 Then
                kariText = ml.lpn
            End If
            If n = 13 Then
                kariText = ml.lpo
            End If
            If n = 14 Then
                kariText = ml.lpp
            End If
            If n = 15 Then
                kariText = ml.lpq
            End If
            If n = 16 Then
                kariText = ml.lpr
            End If
            If n = 17 Then
                kariText = ml.lps
            End If
            If n = 18 Then
                kariText = ml.lpt
            End If
            If n = 19 Then
                kariText = ml.lpu
            End If

            SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
            xp = 35 - Int(SP.Width / 2)
            Yp = ys - Int(SP.Height / 2)
            canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

            ' The flags are gathered only when the row's KabeYoso(n, 6) is positive and CadData
            ' has rows.
            If KabeYoso(n, 6) > 0 And LineCount > 0 Then        '第三筋違をいれる
                TF(0) = 0
                TF(1) = 0
                TF(2) = 0
                For j = 1 To LineCount
                    If CadData(j, 0) = 4 Then
                        ' Matches rows whose column 10 is 30 and whose column 15 equals n + 1, so
                        ' table row 0 belongs to column-15 value 1.
                        If CadData(j, 10) = 30 And CadData(j, 15) = n + 1 Then
                            If CadData(j, 8) = 1 Then
                                TF(0) = 1
                            ElseIf CadData(j, 8) = 2 Then
                                TF(1) = 1
                            ElseIf CadData(j, 8) = 3 Then
                                TF(2) = 1
                            End If
                        End If
                    End If
                Next j
                ' Built and placed like the flag text of the first table.
                kariText = ""
                If TF(0) = 1 Then
                    kariText = ml.low
                End If
                If TF(1) = 1 Then
                    kariText = kariText & ml.lox
                End If
                If TF(2) = 1 Then
                    kariText = kariText & ml.loy
                End If
                SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
                xp = 740
                Yp = ys - Int(SP.Height / 2)
                canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

            End If

            ' A value of 0 or less shows an empty cell.
            If KabeYoso(n, 6) > 0 Then
                kariText = Format(KabeYoso(n, 6), ml.kfa)
            Else
                kariText = ""
            End If
            SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
            xp = 110 - Int(SP.Width / 2)
            Yp = ys - Int(SP.Height / 2)
            canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

            ' Three sub-lines, from KabeYoso(n, 0), (n, 1) and (n, 2), start left-aligned at x =
            ' 190, and their values from columns 3, 4 and 5 are centred on 660.
            kariText = KabeYoso(n, 0)               '部材名
            SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
            xp = 95 * 2
            Yp = ys - Int(SP.Height / 2)
            canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)
            ' When KabeYoso(n, 9) is 1 and the paired column (10, 11 or 12) is positive, both
            ' numbers are shown. For example, 2 and 1.5 give Format(2) & ml.lpv & Format(1.5) &
            ' ml.lpw.
            If KabeYoso(n, 9) = 1 Then
                If KabeYoso(n, 3) > 0 Then
                    If KabeYoso(n, 10) > 0 Then
                        kariText = Format(KabeYoso(n, 3), ml.kfa) & ml.lpv & Format(KabeYoso(n, 10), ml.kfa) & ml.lpw
                    Else
                        kariText = Format(KabeYoso(n, 3), ml.kfa)
                    End If
                Else
                    kariText = ""
                End If
            Else
                If KabeYoso(n, 3) > 0 Then
                    kariText = Format(KabeYoso(n, 3), ml.kfa)
                Else
                    kariText = ""
                End If
            End If

            SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
            xp = 660 - Int(SP.Width / 2)
            Yp = ys - Int(SP.Height / 2)
            canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

            ' Moves to the second sub-line, 14 px below the row's text line.
            ys = ys + 14

            kariText = KabeYoso(n, 1)               '部材名
            SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
            xp = 95 * 2
            Yp = ys - Int(SP.Height / 2)
            canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)
            If KabeYoso(n, 9) = 1 Then
                If KabeYoso(n, 4) > 0 Then
                    If KabeYoso(n, 11) > 0 Then
                        kariText = Format(KabeYoso(n, 4), ml.kfa) & ml.lpv & Format(KabeYoso(n, 11), ml.kfa) & ml.lpw
                    Else
                        kariText = Format(KabeYoso(n, 4), ml.kfa)
                    End If
                Else
                    kariText = ""
                End If
            Else
                If KabeYoso(n, 4) > 0 Then
                    kariText = Format(KabeYoso(n, 4), ml.kfa)
                Else
                    kariText = ""
                End If
            End If

            SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
            xp = 660 - Int(SP.Width / 2)
            Yp = ys - Int(SP.Height / 2)
            canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

            ' Apart from KabeYoso(n, 9) = 1, a label needs TokusyuKabeNkeisanChk and KabeYoso(n,
            ' 8) above 5; it is ml.lpx when TokusyuKabeHkeisanChk is also set, and ml.lpy
            ' otherwise.
            If KabeYoso(n, 9) = 1 Then
                kariText = ml.lpx
            ElseIf TokusyuKabeHkeisanChk And TokusyuKabeJkeisanChk And TokusyuKabeNkeisanChk And KabeYoso(n, 8) > 5 Then
                kariText = ml.lpx
            ElseIf TokusyuKabeHkeisanChk And TokusyuKabeNkeisanChk And KabeYoso(n, 8) > 5 Then
                kariText = ml.lpx
            ElseIf TokusyuKabeJkeisanChk And TokusyuKabeNkeisanChk And KabeYoso(n, 8) > 5 Then
                kariText = ml.lpy
            ElseIf TokusyuKabeNkeisanChk And KabeYoso(n, 8) > 5 Then
                kariText = ml.lpy
            Else
                ' With no label, ys still advances by 14, so the third sub-line lands at the same
                ' height as on the labelled path.
                ys = ys + 14
                GoTo Zoku
            End If
            SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
            xp = 110 - Int(SP.Width / 2)
            Yp = ys - Int(SP.Height / 2)
            canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

            ys = ys + 14
            ' The conditions match the label choice above, so the column-8 value appears exactly
            ' when a label was drawn by the Tokusyu flags.
            If TokusyuKabeHkeisanChk And TokusyuKabeJkeisanChk And TokusyuKabeNkeisanChk And KabeYoso(n, 8) > 5 Then
                kariText = Format(KabeYoso(n, 8), ml.kfa)
            ElseIf TokusyuKabeHkeisanChk And TokusyuKabeNkeisanChk And KabeYoso(n, 8) > 5 Then
                kariText = Format(KabeYoso(n, 8), ml.kfa)
            ElseIf TokusyuKabeJkeisanChk And TokusyuKabeNkeisanChk And KabeYoso(n, 8) > 5 Then
                kariText = Format(KabeYoso(n, 8), ml.kfa)
            ElseIf TokusyuKabeNkeisanChk And KabeYoso(n, 8) > 5 Then
                kariText = Format(KabeYoso(n, 8), ml.kfa)
            Else
                kariText = ""
            End If
            ' For KabeYoso(n, 9) = 1 the value shown is column 13 instead.
            If KabeYoso(n, 9) = 1 Then
                kariText = Format(Val(KabeYoso(n, 13)), ml.kfa)
            End If

            SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
            xp = 110 - Int(SP.Width / 2)
            Yp = ys - Int(SP.Height / 2)
            canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

' On either path ys is now 28 below the row's text line, so the third sub-line and the value above
' it share one line.
Zoku:
            kariText = KabeYoso(n, 2)               '部材名
            SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
            xp = 95 * 2
            Yp = ys - Int(SP.Height / 2)
            canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)
            If KabeYoso(n, 9) = 1 Then
                If KabeYoso(n, 5) > 0 Then
                    If KabeYoso(n, 12) > 0 Then
                        kariText = Format(KabeYoso(n, 5), ml.kfa) & ml.lpv & Format(KabeYoso(n, 12), ml.kfa) & ml.lpw
                    Else
                        kariText = Format(KabeYoso(n, 5), ml.kfa)
                    End If
                Else
                    kariText = ""
                End If
            Else
                If KabeYoso(n, 5) > 0 Then
                    kariText = Format(KabeYoso(n, 5), ml.kfa)
                Else
                    kariText = ""
                End If
            End If

            SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
            xp = 660 - Int(SP.Width / 2)
            Yp = ys - Int(SP.Height / 2)
            canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)

            ' The ml.lpz mark is centred on 760, in the last column, on the third sub-line.
            If Val(KabeYoso(n, 6)) > 5 And KabeYoso(n, 14) = 1 Then
                kariText = ml.lpz
                SP = canGraphic.MeasureString(kariText, SetFont, 1000, SFmt)
                xp = 380 * 2 - Int(SP.Width / 2)
                Yp = ys - Int(SP.Height / 2)
                canGraphic.DrawString(kariText, SetFont, Brushes.Black, xp, Yp)


            End If

        Next n

        ' Closes the second table; its dividers run from the second table's ys2.
        ys = ys + 10

        canGraphic.DrawLine(Pens.Black, 10, ys, 810, ys)
        canGraphic.DrawLine(Pens.Black, 10, ys2, 10, ys)
        canGraphic.DrawLine(Pens.Black, 60, ys2, 60, ys)
        canGraphic.DrawLine(Pens.Black, 160, ys2, 160, ys)
        canGraphic.DrawLine(Pens.Black, 610, ys2, 610, ys)
        canGraphic.DrawLine(Pens.Black, 710, ys2, 710, ys)
        canGraphic.DrawLine(Pens.Black, 810, ys2, 810, ys)
Loopend:

        ' The control is cut to the height actually used. On the longest path this is the 2510 px
        ' of the bitmap; a shorter sheet hides the rest of it.
        PictureBox1.Height = ys + 20

    End Sub


End Class
