' Prints a two-part wall specification table onto a Graphics surface for the insatu form. The one
' method first scans mh.CadData entries whose column 0 is 4. It gathers up to 30 distinct
' combinations of columns 9, 10 and 11 into mh.KabeSiyoDB and flags which of levels 1 to 3 (column
' 8) each combination appears on. It then prints up to ten of them in ascending order of their
' column 9 value, skipping any whose value and six text lines repeat an earlier printed row. When
' Check特殊壁仕様一覧 is ticked, a second fixed ten-row table built from mh.KabeYoso follows below.
' Everything is positioned from mh.PLeft across a 180-unit width, with a running y cursor that
' starts at mh.PTop.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices.Marshal


Partial Public Class insatu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Scratch string shared across the class; this method overwrites it for every piece of text it
    ''' draws, so it holds nothing meaningful between calls.
    ''' </summary>
    Private textstr As String
    ''' <summary>
    ''' Compared with 1, 2 and 3 at the end of the drawing method to pick index 0, 1 or 2 of
    ''' mh.Bairiitu50upChk; any other value suppresses the closing note.
    ''' </summary>
    Private kuti As Single

    ''' <summary>
    ''' Draws both tables onto aa and updates mh.KabeSiyoCount, mh.KabeSiyoDB, mh.KabeSiyoDBichi and
    ''' mh.MMM along the way. Each table is followed by a frame whose vertical rules run from the
    ''' saved table top (ibc) down to the final cursor (ck). Any runtime error aborts the drawing
    ''' and prints a large gray message; whatever was drawn before the error stays on the page.
    ''' </summary>
    Private Sub 耐力壁仕様表描画(ByVal aa As System.Drawing.Graphics)
        Dim sc As Integer
        Dim ck As Single
        Dim ibc As Single
        Dim mc As Object
        Dim dc As Object
        Dim i As Integer
        Dim j As Integer
        ' Pen width is changed before each group of lines: 0.3 for the outer frame and 0.1 for
        ' inner rules.
        Dim pen1 As New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim font1 As Font
        Dim fsize As Single
        Dim Brush1 As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim PX As Single
        Dim pY As Single
        ' The default StringFormat with a layout width of 3000 or 5000 is used only to measure
        ' text height and width; the wide limit keeps single lines from wrapping.
        Dim sf As New StringFormat()


        fsize = 9
        font1 = New Font(mh.InsatuFont, fsize, FontStyle.Regular)
        Dim strsize As SizeF
        Dim sikiichi As Single
        Dim fuku As Integer
        Dim k As Integer
        Dim kabeayakabei As String
        Dim ibck As Integer
        kabeayakabei = ""
        k = 0
        ibck = 0
        ' Holds one row per printed spec: the value in column 0 and the six KabeSiyoList strings
        ' in columns 1 to 6. Rows 1 to ibck are compared against each new candidate to suppress
        ' duplicates.
        Dim wakustr(50, 6) As String
        Dim ichi1c As Integer
        Dim maxtyu As Integer
        maxtyu = 0

        sc = 0
        ' Per-row flags for levels 1, 2 and 3 in the second table, reset to 0 before each row that
        ' needs them.
        Dim ytb() As Object
        ReDim ytb(2)

        ' From here on, any runtime error jumps to label 1800. That handler draws the error text
        ' and returns without finishing the table.
        On Error GoTo 1800
        For i = 0 To 50
            For j = 0 To 6
                wakustr(i, j) = ""
            Next
        Next
        ' Because mc is set to 0 here, the sort-state initialisation before the row loop always
        ' runs.
        mc = 0

        ' The count and level flags live in mh and persist between calls, so they are cleared
        ' before being rebuilt. This keeps stale entries from a previous print out of the table.
        mh.KabeSiyoCount = 0
        dc = 0

        For i = 0 To 50
            For j = 0 To 2
                mh.KabeSiyoDBichi(i, j) = 0
            Next
        Next


        ' First pass: collects distinct (column 9, 10, 11) triples from entries of kind 4 into
        ' KabeSiyoDB rows 1 to KabeSiyoCount. An entry already present jumps to 1123, which only
        ' closes the If, so it adds nothing.
        For i = 1 To mh.LineCount
            If mh.CadData(i, 0) = 4 Then
                If mh.KabeSiyoCount > 0 Then
                    For j = 1 To mh.KabeSiyoCount
                        If (mh.KabeSiyoDB(j, 0) = mh.CadData(i, 9) And mh.KabeSiyoDB(j, 1) = mh.CadData(i, 10) And mh.KabeSiyoDB(j, 2) = mh.CadData(i, 11)) Then GoTo 1123
                    Next
                End If
                textstr = mh.CadData(i, 10)
                ' Entries whose column 10 equals ml.kqp() and whose column 15 is positive are left
                ' out of this table entirely.
                If textstr = ml.kqp() And Val(mh.CadData(i, 15)) > 0 Then Continue For
                mh.KabeSiyoCount = mh.KabeSiyoCount + 1
                ' Capacity is 30. When a 31st distinct triple appears, the count is pulled back to
                ' 30 and the scan stops, so later entries never reach the table.
                If mh.KabeSiyoCount > 30 Then
                    mh.KabeSiyoCount = 30
                    Exit For
                End If
                mh.KabeSiyoDB(mh.KabeSiyoCount, 0) = mh.CadData(i, 9)
                mh.KabeSiyoDB(mh.KabeSiyoCount, 1) = mh.CadData(i, 10)
                mh.KabeSiyoDB(mh.KabeSiyoCount, 2) = mh.CadData(i, 11)
1123:


            End If
        Next i

        ' Second pass: for every kind-4 entry, sets KabeSiyoDBichi(j, column 8 − 1) on the
        ' matching spec row. For example, an entry on level 2 sets column 1. Column 8 values other
        ' than 1 to 3 flag nothing.
        If mh.KabeSiyoCount = 0 Then
        Else
            For i = 1 To mh.LineCount
                If mh.CadData(i, 0) = 4 Then
                    For j = 1 To mh.KabeSiyoCount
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
            Next i
        End If

        fsize = 12
        font1 = New Font(mh.InsatuFont, fsize, FontStyle.Regular)
        textstr = ml.lot()
        strsize = aa.MeasureString(textstr, font1, 3000, sf)
        ' Centres the title in the 180-unit width. A 40-unit-wide title gives PX = PLeft + (180 −
        ' 40) / 2 = PLeft + 70.
        PX = mh.PLeft + (180 - strsize.Width) / 2
        pY = mh.PTop + 2
        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)

        fsize = 8
        font1 = New Font(mh.InsatuFont, fsize, FontStyle.Regular)
        pen1.Width = 0.1
        ck = mh.PTop + 10
        ' ibc remembers the table's top edge so the vertical rules drawn after the rows can start
        ' there.
        ibc = ck
        pen1.Width = 0.3
        aa.DrawLine(pen1, mh.PLeft, ck, mh.PLeft + 180, ck)
        pen1.Width = 0.1
        ck = ck + 3
        textstr = ml.kmz()
        strsize = aa.MeasureString(textstr, font1, 5000, sf)
        ' Header labels are centred at 17.5, 72.5, 127.5 and 162.5. These are the midpoints
        ' between the column rules drawn later at 0, 35, 110, 145 and 180; for example, (110 +
        ' 145) / 2 = 127.5.
        PX = mh.PLeft + 17.5 - strsize.Width / 2
        pY = ck - strsize.Height / 2
        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
        textstr = ml.lii()
        strsize = aa.MeasureString(textstr, font1, 5000, sf)
        PX = mh.PLeft + 72.5 - strsize.Width / 2
        pY = ck - strsize.Height / 2
        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
        ' The third header label, like the rule at 110 and the KabeSiyoList text, only appears
        ' when Radio軸組工法 is checked.
        If My.Forms.maincad.Radio軸組工法.Checked = True Then
            textstr = ml.lou()
            strsize = aa.MeasureString(textstr, font1, 5000, sf)
            PX = mh.PLeft + 127.5 - strsize.Width / 2
            pY = ck - strsize.Height / 2
            aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
        End If
        textstr = ml.lov()
        strsize = aa.MeasureString(textstr, font1, 5000, sf)
        PX = mh.PLeft + 162.5 - strsize.Width / 2
        pY = ck - strsize.Height / 2
        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)

        sc = 0

        ' Sort state: sikiichi is the value currently being sought, starting at 0.5. fuku is the
        ' last KabeSiyoDB row taken, and the search resumes after it.
        If mc = 0 Then
            sikiichi = 0.5
            fuku = 0
            k = 0
            ibck = 0
            maxtyu = 1
        End If

        ' Each pass picks the next spec in order. It looks after row fuku for a column 0 equal to
        ' sikiichi. If none is found, it raises sikiichi by 0.5, restarts from row 1, and gives up
        ' at 5.5. With values 1.0, 0.5, 1.0 in rows 1 to 3, the order is row 2, row 1, row 3.
        ' Values outside 0.5 to 5.0, or not on a 0.5 step, are never printed.
        For i = 1 To mh.KabeSiyoCount
1111:
            For j = 1 + fuku To mh.KabeSiyoCount
                If mh.KabeSiyoDB(j, 0) = sikiichi Then
                    fuku = j
                    ' mh.MMM carries the chosen row index to mh.SujikaiSiyoHyoji.
                    mh.MMM = j
                    GoTo 2222
                End If
            Next
            sikiichi = sikiichi + 0.5
            fuku = 0
            If sikiichi = 5.5 Then Exit For
            GoTo 1111


2222:

            ' mh.KabeSiyoList is read immediately after this call, for both the duplicate check
            ' and the drawn text, so the call must stay after MMM is set.
            mh.SujikaiSiyoHyoji()

            ' A spec whose value and all six text lines equal an already printed row is skipped
            ' via 1817. k counts these skips. The skip still consumes one pass of the i loop but
            ' does not advance sc, the printed-row count.
            If ibck <> 0 Then
                For ichi1c = 1 To ibck
                    If wakustr(ichi1c, 0) = mh.KabeSiyoDB(fuku, 0) And wakustr(ichi1c, 1) = mh.KabeSiyoList(0, 0) And wakustr(ichi1c, 2) = mh.KabeSiyoList(0, 1) And wakustr(ichi1c, 3) = mh.KabeSiyoList(1, 0) And wakustr(ichi1c, 4) = mh.KabeSiyoList(1, 1) And wakustr(ichi1c, 5) = mh.KabeSiyoList(2, 0) And wakustr(ichi1c, 6) = mh.KabeSiyoList(2, 1) Then
                        k = k + 1
                        GoTo 1817
                    End If
                Next ichi1c
            End If
            ibck = ibck + 1
            wakustr(ibck, 0) = mh.KabeSiyoDB(fuku, 0)
            wakustr(ibck, 1) = mh.KabeSiyoList(0, 0)
            wakustr(ibck, 2) = mh.KabeSiyoList(0, 1)
            wakustr(ibck, 3) = mh.KabeSiyoList(1, 0)
            wakustr(ibck, 4) = mh.KabeSiyoList(1, 1)
            wakustr(ibck, 5) = mh.KabeSiyoList(2, 0)
            wakustr(ibck, 6) = mh.KabeSiyoList(2, 1)
            ' Each printed row starts with a separator 2 units below the previous text. Its first
            ' text line is centred 3 units below that separator.
            ck = ck + 2


            aa.DrawLine(pen1, mh.PLeft, ck, mh.PLeft + 180, ck)
            ck = ck + 3

            fsize = 8
            font1 = New Font(mh.InsatuFont, fsize, FontStyle.Regular)


            textstr = Format(mh.KabeSiyoDB(fuku, 0), ml.kfa())
            strsize = aa.MeasureString(textstr, font1, 5000, sf)
            PX = mh.PLeft + 17.5 - strsize.Width / 2
            pY = ck - strsize.Height / 2
            aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)

            textstr = ""

            ' The level marks are concatenated in level order 1, 2, 3 and drawn left-aligned at
            ' 158 rather than centred.
            If mh.KabeSiyoDBichi(fuku, 0) = 1 Then textstr = ml.low()
            If mh.KabeSiyoDBichi(fuku, 1) = 1 Then textstr = textstr + ml.lox()
            If mh.KabeSiyoDBichi(fuku, 2) = 1 Then textstr = textstr + ml.loy()

            strsize = aa.MeasureString(textstr, font1, 5000, sf)
            PX = mh.PLeft + 158
            pY = ck - strsize.Height / 2
            aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)

            ' In this mode each row has three text lines spaced 3 units apart. Column 0 strings
            ' are left-aligned at 45 and column 1 strings are centred at 127.5. The row is 2 + 3 +
            ' 3 + 3 = 11 units tall, which matches the padding rows below.
            If My.Forms.maincad.Radio軸組工法.Checked = True Then

                textstr = mh.KabeSiyoList(0, 0)
                If textstr <> "" Then
                    strsize = aa.MeasureString(textstr, font1, 5000, sf)
                    PX = mh.PLeft + 45
                    pY = ck - strsize.Height / 2
                    aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                End If

                ' When none of the three column 1 strings has text, the first line shows the
                ' formatted spec value in the 127.5 column instead.
                If mh.KabeSiyoList(0, 1) = "" And mh.KabeSiyoList(1, 1) = "" And mh.KabeSiyoList(2, 1) = "" Then
                    textstr = Format(mh.KabeSiyoDB(fuku, 0), ml.kfa())
                Else
                    textstr = mh.KabeSiyoList(0, 1)
                End If


                If textstr <> "" Then
                    strsize = aa.MeasureString(textstr, font1, 5000, sf)
                    PX = mh.PLeft + 127.5 - strsize.Width / 2
                    pY = ck - strsize.Height / 2
                    aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                End If
                ck = ck + 3

                textstr = mh.KabeSiyoList(1, 0)
                If textstr <> "" Then
                    strsize = aa.MeasureString(textstr, font1, 5000, sf)
                    PX = mh.PLeft + 45
                    pY = ck - strsize.Height / 2
                    aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                End If


                textstr = mh.KabeSiyoList(1, 1)
                If textstr <> "" Then
                    strsize = aa.MeasureString(textstr, font1, 5000, sf)
                    PX = mh.PLeft + 127.5 - strsize.Width / 2
                    pY = ck - strsize.Height / 2
                    aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                End If

                ck = ck + 3

                textstr = mh.KabeSiyoList(2, 0)
                If textstr <> "" Then
                    strsize = aa.MeasureString(textstr, font1, 5000, sf)
                    PX = mh.PLeft + 45
                    pY = ck - strsize.Height / 2
                    aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                End If


                textstr = mh.KabeSiyoList(2, 1)
                If textstr <> "" Then
                    strsize = aa.MeasureString(textstr, font1, 5000, sf)
                    PX = mh.PLeft + 127.5 - strsize.Width / 2
                    pY = ck - strsize.Height / 2
                    aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                End If


            Else

                ' Picks the WakuKabeSiyoList entry at index value × 2 − 1, so 0.5 maps to 0 and 5
                ' maps to 9.
                If mh.KabeSiyoDB(fuku, 0) = 0.5 Then
                    textstr = mh.WakuKabeSiyoList(0)
                ElseIf mh.KabeSiyoDB(fuku, 0) = 1 Then
                    textstr = mh.WakuKabeSiyoList(1)
                ElseIf mh.KabeSiyoDB(fuku, 0) = 1.5 Then
                    textstr = mh.WakuKabeSiyoList(2)
                ElseIf mh.KabeSiyoDB(fuku, 0) = 2 Then
                    textstr = mh.WakuKabeSiyoList(3)
                ElseIf mh.KabeSiyoDB(fuku, 0) = 2.5 Then
                    textstr = mh.WakuKabeSiyoList(4)
                ElseIf mh.KabeSiyoDB(fuku, 0) = 3 Then
                    textstr = mh.WakuKabeSiyoList(5)
                ElseIf mh.KabeSiyoDB(fuku, 0) = 3.5 Then
                    textstr = mh.WakuKabeSiyoList(6)
                ElseIf mh.KabeSiyoDB(fuku, 0) = 4 Then
                    textstr = mh.WakuKabeSiyoList(7)
                ElseIf mh.KabeSiyoDB(fuku, 0) = 4.5 Then
                    textstr = mh.WakuKabeSiyoList(8)
                ElseIf mh.KabeSiyoDB(fuku, 0) = 5 Then
                    textstr = mh.WakuKabeSiyoList(9)
                End If

                PX = mh.PLeft + 45
                ' No measurement is taken here; the vertical centring uses the height last
                ' measured, which is that of the level-mark text.
                pY = ck - strsize.Height / 2
                aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                ' Advancing 6 after the initial 2 + 3 keeps this row at the same 11-unit height as
                ' the other mode.
                ck = ck + 6
            End If
            sc = sc + 1
            ' At most ten spec rows are printed, even if more distinct specs were collected.
            If sc = 10 Then Exit For
1817:

        Next


        ck = ck + 2
        aa.DrawLine(pen1, mh.PLeft, ck, mh.PLeft + 180, ck)

        ' Pads the table with empty 11-unit rows so it always occupies ten row slots. For example,
        ' sc = 3 adds 7 lines and moves ck down 77 units.
        If sc < 10 Then
            For j = 1 To 10 - sc
                ck = ck + 11
                aa.DrawLine(pen1, mh.PLeft, ck, mh.PLeft + 180, ck)
            Next
        End If

        ' Draws the outer frame from ibc to ck in the heavier pen, then the inner column rules at
        ' 35, 110 (only in Radio軸組工法 mode) and 145.
        pen1.Width = 0.3
        aa.DrawLine(pen1, mh.PLeft, ck, mh.PLeft + 180, ck)
        aa.DrawLine(pen1, mh.PLeft, ibc, mh.PLeft, ck)
        aa.DrawLine(pen1, mh.PLeft + 180, ibc, mh.PLeft + 180, ck)
        pen1.Width = 0.1
        aa.DrawLine(pen1, mh.PLeft + 35, ibc, mh.PLeft + 35, ck)
        If My.Forms.maincad.Radio軸組工法.Checked = True Then
            aa.DrawLine(pen1, mh.PLeft + 110, ibc, mh.PLeft + 110, ck)
        End If
        aa.DrawLine(pen1, mh.PLeft + 145, ibc, mh.PLeft + 145, ck)

        ' The second table is drawn only when Check特殊壁仕様一覧 is ticked; otherwise drawing ends after
        ' the first frame.
        If Check特殊壁仕様一覧.Checked = False Then
            Exit Sub
        End If

        fsize = 12
        font1 = New Font(mh.InsatuFont, fsize, FontStyle.Regular)
        textstr = ml.loz()
        strsize = aa.MeasureString(textstr, font1, 3000, sf)
        PX = mh.PLeft + (180 - strsize.Width) / 2
        pY = ck + 9
        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)

        fsize = 8
        font1 = New Font(mh.InsatuFont, fsize, FontStyle.Regular)
        pen1.Width = 0.1
        ' The second title sits 9 units below the first table, and the new table top is 17 units
        ' below it. ibc is reused for this table's frame.
        ck = ck + 17
        ibc = ck
        pen1.Width = 0.3
        aa.DrawLine(pen1, mh.PLeft, ck, mh.PLeft + 180, ck)
        pen1.Width = 0.1
        ck = ck + 3
        textstr = ml.oae()
        strsize = aa.MeasureString(textstr, font1, 5000, sf)
        ' Header centres 7.5, 27.5, 90, 150 and 170 are the midpoints of the rules at 0, 15, 40,
        ' 140, 160 and 180 drawn after the rows.
        PX = mh.PLeft + 7.5 - strsize.Width / 2
        pY = ck - strsize.Height / 2
        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
        textstr = ml.kmz()
        strsize = aa.MeasureString(textstr, font1, 5000, sf)
        PX = mh.PLeft + 27.5 - strsize.Width / 2
        pY = ck - strsize.Height / 2
        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
        textstr = ml.lii()
        strsize = aa.MeasureString(textstr, font1, 5000, sf)
        PX = mh.PLeft + 90 - strsize.Width / 2
        pY = ck - strsize.Height / 2
        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
        textstr = ml.lou()
        strsize = aa.MeasureString(textstr, font1, 5000, sf)
        PX = mh.PLeft + 150 - strsize.Width / 2
        pY = ck - strsize.Height / 2
        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
        textstr = ml.lov()
        strsize = aa.MeasureString(textstr, font1, 5000, sf)
        PX = mh.PLeft + 170 - strsize.Width / 2
        pY = ck - strsize.Height / 2
        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)

        ' Always ten rows, i = 0 to 9. Each row's label in the first column comes from a fixed ml
        ' string chosen by i.
        For i = 0 To 9
            ck = ck + 2
            aa.DrawLine(pen1, mh.PLeft, ck, mh.PLeft + 180, ck)
            ck = ck + 3
            If i = 0 Then
                textstr = ml.lpb()
            End If
            If i = 1 Then
                textstr = ml.lpc()
            End If
            If i = 2 Then
                textstr = ml.lpd()
            End If
            If i = 3 Then
                textstr = ml.lpe()
            End If
            If i = 4 Then
                textstr = ml.lpf()
            End If
            If i = 5 Then
                textstr = ml.lpg()
            End If
            If i = 6 Then
                textstr = ml.lph()
            End If
            If i = 7 Then
                textstr = ml.lpi()
            End If
            If i = 8 Then
                textstr = ml.lpj()
            End If
            If i = 9 Then
                textstr = ml.lpk()
            End If

            strsize = aa.MeasureString(textstr, font1, 5000, sf)
            PX = mh.PLeft + 7.5 - strsize.Width / 2
            pY = ck - strsize.Height / 2
            aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)

            ' Level marks for row i come from kind-4 entries whose column 10 is 30 and whose
            ' column 15 equals i + 1. For example, row 0 matches column 15 = 1. They are computed
            ' only when the row has a positive KabeYoso(i, 6) and the document has entries.
            If mh.KabeYoso(i, 6) > 0 And mh.LineCount > 0 Then
                ytb(0) = 0
                ytb(1) = 0
                ytb(2) = 0
                For j = 1 To mh.LineCount
                    If mh.CadData(j, 0) = 4 Then
                        If mh.CadData(j, 10) = 30 And mh.CadData(j, 15) = i + 1 Then
                            If mh.CadData(j, 8) = 1 Then
                                ytb(0) = 1
                            ElseIf mh.CadData(j, 8) = 2 Then
                                ytb(1) = 1
                            ElseIf mh.CadData(j, 8) = 3 Then
                                ytb(2) = 1
                            End If
                        End If
                    End If
                Next
                textstr = ""
                If ytb(0) = 1 Then
                    textstr = ml.low()
                End If
                If ytb(1) = 1 Then
                    textstr = textstr + ml.lox()
                End If
                If ytb(2) = 1 Then
                    textstr = textstr + ml.loy()
                End If
                strsize = aa.MeasureString(textstr, font1, 5000, sf)
                PX = mh.PLeft + 165.5
                pY = ck - strsize.Height / 2
                aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
            End If

            ' The value cell has three forms. The first applies when column 8 exceeds 5, column 9
            ' is 0 and both mh.TokusyuKabeNkeisanChk and mh.Nchi50upChk are set. The second
            ' applies when column 9 is 1, column 6 is below column 13 and mh.Nchi50upChk is set.
            ' Both forms stack column 6, a 6-point note at +3, and column 8 or column 13 at +6.
            ' Otherwise only column 6 is drawn.
            If Val(mh.KabeYoso(i, 6)) > 0 Then

                If mh.TokusyuKabeNkeisanChk = True And Val(mh.KabeYoso(i, 8)) > 5 And mh.Nchi50upChk = True And Val(mh.KabeYoso(i, 9)) = 0 Then
                    textstr = Format(Val(mh.KabeYoso(i, 6)), ml.kfa())
                    strsize = aa.MeasureString(textstr, font1, 5000, sf)
                    PX = mh.PLeft + 27.5 - strsize.Width / 2
                    pY = ck - strsize.Height / 2
                    aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                    fsize = 6
                    font1 = New Font(mh.InsatuFont, fsize, FontStyle.Regular)
                    ' Note choice: both the 偏心率 conditions and the 壁率比 conditions hold → Πи/Πй;
                    ' only the 偏心率 set → Πк/Πл; only the 壁率比 set → Πм/Πн. The second of each pair
                    ' is used when Radio軸組工法 is unchecked. In the fallback, ml.oil() is drawn only
                    ' in Radio軸組工法 mode.
                    If mh.TokusyuKabeHkeisanChk = True And mh.TokusyuKabeJkeisanChk = True And Check偏心率.Checked = True And Check壁率比.Checked = True And (mh.Bairiitu50upChk(0) Or mh.Bairiitu50upChk(1) Or mh.Bairiitu50upChk(2)) And (mh.Jusoku50upChk(0) Or mh.Jusoku50upChk(1) Or mh.Jusoku50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked = True Then
                            textstr = ml.Πи()
                        Else
                            textstr = ml.Πй()
                        End If
                        strsize = aa.MeasureString(textstr, font1, 5000, sf)
                        PX = mh.PLeft + 27.5 - strsize.Width / 2
                        pY = ck + 3 - strsize.Height / 2
                        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                    ElseIf mh.TokusyuKabeHkeisanChk = True And Check偏心率.Checked = True And (mh.Bairiitu50upChk(0) Or mh.Bairiitu50upChk(1) Or mh.Bairiitu50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked = True Then
                            textstr = ml.Πк()
                        Else
                            textstr = ml.Πл()
                        End If
                        strsize = aa.MeasureString(textstr, font1, 5000, sf)
                        PX = mh.PLeft + 27.5 - strsize.Width / 2
                        pY = ck + 3 - strsize.Height / 2
                        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                    ElseIf mh.TokusyuKabeJkeisanChk = True And Check壁率比.Checked = True And (mh.Jusoku50upChk(0) Or mh.Jusoku50upChk(1) Or mh.Jusoku50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked = True Then
                            textstr = ml.Πм()
                        Else
                            textstr = ml.Πн()
                        End If
                        strsize = aa.MeasureString(textstr, font1, 5000, sf)
                        PX = mh.PLeft + 27.5 - strsize.Width / 2
                        pY = ck + 3 - strsize.Height / 2
                        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                    Else
                        If My.Forms.maincad.Radio軸組工法.Checked = True Then
                            textstr = ml.oil()
                            strsize = aa.MeasureString(textstr, font1, 5000, sf)
                            PX = mh.PLeft + 27.5 - strsize.Width / 2
                            pY = ck + 3 - strsize.Height / 2
                            aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                        End If
                    End If
                    ' Restores the 8-point font, because the text lines and numbers drawn later in
                    ' this row reuse font1.
                    fsize = 8
                    font1 = New Font(mh.InsatuFont, fsize, FontStyle.Regular)
                    textstr = Format(Val(mh.KabeYoso(i, 8)), ml.kfa())
                    strsize = aa.MeasureString(textstr, font1, 5000, sf)
                    PX = mh.PLeft + 27.5 - strsize.Width / 2
                    pY = ck + 6 - strsize.Height / 2
                    aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                ElseIf Val(mh.KabeYoso(i, 9)) = 1 And Val(mh.KabeYoso(i, 6)) < Val(mh.KabeYoso(i, 13)) And mh.Nchi50upChk = True Then
                    textstr = Format(Val(mh.KabeYoso(i, 6)), ml.kfa())
                    strsize = aa.MeasureString(textstr, font1, 5000, sf)
                    PX = mh.PLeft + 27.5 - strsize.Width / 2
                    pY = ck - strsize.Height / 2
                    aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                    fsize = 6
                    font1 = New Font(mh.InsatuFont, fsize, FontStyle.Regular)
                    If mh.TokusyuKabeHkeisanChk = True And mh.TokusyuKabeJkeisanChk = True And Check偏心率.Checked = True And Check壁率比.Checked = True And (mh.Bairiitu50upChk(0) Or mh.Bairiitu50upChk(1) Or mh.Bairiitu50upChk(2)) And (mh.Jusoku50upChk(0) Or mh.Jusoku50upChk(1) Or mh.Jusoku50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked = True Then
                            textstr = ml.Πи()
                        Else
                            textstr = ml.Πй()
                        End If
                        strsize = aa.MeasureString(textstr, font1, 5000, sf)
                        PX = mh.PLeft + 27.5 - strsize.Width / 2
                        pY = ck + 3 - strsize.Height / 2
                        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                    ElseIf mh.TokusyuKabeHkeisanChk = True And Check偏心率.Checked = True And (mh.Bairiitu50upChk(0) Or mh.Bairiitu50upChk(1) Or mh.Bairiitu50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked = True Then
                            textstr = ml.Πк()
                        Else
                            textstr = ml.Πл()
                        End If
                        strsize = aa.MeasureString(textstr, font1, 5000, sf)
                        PX = mh.PLeft + 27.5 - strsize.Width / 2
                        pY = ck + 3 - strsize.Height / 2
                        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                    ElseIf mh.TokusyuKabeJkeisanChk = True And Check壁率比.Checked = True And (mh.Jusoku50upChk(0) Or mh.Jusoku50upChk(1) Or mh.Jusoku50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked = True Then
                            textstr = ml.Πм()
                        Else
                            textstr = ml.Πн()
                        End If
                        strsize = aa.MeasureString(textstr, font1, 5000, sf)
                        PX = mh.PLeft + 27.5 - strsize.Width / 2
                        pY = ck + 3 - strsize.Height / 2
                        aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                    Else
                        If My.Forms.maincad.Radio軸組工法.Checked = True Then
                            textstr = ml.oil()
                            strsize = aa.MeasureString(textstr, font1, 5000, sf)
                            PX = mh.PLeft + 27.5 - strsize.Width / 2
                            pY = ck + 3 - strsize.Height / 2
                            aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                        End If
                    End If
                    fsize = 8
                    font1 = New Font(mh.InsatuFont, fsize, FontStyle.Regular)
                    textstr = Format(Val(mh.KabeYoso(i, 13)), ml.kfa())
                    strsize = aa.MeasureString(textstr, font1, 5000, sf)
                    PX = mh.PLeft + 27.5 - strsize.Width / 2
                    pY = ck + 6 - strsize.Height / 2
                    aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                Else
                    textstr = Format(Val(mh.KabeYoso(i, 6)), ml.kfa())
                    strsize = aa.MeasureString(textstr, font1, 5000, sf)
                    PX = mh.PLeft + 27.5 - strsize.Width / 2
                    pY = ck - strsize.Height / 2
                    aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
                End If
            Else
                textstr = ""
            End If

            ' Three text lines from KabeYoso columns 0, 1 and 2 are left-aligned at 45 and spaced
            ' 3 units apart. Each is paired with its number from column 3, 4 or 5, centred at 150.
            textstr = mh.KabeYoso(i, 0)
            If textstr <> "" Then
                strsize = aa.MeasureString(textstr, font1, 5000, sf)
                PX = mh.PLeft + 45
                pY = ck - strsize.Height / 2
                aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
            End If

            If Val(mh.KabeYoso(i, 3)) > 0 Then
                textstr = Format(Val(mh.KabeYoso(i, 3)), ml.kfa())
                ' When column 9 is 1 and the companion column (10, 11 or 12) is positive, the
                ' companion number is appended to the shown number, wrapped by the ml.oim() and
                ' ml.lpw() strings.
                If Val(mh.KabeYoso(i, 9)) = 1 And Val(mh.KabeYoso(i, 10)) > 0 Then
                    textstr = textstr + ml.oim() + Format(Val(mh.KabeYoso(i, 10)), ml.kfa()) + ml.lpw()
                End If
                strsize = aa.MeasureString(textstr, font1, 5000, sf)
                PX = mh.PLeft + 150 - strsize.Width / 2
                pY = ck - strsize.Height / 2
                aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
            End If

            ' With the separator offset, each row here also spans 2 + 3 + 3 + 3 = 11 units, so the
            ' ten rows total 110 units.
            ck = ck + 3
            textstr = mh.KabeYoso(i, 1)
            If textstr <> "" Then
                strsize = aa.MeasureString(textstr, font1, 5000, sf)
                PX = mh.PLeft + 45
                pY = ck - strsize.Height / 2
                aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
            End If

            If Val(mh.KabeYoso(i, 4)) > 0 Then
                textstr = Format(Val(mh.KabeYoso(i, 4)), ml.kfa())
                If Val(mh.KabeYoso(i, 9)) = 1 And Val(mh.KabeYoso(i, 11)) > 0 Then
                    textstr = textstr + ml.oim() + Format(Val(mh.KabeYoso(i, 11)), ml.kfa()) + ml.lpw()
                End If
                strsize = aa.MeasureString(textstr, font1, 5000, sf)
                PX = mh.PLeft + 150 - strsize.Width / 2
                pY = ck - strsize.Height / 2
                aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
            End If

            ck = ck + 3
            textstr = mh.KabeYoso(i, 2)
            If textstr <> "" Then
                strsize = aa.MeasureString(textstr, font1, 5000, sf)
                PX = mh.PLeft + 45
                pY = ck - strsize.Height / 2
                aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
            End If

            If Val(mh.KabeYoso(i, 5)) > 0 Then
                textstr = Format(Val(mh.KabeYoso(i, 5)), ml.kfa())
                If Val(mh.KabeYoso(i, 9)) = 1 And Val(mh.KabeYoso(i, 12)) > 0 Then
                    textstr = textstr + ml.oim() + Format(Val(mh.KabeYoso(i, 12)), ml.kfa()) + ml.lpw()
                End If
                strsize = aa.MeasureString(textstr, font1, 5000, sf)
                PX = mh.PLeft + 150 - strsize.Width / 2
                pY = ck - strsize.Height / 2
                aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
            End If

        Next

        ' Closes the second table with a heavy frame from its own ibc to ck, then the light column
        ' rules at 15, 40, 140 and 160.
        ck = ck + 2
        pen1.Width = 0.3
        aa.DrawLine(pen1, mh.PLeft, ck, mh.PLeft + 180, ck)
        aa.DrawLine(pen1, mh.PLeft, ibc, mh.PLeft, ck)
        aa.DrawLine(pen1, mh.PLeft + 180, ibc, mh.PLeft + 180, ck)
        pen1.Width = 0.1
        aa.DrawLine(pen1, mh.PLeft + 15, ibc, mh.PLeft + 15, ck)
        aa.DrawLine(pen1, mh.PLeft + 40, ibc, mh.PLeft + 40, ck)
        aa.DrawLine(pen1, mh.PLeft + 140, ibc, mh.PLeft + 140, ck)
        aa.DrawLine(pen1, mh.PLeft + 160, ibc, mh.PLeft + 160, ck)


        ' The closing note is drawn only when kuti selects a level (1, 2 or 3) whose
        ' mh.Bairiitu50upChk entry is set and mh.TokusyuKabeHkeisanChk is on. It is right-aligned
        ' to the table's right edge, 3 units below the frame.
        If (kuti = 1 And mh.TokusyuKabeHkeisanChk = True And mh.Bairiitu50upChk(0) = True) OrElse (kuti = 2 And mh.TokusyuKabeHkeisanChk = True And mh.Bairiitu50upChk(1) = True) OrElse (kuti = 3 And mh.TokusyuKabeHkeisanChk = True And mh.Bairiitu50upChk(2) = True) Then
            ck = ck + 3
            textstr = ml.Πо()
            strsize = aa.MeasureString(textstr, font1, 3000, sf)
            PX = mh.PLeft + 180 - strsize.Width
            pY = ck - strsize.Height / 2
            aa.DrawString(textstr, font1, System.Drawing.Brushes.Black, PX, pY)
        End If

        ' Returns before label 1800 so the normal path never falls into the error drawing.
        Exit Sub

1800:   '    エラー
        fsize = 72
        ' The error text is drawn in 72-point bold gray. It is centred horizontally on the
        ' absolute x of 105 rather than on mh.PLeft, and vertically on mh.PTop + 140.
        font1 = New Font(ml.Ό(), fsize, FontStyle.Bold)
        textstr = ml.nxn()
        strsize = aa.MeasureString(textstr, font1, 5000, sf)
        PX = 105 - strsize.Width / 2
        pY = mh.PTop + 140 - (strsize.Height) / 2
        aa.DrawString(textstr, font1, System.Drawing.Brushes.Gray, PX, pY)
        Exit Sub


    End Sub

End Class
