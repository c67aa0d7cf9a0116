' Draws the header for one printed page onto a Graphics surface measured in millimetres. It draws
' a title line built from the building-name value, version text and calculation options, up to
' three item lines from Komoku, five large gray bold strings down the page, and optionally a page
' number. PLeft and PTop are set first, and every later position is an offset from them. Pcount is
' shared state that rises by one on each call, so the method must run once per page, in page
' order, for the numbers to stay consecutive.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Dim Po As Integer
    Dim Mo As Integer
    Dim Ko As Integer
    Dim 建物名ChkV As Object
    ''' <summary>
    ''' Running page counter, kept between calls and advanced after each drawn page number.
    ''' </summary>
    Dim Pcount As Integer
    Dim 金物ConV() As Object
    Dim Check平面図荷重金物ConV As Object
    Dim Check荷重伏図金物ConV As Object
    Dim Kname2 As String
    Dim Fudanme1 As String
    Dim 建物名 As String

    Private Sub DrawPageHeader3(ByVal g As Graphics)
        Dim fnt As Font
        Dim fsize As Single
        Dim brsh As SolidBrush
        Dim pen1 As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        brsh = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        fsize = 9
        fnt = New Font(InsatuFont, fsize, FontStyle.Regular)
        Dim x, y As Single
        Dim sf As New StringFormat
        g.PageUnit = GraphicsUnit.Millimeter
        ' Mo reduces the left margin only while it is 5 or less. For example, Mo = 3 gives 17, and
        ' any larger Mo gives a fixed 15.
        If Mo <= 5 Then
            PLeft = 20 - Mo
        Else
            PLeft = 15
        End If
        ' Same rule for the top margin: Ko = 2 gives 14, and Ko above 5 gives 11.
        If Ko <= 5 Then
            PTop = 16 - Ko
        Else
            PTop = 11
        End If
        ' A centred bottom page number moves the whole page 4 mm further left, so Mo = 3 then
        ' gives 13.
        If Check頁印刷中央下.Checked Then
            PLeft = PLeft - 4
        End If
        Dim sz As SizeF
        Dim verStr As String = ""
        verStr = ml.Λҹ() & Mid(mh.VERSION, 5)
        ' Val returns 0 for empty or non-numeric text, so in those cases the title line leaves out
        ' the building-name value.
        If Val(建物名ChkV) = 0 Then
            Kname2 = ml.nsp() & verStr & VERSIONSUB & ml.mfo()
        Else
            Kname2 = 建物名ChkV & ml.ΛҺ() & verStr & VERSIONSUB & ml.mfo()
        End If
        ' Only KeisanHoho 11 and 12 add a suffix. With 12, a selection outside 1 to 3 adds
        ' nothing.
        If KeisanHoho = 11 Then
            If 建物重量選択Chk Then
                Kname2 &= ml.Λһ()
            Else
                Kname2 &= ml.ΛӘ()
            End If
        ElseIf KeisanHoho = 12 Then
            If 建物重量選択3Chk = 1 Then
                Kname2 &= ml.Λә()
            ElseIf 建物重量選択3Chk = 2 Then
                Kname2 &= ml.ΛӨ()
            ElseIf 建物重量選択3Chk = 3 Then
                Kname2 &= ml.Λө()
            End If
        End If
        ' Each New Font holds a GDI handle, so the previous font is disposed before it is
        ' replaced.
        fnt.Dispose()
        fsize = 8
        fnt = New Font(InsatuFont, fsize, FontStyle.Regular)
        x = CSng(PLeft)
        ' When this value equals 1.4, the title line sits at PTop - 5 instead of PTop - 10. Each
        ' header line below gets the same 5 mm shift.
        If Check平面図荷重金物ConV = 1.4 Then
            y = CSng(PTop - 5)
        Else
            y = CSng(PTop - 10)
        End If
        g.DrawString(Kname2, fnt, Brushes.Black, x, y)
        Kname2 = CStr(Komoku(0))
        x = CSng(PLeft)
        If Check平面図荷重金物ConV = 1.4 Then
            y = CSng(PTop - 2)
        Else
            y = CSng(PTop - 7)
        End If
        g.DrawString(Kname2, fnt, Brushes.Black, x, y)
        ' When Komoku(7) is empty, the Komoku(4) line takes its slot instead of leaving a gap.
        If Check荷重伏図金物ConV = 1 Then
            If Komoku(7) <> "" Then
                Kname2 = ml.sne() & Komoku(7)
                x = CSng(PLeft)
                If Check平面図荷重金物ConV = 1.4 Then
                    y = CSng(PTop + 1)
                Else
                    y = CSng(PTop - 4)
                End If
                g.DrawString(Kname2, fnt, Brushes.Black, x, y)
            End If
            If Komoku(4) <> "" Then
                Kname2 = ml.snf() & Komoku(4)
                If Komoku(7) <> "" Then
                    If Check平面図荷重金物ConV = 1.4 Then
                        y = CSng(PTop + 4)
                    Else
                        y = CSng(PTop - 1)
                    End If
                ElseIf Check平面図荷重金物ConV = 1.4 Then
                    y = CSng(PTop + 1)
                Else
                    y = CSng(PTop - 4)
                End If
                x = CSng(PLeft)
                g.DrawString(Kname2, fnt, Brushes.Black, x, y)
            End If
        End If
        fnt.Dispose()
        ' Five copies are drawn 50 mm apart, from PTop + 40 to PTop + 240. Subtracting half the
        ' measured width and height centres each copy on x = 205 (or 105 in the other branch) and
        ' on each y offset.
        If Check平面図荷重金物ConV = 1.4 Then
            fsize = 72
            fnt = New Font(ml.Ό(), fsize, FontStyle.Bold)
            Fudanme1 = ml.sng()
            sz = g.MeasureString(Fudanme1, fnt, 5000, sf)
            x = 205 - sz.Width / 2
            y = CSng(PTop + 40 - sz.Height / 2)
            g.DrawString(Fudanme1, fnt, Brushes.Gray, x, y)
            x = 205 - sz.Width / 2
            y = CSng(PTop + 90 - sz.Height / 2)
            g.DrawString(Fudanme1, fnt, Brushes.Gray, x, y)
            x = 205 - sz.Width / 2
            y = CSng(PTop + 140 - sz.Height / 2)
            g.DrawString(Fudanme1, fnt, Brushes.Gray, x, y)
            x = 205 - sz.Width / 2
            y = CSng(PTop + 190 - sz.Height / 2)
            g.DrawString(Fudanme1, fnt, Brushes.Gray, x, y)
            建物名 = Fudanme1
            x = 205 - sz.Width / 2
            y = CSng(PTop + 240 - sz.Height / 2)
            g.DrawString(Fudanme1, fnt, Brushes.Gray, x, y)
        Else
            fsize = 72
            fnt = New Font(ml.Ό(), fsize, FontStyle.Bold)
            Fudanme1 = ml.nsq()
            sz = g.MeasureString(Fudanme1, fnt, 5000, sf)
            x = 105 - sz.Width / 2
            y = CSng(PTop + 40 - sz.Height / 2)
            g.DrawString(Fudanme1, fnt, Brushes.Gray, x, y)
            x = 105 - sz.Width / 2
            y = CSng(PTop + 90 - sz.Height / 2)
            g.DrawString(Fudanme1, fnt, Brushes.Gray, x, y)
            x = 105 - sz.Width / 2
            y = CSng(PTop + 140 - sz.Height / 2)
            g.DrawString(Fudanme1, fnt, Brushes.Gray, x, y)
            建物名 = Fudanme1
            x = 105 - sz.Width / 2
            y = CSng(PTop + 190 - sz.Height / 2)
            g.DrawString(Fudanme1, fnt, Brushes.Gray, x, y)
            x = 105 - sz.Width / 2
            y = CSng(PTop + 240 - sz.Height / 2)
            g.DrawString(Fudanme1, fnt, Brushes.Gray, x, y)
        End If
        fnt.Dispose()
        fsize = 10.5
        fnt = New Font(InsatuFont, fsize, FontStyle.Regular)
        ' The branches are tested in order. For Po 31 and 32, Pcount jumps to a value from 金物ConV
        ' only when that value is larger, so the counter never moves backward. Otherwise a start
        ' number offsets the count: Pcount 1 with start text 5 prints 5. A start number of zero or
        ' less, or a checked cover page, prints Pcount unchanged.
        If Checkページ印刷.Checked Then
            If Po = 31 And Check平面図.Checked And 金物ConV(1) > 0 And 金物ConV(1) > Pcount Then
                Kname2 = ml.nsy() & 金物ConV(1)
                Pcount = CInt(金物ConV(1))
            ElseIf Po = 32 And Check金物一覧表.Checked And Check平面図金物.Checked And 金物ConV(30) + 1 > 0 And 金物ConV(30) + 1 > Pcount Then
                Kname2 = ml.nsy() & 金物ConV(30) + 1
                Pcount = CInt(金物ConV(30) + 1)
            ElseIf Po = 32 And Not Check金物一覧表.Checked And Check平面図金物.Checked And 金物ConV(30) + 1 > 0 And 金物ConV(30) + 1 > Pcount Then
                Kname2 = ml.nsy() & 金物ConV(30) + 1
                Pcount = CInt(金物ConV(30) + 1)
            ElseIf Check表紙.Checked Then
                Kname2 = ml.nsy() & Pcount
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                Kname2 = ml.nsy() & Pcount
            Else
                Kname2 = ml.nsy() & (Pcount + Fix(Val(Text印刷開始番号.Text)) - 1)
            End If
            ' The counter advances after the number is chosen, so the next call prints the next
            ' page.
            Pcount += 1
            ' A centred number is placed with its bottom edge at PTop + 275. Otherwise the number
            ' is right-aligned at the top, ending at PLeft + 175 when the value is 1 and at PLeft
            ' + 385 otherwise.
            If Check頁印刷中央下.Checked Then
                Kname2 &= ml.nsz()
                sz = g.MeasureString(Kname2, fnt, 1000, sf)
                If Check平面図荷重金物ConV = 1 Then
                    x = CSng(PLeft + 90 - sz.Width / 2)
                Else
                    x = CSng(PLeft + 180 - sz.Width / 2)
                End If
                y = CSng(PTop + 275 - sz.Height)
                g.DrawString(Kname2, fnt, Brushes.Black, x, y)
            Else
                sz = g.MeasureString(Kname2, fnt, 1000, sf)
                If Check平面図荷重金物ConV = 1 Then
                    x = CSng(PLeft + 175 - sz.Width)
                Else
                    x = CSng(PLeft + 385 - sz.Width)
                End If
                y = CSng(PTop - 10)
                g.DrawString(Kname2, fnt, Brushes.Black, x, y)
            End If
        End If
        ' The font, brush and pen are created on every call, so they are released here before
        ' returning.
        fnt.Dispose()
        brsh.Dispose()
        pen1.Dispose()
    End Sub
End Class
