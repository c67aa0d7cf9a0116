' Draws one printed header page onto the Graphics it is given, working in millimetres. It sets the
' left and top margins in mh.PLeft and mh.PTop from the printable offsets, then draws a title line
' built from version text and calculation-method options, the project name, and optional site and
' person lines. Next it draws one large grey bold text five times down the page centre, keeping it
' in btw and buh. If page printing is ticked, it prints a page number from RunningPageNo, which
' may jump to a section start chosen by bpj, and advances the counter on every page.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compared only with 31 and 32, to pick which section start the page number may jump to.
    ''' </summary>
    Private bpj As Integer
    ''' <summary>
    ''' An offset of 5 or less is taken off the 16 mm top margin, so 2 gives 14 mm. Larger values
    ''' give 11 mm.
    ''' </summary>
    Private PrintableOffsetY As Integer
    ''' <summary>
    ''' Page counter that persists between calls. It changes only while page printing is ticked.
    ''' </summary>
    Private RunningPageNo As Integer

    Private btw As String
    Private buh As String  '追加 12/19


    ''' <summary>
    ''' Also sets aa.PageUnit to millimetres, and that setting stays on the caller's Graphics after
    ''' return.
    ''' </summary>
    Private Sub 設計概要描画(ByVal aa As System.Drawing.Graphics)
        Dim ab As System.Drawing.Font
        Dim ac As Single, ad As System.Drawing.SolidBrush
        Dim ae As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        ad = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))) '枠色。文字色 12/19

        ac = 9
        ab = New System.Drawing.Font(mh.InsatuFont, ac, System.Drawing.FontStyle.Regular)

        Dim PX As Single, PY As Single

        Dim SF As New StringFormat
        ' From here on, every PX/PY is in millimetres. Font sizes stay in points.
        aa.PageUnit = GraphicsUnit.Millimeter

        ' An offset of 5 or less is taken off the margin, so PrintableOffsetX = 3 gives a left margin of 17 mm.
        ' Larger values fall back to the fixed 15 mm.
        If PrintableOffsetX <= 5 Then
            mh.PLeft = 20 - PrintableOffsetX
        Else
            mh.PLeft = 15
        End If
        If PrintableOffsetY <= 5 Then
            mh.PTop = 16 - PrintableOffsetY
        Else
            mh.PTop = 11
        End If
        ' Bottom-centre numbering moves the whole page 4 mm left, so a 17 mm margin becomes 13 mm
        ' for every line below.
        If Check頁印刷中央下.Checked Then
            mh.PLeft = mh.PLeft - 4
        End If

        Dim SiZ As SizeF, Komo As String = ""
        ' Mid from position 5 drops the first four characters of mh.VERSION.
        Komo = ml.Λҹ() & Mid(mh.VERSION, 5)
        ' Val gives 0 for an empty or non-numeric bsv, so those cases also take the first form.
        If Val(bsv) = 0 Then
            btv = ml.nsp() & Komo & mh.VERSIONSUB & ml.mfo()
        Else
            btv = bsv & ml.ΛҺ() & Komo & mh.VERSIONSUB & ml.mfo()
        End If

        ' Method 11 appends one of two suffixes chosen by a boolean. Method 12 appends one of
        ' three chosen by values 1 to 3, and any other value appends nothing.
        If mh.KeisanHoho = 11 Then '11追加11/8
            If mh.建物重量選択Chk = True Then
                btv = btv & ml.Λһ()
            Else
                btv = btv & ml.ΛӘ()
            End If
        ElseIf mh.KeisanHoho = 12 Then
            If mh.建物重量選択3Chk = 1 Then
                btv = btv & ml.Λә()
            ElseIf mh.建物重量選択3Chk = 2 Then
                btv = btv & ml.ΛӨ()
            ElseIf mh.建物重量選択3Chk = 3 Then
                btv = btv & ml.Λө()
            End If
        End If
        ac = 8
        ab.Dispose()
        ab = New System.Drawing.Font(mh.InsatuFont, ac, System.Drawing.FontStyle.Regular)

        PX = mh.PLeft

        ' When YousiBairitu is 1.4, the header lines start 5 mm higher on the page than in the other
        ' layout. Each later line sits 3 mm below the one before.
        If YousiBairitu = 1.4 Then
            PY = mh.PTop - 5
        Else
            PY = mh.PTop - 10
        End If
        ' With PTop = 16 this line sits at 11 mm in the 1.4 layout and at 6 mm otherwise.
        aa.DrawString(btv, ab, Brushes.Black, PX, PY)

        btv = mh.Komoku(0)
        PX = mh.PLeft
        If YousiBairitu = 1.4 Then
            PY = mh.PTop - 2
        Else
            PY = mh.PTop - 7
        End If
        aa.DrawString(btv, ab, Brushes.Black, PX, PY)    '構造用件名印刷

        ' The site and person lines are drawn only when btp = 1, and each is skipped if its Komoku
        ' entry is empty.
        If btp = 1 Then
            If mh.Komoku(7) <> "" Then '現場
                btv = ml.sne & mh.Komoku(7)
                PX = mh.PLeft
                If YousiBairitu = 1.4 Then
                    PY = mh.PTop + 1
                Else
                    PY = mh.PTop - 4
                End If
                aa.DrawString(btv, ab, Brushes.Black, PX, PY)
            End If
            If mh.Komoku(4) <> "" Then
                btv = ml.snf() & mh.Komoku(4)  '構造担当者
                ' The person line takes the slot below the site line when one was printed.
                ' Otherwise it moves up into the site slot so no gap is left.
                If mh.Komoku(7) <> "" Then
                    If YousiBairitu = 1.4 Then
                        PY = mh.PTop + 4
                    Else
                        PY = mh.PTop - 1
                    End If
                Else
                    If YousiBairitu = 1.4 Then
                        PY = mh.PTop + 1
                    Else
                        PY = mh.PTop - 4
                    End If
                End If
                PX = mh.PLeft
                aa.DrawString(btv, ab, Brushes.Black, PX, PY)
            End If
        End If

        ab.Dispose()
        If YousiBairitu = 1.4 Then
            ac = 72
            ab = New System.Drawing.Font(ml.Ό, ac, System.Drawing.FontStyle.Bold)
        Else
            ac = 72
            ab = New System.Drawing.Font(ml.Ό, ac, System.Drawing.FontStyle.Bold)
        End If

        If YousiBairitu = 1.4 Then
            btw = ml.sng()
        Else
            btw = ml.nsq()
        End If

        ' Measured once, so all five copies share one size. Each copy is centred horizontally at
        ' 205 mm or 105 mm.
        SiZ = aa.MeasureString(btw, ab, 5000, SF)
        If YousiBairitu = 1.4 Then
            PX = 205 - SiZ.Width / 2
        Else
            PX = 105 - SiZ.Width / 2
        End If
        ' The vertical centres are PTop + 40, 90, 140, 190 and 240, which are 50 mm apart. With
        ' PTop = 16 the first is centred at 56 mm.
        PY = mh.PTop + 40 - (SiZ.Height / 2)
        aa.DrawString(btw, ab, Brushes.Gray, PX, PY)

        If YousiBairitu = 1.4 Then
            PX = 205 - SiZ.Width / 2
        Else
            PX = 105 - SiZ.Width / 2
        End If
        PY = mh.PTop + 90 - (SiZ.Height / 2)
        aa.DrawString(btw, ab, Brushes.Gray, PX, PY)

        If YousiBairitu = 1.4 Then
            PX = 205 - SiZ.Width / 2
        Else
            PX = 105 - SiZ.Width / 2
        End If
        PY = mh.PTop + 140 - (SiZ.Height / 2)
        aa.DrawString(btw, ab, Brushes.Gray, PX, PY)

        If YousiBairitu = 1.4 Then
            PX = 205 - SiZ.Width / 2
        Else
            PX = 105 - SiZ.Width / 2
        End If
        PY = mh.PTop + 190 - (SiZ.Height / 2)
        aa.DrawString(btw, ab, Brushes.Gray, PX, PY)
        buh = btw '12/19

        If YousiBairitu = 1.4 Then
            PX = 205 - SiZ.Width / 2
        Else
            PX = 105 - SiZ.Width / 2
        End If
        PY = mh.PTop + 240 - (SiZ.Height / 2)
        aa.DrawString(btw, ab, Brushes.Gray, PX, PY)

        ac = 10.5
        ab.Dispose()
        ab = New System.Drawing.Font(mh.InsatuFont, ac, System.Drawing.FontStyle.Regular)
        ' When unticked, nothing is printed and RunningPageNo stays unchanged.
        If Checkページ印刷.Checked = True Then
            ' These branches can only move RunningPageNo forward, to the first page number held in SectionStartPage(1) or
            ' SectionStartPage(30) + 1.
            If bpj = 31 And Check平面図.Checked = True And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
                btv = ml.nsy & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)
            ElseIf bpj = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ml.nsy & (SectionStartPage(30) + 1)
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ml.nsy & (SectionStartPage(30) + 1)
                RunningPageNo = SectionStartPage(30) + 1
            Else
                ' With the cover ticked, the start-number box is ignored.
                If Check表紙.Checked = True Then
                    btv = ml.nsy & CStr(RunningPageNo)
                Else
                    ' An empty or non-numeric box gives 0, so the raw counter is printed.
                    If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                        btv = ml.nsy & CStr(RunningPageNo)
                    Else
                        ' For example, RunningPageNo = 3 with a start number of 10 prints page 12.
                        btv = ml.nsy & CStr(RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1)
                    End If
                End If
            End If
            ' RunningPageNo advances on every page, so the next page follows on from the one just printed.
            RunningPageNo = RunningPageNo + 1
            If Check頁印刷中央下.Checked = True Then
                ' The suffix is added only for bottom-centre placement. It is measured together
                ' with the number, so centring covers both.
                btv = btv & ml.nsz()
                SiZ = aa.MeasureString(btv, ab, 1000, SF)
                ' This test is on YousiBairitu = 1, not 1.4 as above. Its else branch positions for the
                ' wider page.
                If YousiBairitu = 1 Then
                    PX = mh.PLeft + 90 - (SiZ.Width / 2)
                Else
                    PX = mh.PLeft + 180 - (SiZ.Width / 2)
                End If
                ' The text ends at PTop + 275 mm, so its bottom edge stays fixed whatever the font
                ' height.
                PY = mh.PTop + 275 - SiZ.Height
                aa.DrawString(btv, ab, Brushes.Black, PX, PY)
            Else
                SiZ = aa.MeasureString(btv, ab, 1000, SF)
                If YousiBairitu = 1 Then
                    ' Right-aligned, so the number's right edge is at PLeft + 175 mm (or 385 mm),
                    ' on the row at PTop − 10.
                    PX = mh.PLeft + 175 - (SiZ.Width)
                Else
                    PX = mh.PLeft + 385 - (SiZ.Width)
                End If
                PY = mh.PTop - 10
                aa.DrawString(btv, ab, Brushes.Black, PX, PY)
            End If
        End If
        ' Releases the last font, pen and brush created in this method.
        ab.Dispose()
        ae.Dispose()
        ad.Dispose()
    End Sub
End Class
