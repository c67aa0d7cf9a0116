' Draws the printed page's heading layer onto a GDI+ Graphics in millimetres, and switches the
' form's controls when Check直下率 toggles. 直下率見出し描画 derives the margins ma.mh.PLeft and ma.mh.PTop,
' builds the version line in btv, and draws up to four header lines and five grey watermark
' copies. It then prints a page number and advances RunningPageNo. Several routines share the
' fields btv, btw, buh and RunningPageNo: 書式設定2 checks btw for the text the watermark step left
' there, and pKAKU3 draws relative to ma.mh.PTop as last set.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, clearing Check直下率 re-enables GroupBox2; when False, GroupBox2 stays disabled.
    ''' </summary>
    Dim GroupBox2有効Flg As Boolean

Private Sub 直下率見出し描画(ByVal g As Graphics)
        Dim fnt As System.Drawing.Font
        Dim fontSize As Single
        Dim brush As Drawing.SolidBrush
        Dim pen1 As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        brush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        fontSize = 9
        fnt = New Font(ma.mh.InsatuFont, fontSize, System.Drawing.FontStyle.Regular)
        Dim x, y As Single
        Dim sf As New StringFormat
        ' Every coordinate and font-independent offset below is in millimetres, so this must be
        ' set before any margin or position is used.
        g.PageUnit = GraphicsUnit.Millimeter
        ' Small offsets pull the margin inward from 20 mm (PrintableOffsetX 3 gives 17). Any value above 5
        ' fixes it at 15.
        If PrintableOffsetX <= 5 Then
            ma.mh.PLeft = 20 - PrintableOffsetX
        Else
            ma.mh.PLeft = 15
        End If
        ' The same rule applies to the top margin: PrintableOffsetY 2 gives 14, and any value above 5 gives 11.
        If PrintableOffsetY <= 5 Then
            ma.mh.PTop = 16 - PrintableOffsetY
        Else
            ma.mh.PTop = 11
        End If
        ' With bottom-centre page numbers the left margin moves 4 mm further in, so
        ' PrintableOffsetX 3 gives 17 - 4 = 13.
        If Check頁印刷中央下.Checked = True Then
            ma.mh.PLeft -= 4
        End If
        Dim sz As System.Drawing.SizeF
        Dim ver As String
        ver = ""
        ' Mid with start 5 keeps ma.mh.VERSION from its fifth character onward.
        ver = ma.ml.Λҹ & Mid(ma.mh.VERSION, 5)
        ' Val returns 0 for an empty or non-numeric bsv, so those cases take the prefix without
        ' bsv.
        If Val(bsv) = 0 Then
            btv = ma.ml.nsp & ver & ma.mh.VERSIONSUB & ma.ml.mfo
        Else
            btv = bsv & ma.ml.ΛҺ & ver & ma.mh.VERSIONSUB & ma.ml.mfo
        End If
        ' Only KeisanHoho 11 and 12 add a suffix. For 12, a 建物重量選択3Chk outside 1 to 3 adds
        ' nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk = True Then
                btv = btv & ma.ml.Λһ
            Else
                btv = btv & ma.ml.ΛӘ
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                btv = btv & ma.ml.Λә
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                btv = btv & ma.ml.ΛӨ
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                btv = btv & ma.ml.Λө
            End If
        End If
        fontSize = 8
        fnt = New Font(ma.mh.InsatuFont, fontSize, System.Drawing.FontStyle.Regular)
        x = ma.mh.PLeft
        ' Header lines stack 3 mm apart. When YousiBairitu is 1.4 they start at PTop-5; otherwise they
        ' start at PTop-10.
        If YousiBairitu = 1.4 Then
            y = ma.mh.PTop - 5
        Else
            y = ma.mh.PTop - 10
        End If
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ma.mh.Komoku(0)
        x = ma.mh.PLeft
        If YousiBairitu = 1.4 Then
            y = ma.mh.PTop - 2
        Else
            y = ma.mh.PTop - 7
        End If
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        ' The two extra lines appear only when btp is 1. An empty Komoku(7) lets Komoku(4) take
        ' its slot, so no gap is left.
        If btp = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                btv = ma.ml.sne & ma.mh.Komoku(7)
                x = ma.mh.PLeft
                If YousiBairitu = 1.4 Then
                    y = ma.mh.PTop + 1
                Else
                    y = ma.mh.PTop - 4
                End If
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
            If ma.mh.Komoku(4) <> "" Then
                btv = ma.ml.snf & ma.mh.Komoku(4)
                If ma.mh.Komoku(7) <> "" Then
                    If YousiBairitu = 1.4 Then
                        y = ma.mh.PTop + 4
                    Else
                        y = ma.mh.PTop - 1
                    End If
                Else
                    If YousiBairitu = 1.4 Then
                        y = ma.mh.PTop + 1
                    Else
                        y = ma.mh.PTop - 4
                    End If
                End If
                x = ma.mh.PLeft
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
        End If
        ' Five watermark copies are centred on x=205 when YousiBairitu is 1.4, or x=105 otherwise. They sit
        ' 50 mm apart, from PTop+40 to PTop+240. The 5000 layout width keeps the measured text on
        ' one line.
        If YousiBairitu = 1.4 Then
            fontSize = 72
            fnt = New Font(ma.ml.Ό, fontSize, System.Drawing.FontStyle.Bold)
            btw = ma.ml.sng
            sz = g.MeasureString(btw, fnt, 5000, sf)
            x = 205 - sz.Width / 2
            y = ma.mh.PTop + 40 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            x = 205 - sz.Width / 2
            y = ma.mh.PTop + 90 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            x = 205 - sz.Width / 2
            y = ma.mh.PTop + 140 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            x = 205 - sz.Width / 2
            y = ma.mh.PTop + 190 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            ' buh receives the watermark text in both branches, just after a different copy.
            buh = btw
            x = 205 - sz.Width / 2
            y = ma.mh.PTop + 240 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)
        Else
            fontSize = 72
            fnt = New Font(ma.ml.Ό, fontSize, System.Drawing.FontStyle.Bold)
            ' This branch leaves ma.ml.nsq in btw, which is the text 書式設定2 searches for.
            btw = ma.ml.nsq
            sz = g.MeasureString(btw, fnt, 5000, sf)
            x = 105 - sz.Width / 2
            y = ma.mh.PTop + 40 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            x = 105 - sz.Width / 2
            y = ma.mh.PTop + 90 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            x = 105 - sz.Width / 2
            y = ma.mh.PTop + 140 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            buh = btw
            x = 105 - sz.Width / 2
            y = ma.mh.PTop + 190 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            x = 105 - sz.Width / 2
            y = ma.mh.PTop + 240 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)
        End If
        fontSize = 10.5
        fnt = New Font(ma.mh.InsatuFont, fontSize, System.Drawing.FontStyle.Regular)
        If Checkページ印刷.Checked = True Then
            ' RunningPageNo is the running page counter. For sections 31 and 32 it jumps forward to the SectionStartPage
            ' count only when that count is ahead, and it never moves back.
            If bpj = 31 And Check平面図.Checked = True And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
                btv = ma.ml.nsy & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)
            ElseIf bpj = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And (SectionStartPage(30) + 1) > 0 And (SectionStartPage(30) + 1) > RunningPageNo Then
                btv = ma.ml.nsy & (SectionStartPage(30) + 1)
                RunningPageNo = (SectionStartPage(30) + 1)
            ElseIf bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And (SectionStartPage(30) + 1) > 0 And (SectionStartPage(30) + 1) > RunningPageNo Then
                btv = ma.ml.nsy & (SectionStartPage(30) + 1)
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf Check表紙.Checked = True Then
                btv = ma.ml.nsy & RunningPageNo
            Else
                ' Fix(Val(...)) truncates the box's text, and an empty, non-numeric or
                ' non-positive entry means no offset. With start 5 and RunningPageNo 1 the page
                ' prints as 5, because of the minus 1.
                If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                    btv = ma.ml.nsy & RunningPageNo
                Else
                    btv = ma.ml.nsy & CStr(RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1)
                End If
            End If
            ' The counter advances after every numbered page, including jumped ones: after a jump
            ' to SectionStartPage(1) = 7, the next page counts from 8.
            RunningPageNo = RunningPageNo + 1
            If Check頁印刷中央下.Checked = True Then
                btv = btv & ma.ml.nsz
                ' The 1000 mm layout width keeps the page label on one line for measuring.
                sz = g.MeasureString(btv, fnt, 1000, sf)
                ' YousiBairitu 1 centres the number at PLeft+90, and other values centre it at PLeft+180.
                ' Subtracting the height sets the text's bottom edge at PTop+275.
                If YousiBairitu = 1 Then
                    x = ma.mh.PLeft + 90 - sz.Width / 2
                Else
                    x = ma.mh.PLeft + 180 - sz.Width / 2
                End If
                y = ma.mh.PTop + 275 - sz.Height
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            Else
                ' The number is right-aligned so that its right edge sits at PLeft+175, or at
                ' PLeft+385 when YousiBairitu is not 1, on the top header line at PTop-10.
                sz = g.MeasureString(btv, fnt, 1000, sf)
                If YousiBairitu = 1 Then
                    x = ma.mh.PLeft + 175 - sz.Width
                Else
                    x = ma.mh.PLeft + 385 - sz.Width
                End If
                y = ma.mh.PTop - 10
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
        End If
    End Sub

Private Sub 書式設定2()
        ' The form stays open only when btw still holds ma.ml.nsq. btw is then emptied, so a
        ' second call without redrawing takes the exit path.
        If InStr(btw, ma.ml.nsq) > 0 Then
            btw = ""
            Exit Sub
        Else
            ' ma.mh.AP終了Chk is set after the form is closed and before the whole application
            ' exits.
            Me.Close()
            ma.mh.AP終了Chk = True
            Application.Exit()
        End If
    End Sub

Private Sub Check直下率_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check直下率.CheckedChanged
        ' Turning the ratio check on leaves only the A3 preview active. Turning it off re-enables
        ' GroupBox2 only when GroupBox2有効Flg is set.
        If Check直下率.Checked = True Then
            ' Switching the ratio check on also forces the no-full-print option and clears
            ' Check平面図Ａ３. The off branch leaves both of these and Button印刷 as they are.
            Radio全頁印刷無.Checked = True
            GroupBox6.Enabled = False
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            Check平面図Ａ３.Checked = False
            Button印刷.Enabled = False
            ButtonプレビューＡ３.Enabled = True
        Else
            GroupBox6.Enabled = True
            GroupBox1.Enabled = True
            If GroupBox2有効Flg = True Then
                GroupBox2.Enabled = True
            End If
            ButtonプレビューＡ３.Enabled = False
        End If
    End Sub

''' <summary>
''' Draws one 72-pt bold grey copy of ma.ml.nxn, centred at x 105 and PTop+90, and overwrites btv.
''' It sets no PageUnit, so positions use whatever unit the Graphics already has.
''' </summary>
Private Sub pKAKU3(ByVal g As Graphics)
        Dim fnt As System.Drawing.Font
        Dim fontSize As Single
        Dim brush As Drawing.SolidBrush
        Dim pen1 As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        brush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        fontSize = 9
        fnt = New Font(ma.mh.InsatuFont, fontSize, System.Drawing.FontStyle.Regular)
        Dim x, y As Single
        Dim sf As New StringFormat
        fontSize = 72
        fnt = New Font(ma.ml.Ό, fontSize, System.Drawing.FontStyle.Bold)
        btv = ma.ml.nxn
        Dim sz As System.Drawing.SizeF
        sz = g.MeasureString(btv, fnt, 5000, sf)
        x = 105 - sz.Width / 2
        y = ma.mh.PTop + 90 - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Gray, x, y)
    End Sub
End Class
