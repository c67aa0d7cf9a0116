' Draws the header of one printed page, with every position in millimetres. It sets the left and
' top margins from the printable offsets and builds a title line from ma.ml calls, the version
' text and a suffix that depends on the calculation method. It then writes item lines from Komoku,
' stamps a large gray mark five times down the page and, if chosen, prints a page number. The
' fields btv and btw are reused as scratch strings, and buh is left holding the mark text.
' RunningPageNo is read and then advanced, so the method must be called once per page, in page
' order.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class insatu
	Inherits System.Windows.Forms.Form
    '頁印刷用plpページ出力
    Private Sub 火打構面見出し描画1(ByVal aa As Graphics)
        Dim ab As Font '出力に使用するフォント
        Dim ac As Single 'フォントサイズ
        Dim ad As SolidBrush
        Dim ae As Pen
        ae = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        ad = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))) '塗りつぶし色
        ac = 9 '印刷フォントサイズの指定
        ab = New Font(ma.mh.InsatuFont, ac, FontStyle.Regular) '使用するフォントの指定

        Dim af, ag As Single '表示座標
        Dim ah As New StringFormat
        ' From here on, PLeft, PTop and the fixed offsets such as 205, 105 and 275 are all read as
        ' millimetres.
        aa.PageUnit = GraphicsUnit.Millimeter

        ' Margins shrink by one mm per step up to 5, so PrintableOffsetX 3 gives 17 mm; above 5 they stay
        ' fixed.
        If PrintableOffsetX <= 5 Then
            ma.mh.PLeft = 20 - PrintableOffsetX
        Else
            ma.mh.PLeft = 15
        End If

        If PrintableOffsetY <= 5 Then
            ma.mh.PTop = 16 - PrintableOffsetY
        Else
            ma.mh.PTop = 11
        End If
        ' When the page number is centred at the bottom, the left margin moves a further 4 mm
        ' left, so 17 becomes 13.
        If Check頁印刷中央下.Checked Then
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If

        Dim ai As SizeF
        Dim aj As String = ""
        aj = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)
        ' Val gives 0 for an empty or non-numeric bsv, so those cases also take the shorter form
        ' without bsv.
        If Val(bsv) = 0 Then
            btv = ma.ml.nsp() & aj & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            btv = bsv & ma.ml.ΛҺ() & aj & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If

        ' Method 11 picks one of two suffixes from the boolean. Method 12 picks one of three for
        ' the values 1 to 3, and any other value adds nothing. Other methods add no suffix.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk Then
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

        ac = 8 '印刷フォントサイズの指定
        ' The 9 pt font is disposed before it is replaced by the 8 pt one, and each later font
        ' change follows the same order.
        ab.Dispose()
        ab = New Font(ma.mh.InsatuFont, ac, FontStyle.Regular) '使用するフォントの指定

        af = ma.mh.PLeft
        ' With YousiBairitu 1.4 the header block sits 5 mm lower than otherwise, so PTop 13 puts
        ' the title at y 8 instead of 3. Each later line goes 3 mm further down.
        If YousiBairitu = 1.4 Then
            ag = ma.mh.PTop - 5
        Else
            ag = ma.mh.PTop - 10
        End If
        aa.DrawString(btv, ab, Brushes.Black, af, ag)
        btv = ma.mh.Komoku(0)
        af = ma.mh.PLeft
        If YousiBairitu = 1.4 Then
            ag = ma.mh.PTop - 2
        Else
            ag = ma.mh.PTop - 7
        End If
        aa.DrawString(btv, ab, Brushes.Black, af, ag)
        ' Only when btp is 1 are the Komoku(7) and Komoku(4) lines drawn. When Komoku(7) is empty,
        ' Komoku(4) moves up into its slot.
        If btp = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                btv = ma.ml.sne() & ma.mh.Komoku(7)
                af = ma.mh.PLeft
                If YousiBairitu = 1.4 Then
                    ag = ma.mh.PTop + 1
                Else
                    ag = ma.mh.PTop - 4
                End If
                aa.DrawString(btv, ab, Brushes.Black, af, ag)
            End If
            If ma.mh.Komoku(4) <> "" Then
                btv = ma.ml.snf() & ma.mh.Komoku(4)
                If ma.mh.Komoku(7) <> "" Then
                    If YousiBairitu = 1.4 Then
                        ag = ma.mh.PTop + 4
                    Else
                        ag = ma.mh.PTop - 1
                    End If
                Else
                    If YousiBairitu = 1.4 Then
                        ag = ma.mh.PTop + 1
                    Else
                        ag = ma.mh.PTop - 4
                    End If
                End If
                af = ma.mh.PLeft
                aa.DrawString(btv, ab, Brushes.Black, af, ag)
            End If
        End If
        ' The 72 pt bold mark is measured against a width of 5000 so that it does not wrap. It is
        ' centred on x 205 for the 1.4 layout and on x 105 otherwise, at PTop plus 40, 90, 140,
        ' 190 and 240, which is every 50 mm.
        If YousiBairitu = 1.4 Then
            ac = 72 '印刷フォントサイズの指定
            ab.Dispose()
            ab = New Font(ma.ml.Ό(), ac, FontStyle.Bold)
            btw = ma.ml.sng() '№文字
            ai = aa.MeasureString(btw, ab, 5000, ah)
            af = 205 - (ai.Width / 2)
            ag = ma.mh.PTop + 40 - (ai.Height / 2)
            aa.DrawString(btw, ab, Brushes.Gray, af, ag)
            af = 205 - (ai.Width / 2)
            ag = ma.mh.PTop + 90 - (ai.Height / 2)
            aa.DrawString(btw, ab, Brushes.Gray, af, ag)
            af = 205 - (ai.Width / 2)
            ag = ma.mh.PTop + 140 - (ai.Height / 2)
            aa.DrawString(btw, ab, Brushes.Gray, af, ag)
            af = 205 - (ai.Width / 2)
            ag = ma.mh.PTop + 190 - (ai.Height / 2)
            aa.DrawString(btw, ab, Brushes.Gray, af, ag)
            buh = btw
            af = 205 - (ai.Width / 2)
            ag = ma.mh.PTop + 240 - (ai.Height / 2)
            aa.DrawString(btw, ab, Brushes.Gray, af, ag)
        Else
            ac = 72 '印刷フォントサイズの指定
            ab.Dispose()
            ab = New Font(ma.ml.Ό(), ac, FontStyle.Bold)
            btw = ma.ml.nsq() '№文字
            ai = aa.MeasureString(btw, ab, 5000, ah)
            af = 105 - (ai.Width / 2)
            ag = ma.mh.PTop + 40 - (ai.Height / 2)
            aa.DrawString(btw, ab, Brushes.Gray, af, ag)
            af = 105 - (ai.Width / 2)
            ag = ma.mh.PTop + 90 - (ai.Height / 2)
            aa.DrawString(btw, ab, Brushes.Gray, af, ag)
            af = 105 - (ai.Width / 2)
            ag = ma.mh.PTop + 140 - (ai.Height / 2)
            aa.DrawString(btw, ab, Brushes.Gray, af, ag)
            buh = btw
            af = 105 - (ai.Width / 2)
            ag = ma.mh.PTop + 190 - (ai.Height / 2)
            aa.DrawString(btw, ab, Brushes.Gray, af, ag)
            af = 105 - (ai.Width / 2)
            ag = ma.mh.PTop + 240 - (ai.Height / 2)
            aa.DrawString(btw, ab, Brushes.Gray, af, ag)
        End If

        ac = 10.5 '印刷フォントサイズの指定
        ab.Dispose()
        ab = New Font(ma.mh.InsatuFont, ac, FontStyle.Regular) '使用するフォントの指定
        ' The page number is drawn only when this box is checked. Otherwise RunningPageNo is
        ' neither read nor advanced.
        If Checkページ印刷.Checked Then
            ' A section start jumps the counter to that section's stored number, but only forward:
            ' a stored number not above RunningPageNo keeps normal counting.
            If bpj = 31 And Check平面図.Checked And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
                btv = ma.ml.nsy() & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)
            Else
                ' For bpj 32 the jump target is SectionStartPage(30) + 1, whether or not 金物一覧表 is
                ' checked, as long as 平面図金物 is checked.
                If bpj = 32 And Check金物一覧表.Checked And Check平面図金物.Checked And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                    ' In VB, + binds tighter than &, so a stored 7 is added to 1 first and the
                    ' text ends in 8, not 71.
                    btv = ma.ml.nsy() & SectionStartPage(30) + 1
                    RunningPageNo = SectionStartPage(30) + 1
                Else
                    If bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                        btv = ma.ml.nsy() & SectionStartPage(30) + 1
                        RunningPageNo = SectionStartPage(30) + 1
                    Else
                        ' With a cover page, or a start number that is empty or not above 0, the
                        ' counter prints unchanged; otherwise RunningPageNo 1 with start 5 prints 5, and Fix
                        ' turns 3.7 into 3.
                        If Check表紙.Checked Then
                            btv = ma.ml.nsy() & RunningPageNo
                        ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                            btv = ma.ml.nsy() & RunningPageNo
                        Else
                            btv = ma.ml.nsy() & RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1
                        End If
                    End If
                End If
            End If

            ' The counter advances after every numbered page, so after a jump to 8 the next page
            ' counts as 9.
            RunningPageNo = RunningPageNo + 1

            If Check頁印刷中央下.Checked Then
                btv = btv & ma.ml.nsz()
                ' MeasureString uses a width of 1000, so the number stays on one line and its real
                ' width and height drive the placement.
                ai = aa.MeasureString(btv, ab, 1000, ah)
                ' Only a YousiBairitu of exactly 1 uses the narrow positions; any other value uses the wide
                ' ones.
                If YousiBairitu = 1 Then
                    af = ma.mh.PLeft + 90 - (ai.Width / 2)
                Else
                    af = ma.mh.PLeft + 180 - (ai.Width / 2)
                End If
                ' The text is centred horizontally on PLeft + 90 or + 180. Because its height is
                ' subtracted, its bottom edge lands at PTop + 275, so PTop 13 puts the bottom at
                ' 288 mm.
                ag = ma.mh.PTop + 275 - ai.Height '表示位置の計算
                aa.DrawString(btv, ab, Brushes.Black, af, ag)
            Else
                ai = aa.MeasureString(btv, ab, 1000, ah)
                If YousiBairitu = 1 Then
                    ' The number is right-aligned so that it ends at PLeft + 175 or + 385. It
                    ' always sits at PTop - 10, whatever the YousiBairitu.
                    af = ma.mh.PLeft + 175 - ai.Width '表示位置の計算
                Else
                    af = ma.mh.PLeft + 385 - ai.Width '表示位置の計算
                End If
                ag = ma.mh.PTop - 10 '表示位置の計算
                aa.DrawString(btv, ab, Brushes.Black, af, ag)
            End If
        End If

        ' The last font is disposed along with the brush and pen made at the start.
        ab.Dispose()
        ad.Dispose()
        ae.Dispose()
    End Sub
End Class
