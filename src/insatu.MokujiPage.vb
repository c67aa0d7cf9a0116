' Draws the table-of-contents page of the printout onto the Graphics passed to 目次描画, working in
' millimetres. It first sets the margins in ma.mh.PLeft and ma.mh.PTop from the printable offset,
' then prints a header block and a centred title, and then walks the section check boxes in a
' fixed order. Each checked section gets one row: its title at PLeft + 40 mm and its first page
' number right-aligned at PLeft + 150 mm, 10 mm below the previous row, whose position is held in
' bqx. A running counter k starts at 1 and grows by the number of pages each section is predicted
' to take, so every printed number depends on all the sections above it. Along the way it writes
' shared state: the margins, the table in ma.mh.KabeSiyoDB, ma.mh.JikuHyoji, the items of
' ListBox1, and the fields bpb and bti.
Imports System.Security.AccessControl
Imports System.drawing.printing
Imports System.drawing.text.PrivateFontCollection
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the target Graphics aa and returns nothing. The result is the drawn page plus the
    ''' shared fields written below, so later code that reads PLeft, PTop, KabeSiyoCount, bpb or bti
    ''' sees the values left by this call.
    ''' </summary>
    Private Sub 目次描画(ByVal aa As System.Drawing.Graphics)

        Dim xx(4) As Single
        Dim i, ii, k, i2, iii As Integer
        Dim yy As Single
        Dim gp As Drawing.Font

        Dim myPen As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))

        Dim sb As New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        yy = 600
        ' A 600 pt font is made first and replaced before any text is drawn. Each later size
        ' change disposes the previous Font before creating the next one, so only one Font is
        ' alive at a time.
        gp = New Drawing.Font(ma.mh.InsatuFont, yy, Drawing.FontStyle.Regular)

        Dim xp, yp As Single '文字位置

        Dim Y, 通し芯数, N面材数 As Integer
        Dim X As Single

        Dim sf As New System.Drawing.StringFormat

        Dim SS2 As Drawing.SizeF

        '印刷の位置
        i = 0
        i2 = 0
        iii = 0
        N面材数 = 0
        ' bti is reset on every call, so it holds a page number only when the 床倍率 row is drawn at
        ' the end; otherwise it stays 0.
        bti = 0

        ' From here on, positions and MeasureString sizes are in millimetres, while font sizes
        ' stay in points because the Font constructor uses its default unit.
        aa.PageUnit = GraphicsUnit.Millimeter

        ' Takes PrintableOffsetX off a 20 mm left margin, capped at 5: PrintableOffsetX = 3 gives 17 mm, anything above 5
        ' gives 15 mm, and a negative PrintableOffsetX widens the margin.
        If PrintableOffsetX <= 5 Then
            ma.mh.PLeft = 20 - PrintableOffsetX
        Else
            ma.mh.PLeft = 15
        End If
        ' Same rule for the top margin from 16 mm: PrintableOffsetY = 2 gives 14 mm, above 5 gives 11 mm.
        If PrintableOffsetY <= 5 Then
            ma.mh.PTop = 16 - PrintableOffsetY
        Else
            ma.mh.PTop = 11
        End If
        ' When Check頁印刷中央下 is ticked, the left margin shrinks by another 4 mm, so 17 mm becomes 13
        ' mm.
        If Check頁印刷中央下.Checked = True Then
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If

        Dim SW As String

        SW = ""
        ' Builds the version part of the first header line from ma.ml.Λҹ() and the characters of
        ' ma.mh.VERSION from the fifth one onward.
        SW = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)

        ' Val reads only a leading number, so a bsv that does not start with a number gives 0 and
        ' the line opens with ma.ml.nsp(). Otherwise bsv itself heads the line, followed by
        ' ma.ml.ΛҺ().
        If Val(bsv) = 0 Then
            btv = ma.ml.nsp() & SW & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            btv = bsv & ma.ml.ΛҺ() & SW & ma.mh.VERSIONSUB & ma.ml.mfo() '印刷会社名
        End If

        ' Calculation methods 11 and 12 append one more suffix. For 11 it is chosen by the Boolean
        ' 建物重量選択Chk; for 12 by 建物重量選択3Chk values 1 to 3. Any other 建物重量選択3Chk value or any other
        ' KeisanHoho adds nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk = True Then
                btv = btv & ma.ml.Λһ()
            Else
                btv = btv & ma.ml.ΛӘ()
            End If

        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                btv = btv & ma.ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                btv = btv & ma.ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                btv = btv & ma.ml.Λө()
            End If
        End If


        yy = 8
        gp.Dispose()
        gp = New Drawing.Font(ma.mh.InsatuFont, yy, Drawing.FontStyle.Regular)

        xp = ma.mh.PLeft
        yp = ma.mh.PTop - 10

        aa.DrawString(btv, gp, Brushes.Black, xp, yp)

        btv = ma.mh.Komoku(0)
        xp = ma.mh.PLeft
        yp = ma.mh.PTop - 7

        aa.DrawString(btv, gp, Brushes.Black, xp, yp)

        ' The two optional header lines are printed only when btp is 1. Each is skipped when its
        ' Komoku entry is empty, and Komoku(4) moves up into the PTop − 4 slot when Komoku(7) is
        ' empty, so no gap is left.
        If btp = 1 Then

            If ma.mh.Komoku(7) <> "" Then
                btv = ma.ml.sne() & ma.mh.Komoku(7)
                xp = ma.mh.PLeft
                yp = ma.mh.PTop - 4
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            End If

            If ma.mh.Komoku(4) <> "" Then
                btv = ma.ml.snf() & ma.mh.Komoku(4)
                If ma.mh.Komoku(7) <> "" Then
                    yp = ma.mh.PTop - 1
                Else
                    yp = ma.mh.PTop - 4
                End If
                xp = ma.mh.PLeft
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            End If


        End If

        ' bqx is the vertical centre of the next contents row. It starts 15 mm below PTop and
        ' gains another 20 mm before the first row, so the first row is centred 35 mm below the
        ' top margin.
        bqx = ma.mh.PTop + 15

        yy = 14
        gp.Dispose()
        gp = New Drawing.Font(ma.mh.InsatuFont, yy, Drawing.FontStyle.Regular)
        btv = ma.ml.Μύ()
        ss2 = aa.MeasureString(btv, gp, 1000, sf)
        ' Centres the 14 pt title within a 180 mm band starting at PLeft, and puts its vertical
        ' centre on PTop. A title measured 60 mm wide starts (180 − 60) / 2 = 60 mm right of
        ' PLeft.
        xp = ma.mh.PLeft + Math.Round((180 - ss2.Width) / 2, 0)
        yp = ma.mh.PTop - Math.Round(ss2.Height / 2, 0)

        aa.DrawString(btv, gp, Brushes.Black, xp, yp)


        ' k is the running page number. Each section prints the current k as its first page and
        ' then adds the pages it is expected to take, so the first section shown starts at page 1.
        k = 1

        yy = 10
        gp.Dispose()
        gp = New Drawing.Font(ma.mh.InsatuFont, yy, Drawing.FontStyle.Regular)

        bqx = bqx + 20

        ' Every row follows one pattern. The string from ma.ml.luy() is measured only to get a
        ' line height, and the real title then replaces it and is drawn at PLeft + 40 mm, centred
        ' vertically on bqx. Then k is padded and drawn so that its measured box ends at PLeft +
        ' 150 mm.
        If Check設計概要.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            btv = ma.ml.pgi()
            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            ' bpb is overwritten by every main row, so after the call it holds the first page of
            ' the last such section drawn.
            bpb = k
            btv = k
            ' Space(10 − Len) pads the number to ten characters. Because the padded string is what
            ' gets measured and subtracted from PLeft + 150, the right edge lines up whatever the
            ' digit count, so page 7 and page 12 end at the same place.
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            ' The row's own page counts as one. The lines below add further pages to this section
            ' depending on which lists and tables are ticked.
            k = k + 1

            ' When both lists are ticked, their combined size decides whether they take one page
            ' or two. When only one is ticked, each ticked list simply adds one page in the Else
            ' branch.
            If Check耐力壁仕様一覧.Checked = True And Check特殊壁仕様一覧.Checked = True Then
                N面材数 = 0
                If Check特殊壁仕様一覧.Checked = True Then
                    ' N面材数 becomes one more than the highest index among the 20 KabeYoso rows
                    ' whose column 6 is positive, not a count of such rows. Positive values only
                    ' at indexes 2 and 7 give 8.
                    For i = 0 To 19
                        If 0 < Val(ma.mh.KabeYoso(i, 6)) Then
                            N面材数 = i + 1
                        End If
                    Next i
                End If

                ' Collects each distinct combination of CadData columns 9, 10 and 11 from rows
                ' whose column 0 is 4 into KabeSiyoDB, starting at row 1. KabeSiyoCount is not
                ' reset here, so entries already present are kept and new rows are matched against
                ' them before being appended.
                For Y = 1 To ma.mh.LineCount

                    If ma.mh.CadData(Y, 0) = 4 Then
                        If 0 < ma.mh.KabeSiyoCount Then
                            For i = 1 To ma.mh.KabeSiyoCount

                                ' A CadData row whose three keys all match an existing entry is a
                                ' duplicate and jumps straight to the next row.
                                If ma.mh.KabeSiyoDB(i, 0) = ma.mh.CadData(Y, 9) And ma.mh.KabeSiyoDB(i, 1) = ma.mh.CadData(Y, 10) And ma.mh.KabeSiyoDB(i, 2) = ma.mh.CadData(Y, 11) Then
                                    GoTo GTO11
                                End If
                            Next
                        End If

                        btv = ma.mh.CadData(Y, 10)
                        ' A row is also left out of the table when its column 10 equals
                        ' ma.ml.kqp() and its column 15 is positive.
                        If btv = ma.ml.kqp() And 0 < Val(ma.mh.CadData(Y, 15)) Then '準耐力壁を除く
                            GoTo GTO11
                        End If


                        ma.mh.KabeSiyoCount = ma.mh.KabeSiyoCount + 1

                        ' The table holds at most 30 entries. A 31st distinct combination sets the
                        ' count back to 30 and ends the scan, so the first 30 entries are kept.
                        If 30 < ma.mh.KabeSiyoCount Then
                            ma.mh.KabeSiyoCount = 30
                            GoTo GTO12
                        End If

                        ma.mh.KabeSiyoDB(ma.mh.KabeSiyoCount, 0) = ma.mh.CadData(Y, 9)
                        ma.mh.KabeSiyoDB(ma.mh.KabeSiyoCount, 1) = ma.mh.CadData(Y, 10)
                        ma.mh.KabeSiyoDB(ma.mh.KabeSiyoCount, 2) = ma.mh.CadData(Y, 11)

                    End If
GTO11:
                Next
GTO12:
                ' One page is enough only when each list has at most 10 rows and the two together
                ' have at most 20. For example, 8 entries and N面材数 5 give 13 rows and one page,
                ' while 12 entries alone already need two pages.
                If ma.mh.KabeSiyoCount <= 10 And N面材数 <= 10 And ma.mh.KabeSiyoCount + N面材数 <= 20 Then '一枚しか記入できません。
                    k = k + 1
                Else
                    k = k + 2
                End If


            Else


                If Check耐力壁仕様一覧.Checked = True Then
                    k = k + 1
                End If
                If Check特殊壁仕様一覧.Checked = True Then
                    k = k + 1
                End If

            End If
            If Check準耐力壁等仕様.Checked = True Then
                k = k + 1
            End If
            ' The coefficient table takes two pages when Kaidate is 1 and either maincad label
            ' 外壁重量R層軒上 or 下外壁重量2層軒上 reads a positive number; otherwise it takes one. Val turns
            ' non-numeric label text into 0.
            If Check地震時壁量係数.Checked = True Then

                If ma.mh.Kaidate = 1 And (Val(My.Forms.maincad.Label外壁重量R層軒上.Text) > 0 Or Val(My.Forms.maincad.Label下外壁重量2層軒上.Text) > 0) Then
                    k = k + 2
                Else
                    k = k + 1
                End If

            End If

            ' This section moves bqx down once for its single row, however many pages it added to
            ' k.
            bqx = bqx + 10
        End If

        ' This section adds Kaidate + 1 pages. Its optional sub-rows follow only when it is
        ' ticked, and those sub-rows print k without updating bpb.
        If Check平面図.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            btv = ma.ml.Μώ()
            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bqx = bqx + 10
            k = k + ma.mh.Kaidate + 1

            If ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12 Then
                If 準耐力壁有Flg = True Then
                    btv = ma.ml.luy()
                    ss2 = aa.MeasureString(btv, gp, 2000, sf)
                    btv = ma.ml.ΜЁ()
                    xp = ma.mh.PLeft + 40
                    yp = bqx - Math.Round(ss2.Height / 2, 0)
                    aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                    btv = k
                    btv = Space(10 - Len(btv)) & btv
                    ss2 = aa.MeasureString(btv, gp, 2000, sf)
                    xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
                    yp = bqx - Math.Round(ss2.Height / 2, 0)
                    aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                    bqx = bqx + 10
                    k = k + ma.mh.Kaidate + 1
                End If
            End If

            ' This sub-row needs both Check壁率比 and Check14床面積, and it adds Kaidate + 1 pages.
            If Check壁率比.Checked = True And Check14床面積.Checked = True Then
                btv = ma.ml.luy()
                ss2 = aa.MeasureString(btv, gp, 2000, sf)
                btv = ma.ml.ΜЂ()
                xp = ma.mh.PLeft + 40
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                btv = k
                btv = Space(10 - Len(btv)) & btv
                ss2 = aa.MeasureString(btv, gp, 2000, sf)
                xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                bqx = bqx + 10
                k = k + ma.mh.Kaidate + 1
            End If

            If Check面積壁長ライン図.Checked = True Then
                btv = ma.ml.luy()
                ss2 = aa.MeasureString(btv, gp, 2000, sf)
                btv = ma.ml.ΜЃ()
                xp = ma.mh.PLeft + 40
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                btv = k
                btv = Space(10 - Len(btv)) & btv
                ss2 = aa.MeasureString(btv, gp, 2000, sf)
                xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                bqx = bqx + 10
                ' The row is always drawn, but it adds pages only for KeisanHoho 11. With
                ' 建物重量選択Chk set it adds 3, 5 or 7 pages for Kaidate 0, 1 or 2, and 1 page
                ' otherwise. For any other method it adds nothing, so the next row shows the same
                ' page number.
                If ma.mh.KeisanHoho = 11 Then
                    If ma.mh.建物重量選択Chk = True Then

                        If ma.mh.Kaidate = 0 Then
                            k = k + 3
                        ElseIf ma.mh.Kaidate = 1 Then
                            k = k + 5
                        ElseIf ma.mh.Kaidate = 2 Then
                            k = k + 7
                        End If
                    Else
                        k = k + 1
                    End If

                End If
            End If

            If Check柱負担面積図.Checked = True Then
                btv = ma.ml.luy()
                ss2 = aa.MeasureString(btv, gp, 2000, sf)
                btv = ma.ml.ΜЄ()
                xp = ma.mh.PLeft + 40
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                btv = k
                btv = Space(10 - Len(btv)) & btv
                ss2 = aa.MeasureString(btv, gp, 2000, sf)
                xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                bqx = bqx + 10
                ' Adds one page per level: Kaidate 0, 1 and 2 give 1, 2 and 3 pages. Any other
                ' Kaidate adds nothing.
                If ma.mh.Kaidate = 0 Then
                    k = k + 1
                ElseIf ma.mh.Kaidate = 1 Then
                    k = k + 2
                ElseIf ma.mh.Kaidate = 2 Then
                    k = k + 3

                End If
            End If
        End If

        If Check立面図.Checked = True Then
            ' The 立面図 title depends on which calculation radio button is selected on maincad. The
            ' one-page count and the 10 mm step below apply in every case.
            If My.Forms.maincad.Radio簡易計算.Checked = True Then
                btv = ma.ml.luy()
                ss2 = aa.MeasureString(btv, gp, 2000, sf)
                btv = ma.ml.ΜЅ()
                xp = ma.mh.PLeft + 40
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                bpb = k
                btv = k
                btv = Space(10 - Len(btv)) & btv
                ss2 = aa.MeasureString(btv, gp, 2000, sf)
                xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            ElseIf My.Forms.maincad.Radio精算面積.Checked = True Then
                btv = ma.ml.luy()
                ss2 = aa.MeasureString(btv, gp, 2000, sf)
                btv = ma.ml.ΜІ()
                xp = ma.mh.PLeft + 40
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                bpb = k
                btv = k
                btv = Space(10 - Len(btv)) & btv
                ss2 = aa.MeasureString(btv, gp, 2000, sf)
                xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            End If
            k = k + 1
            bqx = bqx + 10
        End If

        ' The title depends only on which of Check壁率比 and Check偏心率 are ticked. The three outer
        ' branches pick titles in the same way, so only the four tick combinations matter.
        If Check壁量計算.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            If My.Forms.maincad.Radio簡易計算.Checked = True Then
                If Check壁率比.Checked = True And Check偏心率.Checked = True Then
                    btv = ma.ml.ΜЇ()
                ElseIf Check壁率比.Checked = False And Check偏心率.Checked = True Then
                    btv = ma.ml.ΜЈ()
                ElseIf Check壁率比.Checked = True And Check偏心率.Checked = False Then
                    btv = ma.ml.ΜЉ()
                Else
                    btv = ma.ml.Μχ()
                End If

            ElseIf My.Forms.maincad.Radio精算面積.Checked = True And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                If Check壁率比.Checked = True And Check偏心率.Checked = True Then
                    btv = ma.ml.ΜЇ()
                ElseIf Check壁率比.Checked = False And Check偏心率.Checked = True Then
                    btv = ma.ml.ΜЈ()
                ElseIf Check壁率比.Checked = True And Check偏心率.Checked = False Then
                    btv = ma.ml.ΜЉ()
                Else
                    btv = ma.ml.Μχ()
                End If

            Else
                If Check壁率比.Checked = True And Check偏心率.Checked = True Then
                    btv = ma.ml.ΜЇ()
                ElseIf Check壁率比.Checked = False And Check偏心率.Checked = True Then
                    btv = ma.ml.ΜЈ()
                ElseIf Check壁率比.Checked = True And Check偏心率.Checked = False Then
                    btv = ma.ml.ΜЉ()
                Else
                    btv = ma.ml.Μχ()
                End If

            End If
            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            ' Each count test multiplies an entry total by 3 and compares it with a limit: one
            ' page within the limit, two beyond it. For one level, 25 + 0 + 20 + 5 = 50 entries
            ' give 150 ≤ 180 and one page, while 70 give 210 and two pages. KeisanHoho 21 skips
            ' the wall tests.
            If ma.mh.Kaidate = 0 Then
                k = k + 1
                If ma.mh.KeisanHoho <> 21 Then
                    If (ma.mh.KabeMaisuDataX(1) + ma.mh.Seino_KabeMaisuDataX(1) + ma.mh.KabeMaisuDataY(1) + ma.mh.Seino_KabeMaisuDataY(1)) * 3 <= 180 Then
                        k = k + 1
                    Else
                        k = k + 2
                    End If
                End If

            ElseIf ma.mh.Kaidate = 1 Then
                ' Kaidate 1 first tests (YukaMaisu(1) + YukaMaisu(2)) × 3 against 126 for one or
                ' two pages, then runs the wall test for levels 1 and 2.
                If (ma.mh.YukaMaisu(1) + ma.mh.YukaMaisu(2)) * 3 <= 126 Then
                    k = k + 1
                Else
                    k = k + 2
                End If

                If ma.mh.KeisanHoho <> 21 Then
                    If (ma.mh.KabeMaisuDataX(1) + ma.mh.Seino_KabeMaisuDataX(1) + ma.mh.KabeMaisuDataY(1) + ma.mh.Seino_KabeMaisuDataY(1)) * 3 <= 180 Then
                        k = k + 1
                    Else
                        k = k + 2
                    End If
                    If (ma.mh.KabeMaisuDataX(2) + ma.mh.Seino_KabeMaisuDataX(2) + ma.mh.KabeMaisuDataY(2) + ma.mh.Seino_KabeMaisuDataY(2)) * 3 <= 180 Then
                        k = k + 1
                    Else
                        k = k + 2
                    End If

                End If

            ElseIf ma.mh.Kaidate = 2 Then
                ' For Kaidate 2 the floor test gives two or three pages instead of one or two, and
                ' the wall test runs for levels 1 to 3.
                If (ma.mh.YukaMaisu(1) + ma.mh.YukaMaisu(2)) * 3 <= 126 Then
                    k = k + 2
                Else
                    k = k + 3
                End If

                If ma.mh.KeisanHoho <> 21 Then
                    If (ma.mh.KabeMaisuDataX(1) + ma.mh.Seino_KabeMaisuDataX(1) + ma.mh.KabeMaisuDataY(1) + ma.mh.Seino_KabeMaisuDataY(1)) * 3 <= 180 Then
                        k = k + 1
                    Else
                        k = k + 2
                    End If
                    If (ma.mh.KabeMaisuDataX(2) + ma.mh.Seino_KabeMaisuDataX(2) + ma.mh.KabeMaisuDataY(2) + ma.mh.Seino_KabeMaisuDataY(2)) * 3 <= 180 Then
                        k = k + 1
                    Else
                        k = k + 2
                    End If
                    If (ma.mh.KabeMaisuDataX(3) + ma.mh.Seino_KabeMaisuDataX(3) + ma.mh.KabeMaisuDataY(3) + ma.mh.Seino_KabeMaisuDataY(3)) * 3 <= 180 Then
                        k = k + 1
                    Else
                        k = k + 2
                    End If

                End If
            End If
            ' One more page follows the tables, whatever the value of Kaidate.
            k = k + 1

            ' For each level, boz is the larger of bqr and bqs plus the larger of bqt and bqu, and
            ' a sum up to 36 fits one page. For example, bqr 10, bqs 14, bqt 20 and bqu 18 give 14
            ' + 20 = 34 and one page, while a sum of 40 would give two. boz is a shared field and
            ' keeps the last level's sum.
            If Check壁率比.Checked = True Then
                '階別判定
                For ii = 1 To ma.mh.Kaidate + 1
                    If bqr(ii) > bqs(ii) Then
                        boz = bqr(ii)
                    Else
                        boz = bqs(ii)
                    End If
                    If bqt(ii) > bqu(ii) Then
                        boz = boz + bqt(ii)
                    Else
                        boz = boz + bqu(ii)
                    End If
                    If boz <= 36 Then
                        k = k + 1
                    Else
                        k = k + 2
                    End If
                Next ii
            End If

            ' A second row inside the same section shows where the following table starts, and it
            ' records bpb just as a main row does.
            bqx = bqx + 10
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            btv = ma.ml.ΜЊ()
            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            ' For TaiSinTokyu = 1 without TaiHuTokyu 2 there is one row and one page; otherwise a
            ' second row for the grade table starts at k + 1 and the two take a page each.
            If ma.mh.TaiSinTokyu = 1 And ma.mh.TaiHuTokyu <> 2 Then
                k = k + 1
            Else
                bqx = bqx + 10
                If ma.mh.TaiSinTokyu = 1 Then
                    ' The grade row's title is built from a string picked by TaiSinTokyu 1 to 3, a
                    ' suffix for TaiHuTokyu 1 or 2, and the closing string ma.ml.ΜЏ().
                    btv = ma.ml.ΜЋ()
                ElseIf ma.mh.TaiSinTokyu = 2 Then
                    btv = ma.ml.ΜЌ()
                ElseIf ma.mh.TaiSinTokyu = 3 Then
                    btv = ma.ml.ΜЎ()
                End If
                If ma.mh.TaiHuTokyu = 1 Then
                    btv = btv & ma.ml.lrf()
                ElseIf ma.mh.TaiHuTokyu = 2 Then
                    btv = btv & ma.ml.lrg()
                End If
                btv = btv & ma.ml.ΜЏ()
                xp = ma.mh.PLeft + 40
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                ' The grade row's page is k + 1, after the one page taken by the row above it, and
                ' k then moves past both rows.
                btv = k + 1
                btv = Space(10 - Len(btv)) & btv
                ss2 = aa.MeasureString(btv, gp, 2000, sf)
                xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                k = k + 2
            End If
            bqx = bqx + 10

        End If

        ' This section takes two pages when the 柱負担3 or 柱負担4 print option on maincad is ticked,
        ' and one page otherwise.
        If Check壁量係数計算.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            btv = ma.ml.ΜА()
            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            If My.Forms.maincad.Check柱負担3印刷.Checked = False And My.Forms.maincad.Check柱負担4印刷.Checked = False Then
                k = k + 1
            Else

                k = k + 2
            End If

            bqx = bqx + 10
        End If

        If Check柱の小径.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            ' The title changes only when both the 柱負担4 and 柱負担5 print options are ticked.
            If My.Forms.maincad.Check柱負担4印刷.Checked = True And My.Forms.maincad.Check柱負担5印刷.Checked = True Then
                btv = ma.ml.ΜВ()
            Else
                btv = ma.ml.ΜБ()
            End If

            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            ' With the trailing +1 this gives 2 pages, and 3 when Check柱負担5印刷 adds 柱小径描画4.
            If My.Forms.maincad.Check柱負担5印刷.Checked = False Then
                k = k + 1
            Else
                k = k + 2
            End If
            k = k + 1
            bqx = bqx + 10

        End If

        ' Every branch picks the same title. The page count X is built up per group of SinData
        ' rows that share a column-9 value, with one or two pages for each group.
        If Check軸組Ｘ方向.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            If My.Forms.maincad.Radio簡易計算.Checked = True Then
                btv = ma.ml.ΜГ()   '軸組X
            ElseIf My.Forms.maincad.Radio精算面積.Checked = True And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                btv = ma.ml.ΜГ()   '軸組X
            Else
                btv = ma.ml.ΜГ()   '軸組X
            End If


            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            X = 0
            ' JikuHyoji is stored in shared state: 1 here and 2 in the Y section. The gathering
            ' loop below checks it on each pass.
            ma.mh.JikuHyoji = 1
            通し芯数 = 0
            ' 通し芯数 starts as the smallest column-9 value among SinData rows whose column 0 and
            ' column 7 are both 2. The first match sets it and later matches can only lower it;
            ' with no match it stays 0.
            For Y = 1 To ma.mh.SinCount
                If ma.mh.SinData(Y, 0) = 2 And ma.mh.SinData(Y, 7) = 2 Then
                    If 通し芯数 = 0 Then
                        通し芯数 = ma.mh.SinData(Y, 9)
                    Else
                        If 通し芯数 > ma.mh.SinData(Y, 9) Then
                            通し芯数 = ma.mh.SinData(Y, 9)
                        End If
                    End If
                End If
            Next
' Each pass through this label handles one value of 通し芯数. ListBox1 serves as a scratch list of
' distinct positions and is cleared first, so its visible items are replaced.
GTO没:
            ListBox1.Items.Clear()
            For i = 1 To ma.mh.SinCount
                If ma.mh.JikuHyoji = 1 And ma.mh.SinData(i, 0) = 2 And ma.mh.SinData(i, 9) = 通し芯数 Then
                    For Y = 1 To ma.mh.LineCount

                        If ma.mh.CadData(Y, 0) = 4 Or ma.mh.CadData(Y, 0) = 41 Or ma.mh.CadData(Y, 0) = 6 Then
                            ' A CadData row of type 4, 41 or 6 whose column 2 lies within
                            ' SakuzuGosa of the SinData row's column 2 adds its column 1 as a
                            ' position, unless a stored position is already within SakuzuGosa of
                            ' it.
                            If ma.mh.CadData(Y, 2) >= ma.mh.SinData(i, 2) - ma.mh.SakuzuGosa And ma.mh.CadData(Y, 2) <= ma.mh.SinData(i, 2) + ma.mh.SakuzuGosa Then
                                i2 = 0
                                For ii = 0 To ListBox1.Items.Count - 1
                                    If (Val(ListBox1.Items(ii).ToString()) - 500000) / 10 >= ma.mh.CadData(Y, 1) - ma.mh.SakuzuGosa And (Val(ListBox1.Items(ii).ToString()) - 500000) / 10 <= ma.mh.CadData(Y, 1) + ma.mh.SakuzuGosa Then
                                        i2 = 1
                                    End If
                                Next
                                If i2 = 0 Then
                                    ' Positions are stored as value × 10 + 500000 and read back as
                                    ' (item − 500000) / 10. A position of −91 is stored as 499090
                                    ' and decodes back to −91.
                                    ListBox1.Items.Add(ma.mh.CadData(Y, 1) * 10 + 500000)
                                End If

                            End If

                        End If

                        ' Rows of type 4 and 41 also have a second end: when column 4 matches,
                        ' column 3 is added under the same duplicate rule.
                        If (ma.mh.CadData(Y, 0) = 4 Or ma.mh.CadData(Y, 0) = 41) And ma.mh.CadData(Y, 4) >= ma.mh.SinData(i, 2) - ma.mh.SakuzuGosa And ma.mh.CadData(Y, 4) <= ma.mh.SinData(i, 2) + ma.mh.SakuzuGosa Then
                            i2 = 0
                            For ii = 0 To ListBox1.Items.Count - 1
                                If (Val(ListBox1.Items(ii).ToString()) - 500000) / 10 >= ma.mh.CadData(Y, 3) - ma.mh.SakuzuGosa And (Val(ListBox1.Items(ii).ToString()) - 500000) / 10 <= ma.mh.CadData(Y, 3) + ma.mh.SakuzuGosa Then
                                    i2 = 1
                                End If
                            Next
                            If i2 = 0 Then
                                ListBox1.Items.Add(ma.mh.CadData(Y, 3) * 10 + 500000)
                            End If

                        End If

                    Next
                End If
            Next

            ' Up to 25 distinct positions fit on one page, and 26 or more take two; X adds this up
            ' over all groups.
            If ListBox1.Items.Count < 26 Then
                X = X + 1
            Else
                X = X + 2
            End If

            ' Looks for the next higher column-9 value (通し芯数 + 1, + 2 and so on) among matching
            ' SinData rows, and repeats the gathering for it. Because 通し芯数 only increases and the
            ' search is bounded by SinCount, the loop ends once no higher value exists.
            If ma.mh.JikuHyoji = 1 And 通し芯数 < ma.mh.SinCount Then

                i2 = 0
                For ii = 1 To ma.mh.SinCount - 通し芯数
                    For i = 1 To ma.mh.SinCount
                        If ma.mh.SinData(i, 0) = 2 And ma.mh.SinData(i, 7) = 2 And 通し芯数 + ii = ma.mh.SinData(i, 9) Then
                            通し芯数 = ma.mh.SinData(i, 9)
                            GoTo GTO没
                        End If
                    Next
                Next
            End If

            If 縮小印刷Flg = 1 Then
                ' With 縮小印刷Flg = 1 two pages share a sheet; Fix(X / 2 + 0.6) rounds up for whole X: 1
                ' → 1, 3 → 2, 4 → 2.
                X = Fix(X / 2 + 0.6)
            End If

            ' Adds all of the section's pages to k, while bqx still moves by only one row.
            k = k + X
            bqx = bqx + 10


        End If

        ' Mirrors the X section using SinData rows whose column 0 is 1. It matches CadData column
        ' 1 against SinData column 1 and collects columns 2 and 4 as positions, reusing X and
        ' ListBox1.
        If Check軸組Ｙ方向.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            If My.Forms.maincad.Radio簡易計算.Checked = True Then
                btv = ma.ml.ΜД()   '軸組Y
            ElseIf My.Forms.maincad.Radio精算面積.Checked = True And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                btv = ma.ml.ΜД()   '軸組Y
            Else
                btv = ma.ml.ΜД()   '軸組Y
            End If
            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            X = 0
            ma.mh.JikuHyoji = 2
            通し芯数 = 0
            For Y = 1 To ma.mh.SinCount
                If ma.mh.SinData(Y, 0) = 1 And ma.mh.SinData(Y, 7) = 2 Then
                    If 通し芯数 = 0 Then
                        通し芯数 = ma.mh.SinData(Y, 9)
                    Else
                        If 通し芯数 > ma.mh.SinData(Y, 9) Then
                            通し芯数 = ma.mh.SinData(Y, 9)
                        End If
                    End If
                End If
            Next
GTO没2:
            ListBox1.Items.Clear()
            For i = 1 To ma.mh.SinCount
                If ma.mh.JikuHyoji = 2 And ma.mh.SinData(i, 0) = 1 And ma.mh.SinData(i, 9) = 通し芯数 Then
                    For Y = 1 To ma.mh.LineCount

                        If ma.mh.CadData(Y, 0) = 4 Or ma.mh.CadData(Y, 0) = 41 Or ma.mh.CadData(Y, 0) = 6 Then
                            If ma.mh.CadData(Y, 1) >= ma.mh.SinData(i, 1) - ma.mh.SakuzuGosa And ma.mh.CadData(Y, 1) <= ma.mh.SinData(i, 1) + ma.mh.SakuzuGosa Then
                                i2 = 0
                                For ii = 0 To ListBox1.Items.Count - 1
                                    If (Val(ListBox1.Items(ii).ToString()) - 500000) / 10 >= ma.mh.CadData(Y, 2) - ma.mh.SakuzuGosa And (Val(ListBox1.Items(ii).ToString()) - 500000) / 10 <= ma.mh.CadData(Y, 2) + ma.mh.SakuzuGosa Then
                                        i2 = 1
                                    End If
                                Next
                                If i2 = 0 Then
                                    ListBox1.Items.Add(ma.mh.CadData(Y, 2) * 10 + 500000)
                                End If

                            End If

                        End If

                        If (ma.mh.CadData(Y, 0) = 4 Or ma.mh.CadData(Y, 0) = 41) And ma.mh.CadData(Y, 3) >= ma.mh.SinData(i, 1) - ma.mh.SakuzuGosa And ma.mh.CadData(Y, 3) <= ma.mh.SinData(i, 1) + ma.mh.SakuzuGosa Then
                            i2 = 0
                            For ii = 0 To ListBox1.Items.Count - 1
                                If (Val(ListBox1.Items(ii).ToString()) - 500000) / 10 >= ma.mh.CadData(Y, 4) - ma.mh.SakuzuGosa And (Val(ListBox1.Items(ii).ToString()) - 500000) / 10 <= ma.mh.CadData(Y, 4) + ma.mh.SakuzuGosa Then
                                    i2 = 1
                                End If
                            Next
                            If i2 = 0 Then
                                ListBox1.Items.Add(ma.mh.CadData(Y, 4) * 10 + 500000)
                            End If
                        End If

                    Next
                End If
            Next

            If ListBox1.Items.Count < 26 Then
                X = X + 1
            Else
                X = X + 2
            End If


            ' Same search for the next higher column-9 value as in the X section.
            If ma.mh.JikuHyoji = 2 And 通し芯数 < ma.mh.SinCount Then
                For ii = 1 To ma.mh.SinCount - 通し芯数
                    For i = 1 To ma.mh.SinCount
                        If ma.mh.SinData(i, 0) = 1 And ma.mh.SinData(i, 7) = 2 And 通し芯数 + ii = ma.mh.SinData(i, 9) Then
                            通し芯数 = ma.mh.SinData(i, 9)
                            GoTo GTO没2
                        End If
                    Next
                Next
            End If
            If 縮小印刷Flg = 1 Then
                ' Same halving and rounding rule as in the X section.
                X = Fix(X / 2 + 0.6)
            End If

            k = k + X
            bqx = bqx + 10

        End If


        If Check軸組斜め方向.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            btv = ma.ml.ΜЕ() '軸組斜め
            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)

            ' With 縮小印刷Flg = 1 the diagonal frames take half as many pages, rounded up as above, plus
            ' one page.
            If 縮小印刷Flg = 1 Then
                X = Fix(ma.mh.NanameSinCount / 2 + 0.6)
            Else
                X = ma.mh.NanameSinCount
            End If

            k = k + X + 1
            bqx = bqx + 10

        End If

        If CheckＮ値一覧.Checked = True Then
            ' This row appears only when Check金物一覧表 or Check平面図金物 is also ticked; with neither
            ' ticked, no row is drawn and k does not move.
            If Check金物一覧表.Checked = True Or Check平面図金物.Checked = True Then
                btv = ma.ml.luy()
                ss2 = aa.MeasureString(btv, gp, 2000, sf)

                If My.Forms.maincad.Radio簡易計算.Checked = True Then
                    btv = ma.ml.ΜЖ()
                ElseIf My.Forms.maincad.Radio精算面積.Checked = True And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                    btv = ma.ml.ΜЖ()
                Else
                    btv = ma.ml.ΜЖ()
                End If
                xp = ma.mh.PLeft + 40
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                bpb = k
                btv = k
                btv = Space(10 - Len(btv)) & btv
                ss2 = aa.MeasureString(btv, gp, 2000, sf)
                xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)

                If Check金物一覧表.Checked = True Then
                    ' The list takes one page per level when HyoList1Count is below 26 and two per
                    ' level from 26 on, and the plan adds one page per level. For example, Kaidate
                    ' 1 with 30 entries and both boxes ticked gives 4 + 2 = 6 pages.
                    If ma.mh.HyoList1Count < 26 Then
                        k = k + ma.mh.Kaidate + 1
                    Else
                        k = k + (ma.mh.Kaidate + 1) * 2
                    End If
                End If

                If Check平面図金物.Checked = True Then
                    k = k + ma.mh.Kaidate + 1
                End If
                bqx = bqx + 10
            End If
        End If

        If Check補足説明.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            btv = ma.ml.ΜЗ() '補足説明
            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            k = k + 1
            bqx = bqx + 10
        End If

        If Check性能水平構面.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            If My.Forms.maincad.Radio簡易計算.Checked = True Then
                btv = ma.ml.ΜИ()
            ElseIf My.Forms.maincad.Radio精算面積.Checked = True And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                btv = ma.ml.ΜИ()
            Else
                btv = ma.ml.ΜИ()
            End If
            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)

            ' With 縮小印刷Flg = 1 the whole section counts as one page; otherwise one per level.
            If 縮小印刷Flg = 1 Then
                k = k + 1
            Else
                k = k + ma.mh.Kaidate + 1
            End If

            bqx = bqx + 10
        End If

        If Check性能床区画.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            If My.Forms.maincad.Radio簡易計算.Checked = True Then
                btv = ma.ml.ΜЙ()
            ElseIf My.Forms.maincad.Radio精算面積.Checked = True And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                btv = ma.ml.ΜЙ()
            Else
                btv = ma.ml.ΜЙ()
            End If
            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            ' With 縮小印刷Flg = 1 one page per level; otherwise two per level.
            If 縮小印刷Flg = 1 Then
                k = k + ma.mh.Kaidate + 1
            Else
                k = k + (ma.mh.Kaidate + 1) * 2
            End If

            bqx = bqx + 10
        End If

        If Check性能水平構面仕様.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            If My.Forms.maincad.Radio簡易計算.Checked = True Then
                btv = ma.ml.ruh()
            ElseIf My.Forms.maincad.Radio精算面積.Checked = True And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                btv = ma.ml.ruh()
            Else
                btv = ma.ml.ruh()
            End If
            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            k = k + 1
            bqx = bqx + 10
        End If

        If Check性能耐力壁線.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            If My.Forms.maincad.Radio簡易計算.Checked = True Then
                btv = ma.ml.ΰ()
            ElseIf My.Forms.maincad.Radio精算面積.Checked = True And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                btv = ma.ml.ΰ()
            Else
                btv = ma.ml.ΰ()
            End If
            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            k = k + 1

            bqx = bqx + 10
        End If

        If Check性能火打構面.Checked = True Then
            ' The row is drawn only when HiutiUMU is 1 for level 1 or level 2; otherwise it is
            ' skipped and adds no page.
            If ma.mh.HiutiUMU(1) = 1 Or ma.mh.HiutiUMU(2) = 1 Then '火打有
                btv = ma.ml.luy()
                ss2 = aa.MeasureString(btv, gp, 2000, sf)
                If My.Forms.maincad.Radio簡易計算.Checked = True Then
                    btv = ma.ml.ltj()
                ElseIf My.Forms.maincad.Radio精算面積.Checked = True And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                    btv = ma.ml.ltj()
                Else
                    btv = ma.ml.ltj()
                End If
                xp = ma.mh.PLeft + 40
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                bpb = k
                btv = k
                btv = Space(10 - Len(btv)) & btv
                ss2 = aa.MeasureString(btv, gp, 2000, sf)
                xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
                yp = bqx - Math.Round(ss2.Height / 2, 0)
                aa.DrawString(btv, gp, Brushes.Black, xp, yp)
                k = k + 1

                bqx = bqx + 10
            End If
        End If

        If Check性能胴差通し柱.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            If My.Forms.maincad.Radio簡易計算.Checked = True Then
                btv = ma.ml.lhp()
            ElseIf My.Forms.maincad.Radio精算面積.Checked = True And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                btv = ma.ml.lhp()
            Else
                btv = ma.ml.lhp()
            End If
            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            k = k + 1

            bqx = bqx + 10
        End If


        If Check性能床倍率.Checked = True Then
            btv = ma.ml.luy()
            ss2 = aa.MeasureString(btv, gp, 2000, sf)

            ' Both branches pick the same title, so HiutiUMU does not change this row.
            If ma.mh.HiutiUMU(1) = 1 Or ma.mh.HiutiUMU(2) = 1 Then '火打有
                If My.Forms.maincad.Radio簡易計算.Checked = True Then
                    btv = ma.ml.ΜК()
                ElseIf My.Forms.maincad.Radio精算面積.Checked = True And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                    btv = ma.ml.ΜК()
                Else
                    btv = ma.ml.ΜК()
                End If
            Else
                If My.Forms.maincad.Radio簡易計算.Checked = True Then
                    btv = ma.ml.ΜК()
                ElseIf My.Forms.maincad.Radio精算面積.Checked = True And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                    btv = ma.ml.ΜК()
                Else
                    btv = ma.ml.ΜК()
                End If
            End If
            xp = ma.mh.PLeft + 40
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)
            bpb = k
            ' bti receives a page number only here, and k is not advanced after this last row, so
            ' bti and bpb both end at this row's start page.
            bti = k
            btv = k
            btv = Space(10 - Len(btv)) & btv
            ss2 = aa.MeasureString(btv, gp, 2000, sf)
            xp = ma.mh.PLeft + 150 - Math.Round(ss2.Width, 0)
            yp = bqx - Math.Round(ss2.Height / 2, 0)
            aa.DrawString(btv, gp, Brushes.Black, xp, yp)

        End If

        ' Releases the font, pen, brush and StringFormat created above; aa itself is not disposed
        ' here.
        gp.Dispose()
        myPen.Dispose()
        sb.Dispose()
        sf.Dispose()
    End Sub
End Class
