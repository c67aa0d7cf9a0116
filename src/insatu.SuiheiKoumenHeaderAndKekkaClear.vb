' Draws the header block of each printed sheet and clears the stored result tables. The header
' routine sets the margins in ma.mh.PLeft and ma.mh.PTop from the printable offsets, then writes
' the title and item lines, stamps a repeated gray watermark, and finally prints and advances the
' page counter. 書式設定6 checks the watermark text that the header routine leaves in btw. KekkaClear
' empties the result arrays unless ma.mh.SetugoKekkaKeisanCHK is set.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page's header, watermark and page number. Each call advances RunningPageNo when page numbers
    ''' are on, so call it exactly once per printed page or the numbers skip.
    ''' </summary>
    Private Sub 水平構面見出し描画(ByVal gr As System.Drawing.Graphics)

        Dim fnt As Font
        Dim fsz As Single
        Dim brs As SolidBrush
        Dim red As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        brs = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        fsz = 9
        fnt = New Font(ma.mh.InsatuFont, fsz, FontStyle.Regular)
        Dim xx As Single
        Dim yy As Single

        Dim sk As New StringFormat

        ' All coordinates below are in millimetres, and MeasureString returns sizes in the same
        ' unit, so this must come before any measuring or drawing.
        gr.PageUnit = GraphicsUnit.Millimeter

        ' Offsets up to 5 pull the margin in, e.g. PrintableOffsetX = 3 gives PLeft = 17 mm; any offset above 5
        ' gives the fixed 15 mm.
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

        ' The bottom-centred page number option moves the left margin 4 mm further out, which also
        ' shifts the header lines and the centred number; e.g. PrintableOffsetX = 3 gives PLeft =
        ' 13.
        If Check頁印刷中央下.Checked = True Then
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If

        Dim SS As SizeF
        Dim Versidsp As String = ""
        Versidsp = ma.ml.Λҹ() + Mid(ma.mh.VERSION, 5)  '//ver4変更

        ' Val returns 0 for blank or non-numeric bsv, so such values take the nsp() prefix;
        ' otherwise the bsv text comes first, joined by ΛҺ().
        If Val(bsv) = 0 Then
            btv = ma.ml.nsp() + Versidsp + ma.mh.VERSIONSUB + ma.ml.mfo()
        Else
            btv = bsv & ma.ml.ΛҺ() & Versidsp & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If

        ' Only KeisanHoho 11 and 12 append a suffix; under 12, a 建物重量選択3Chk outside 1 to 3 adds
        ' nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk = True Then     ' 多雪区域
                btv += ma.ml.Λһ()
            Else
                btv += ma.ml.ΛӘ()
            End If

        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                btv += ma.ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                btv += ma.ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                btv += ma.ml.Λө()
            End If
        End If

        fsz = 8  '  200110
        ' Each font is disposed before its variable is reassigned, so only one Font is held at a
        ' time, and the last one is released at the end.
        fnt.Dispose()
        fnt = New Font(ma.mh.InsatuFont, fsz, FontStyle.Regular)
        xx = ma.mh.PLeft
        ' With YousiBairitu = 1.4 every header line sits 5 mm lower than otherwise: the title is
        ' at PTop - 5 instead of PTop - 10, and each following line is 3 mm further down.
        If YousiBairitu = 1.4 Then
            yy = ma.mh.PTop - 5
        Else
            yy = ma.mh.PTop - 10
        End If
        gr.DrawString(btv, fnt, Brushes.Black, xx, yy)

        btv = ma.mh.Komoku(0)
        xx = ma.mh.PLeft
        If YousiBairitu = 1.4 Then
            yy = ma.mh.PTop - 2
        Else
            yy = ma.mh.PTop - 7
        End If
        gr.DrawString(btv, fnt, Brushes.Black, xx, yy)

        ' The Komoku(7) and Komoku(4) lines appear only when btp = 1.
        If btp = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                btv = ma.ml.sne() & ma.mh.Komoku(7)
                xx = ma.mh.PLeft
                If YousiBairitu = 1.4 Then
                    yy = ma.mh.PTop + 1
                Else
                    yy = ma.mh.PTop - 4
                End If
                gr.DrawString(btv, fnt, Brushes.Black, xx, yy)
            End If
            If ma.mh.Komoku(4) <> "" Then
                btv = ma.ml.snf() & ma.mh.Komoku(4)
                ' When Komoku(7) is empty, the Komoku(4) line takes its slot, so no blank row is
                ' left.
                If ma.mh.Komoku(7) <> "" Then
                    If YousiBairitu = 1.4 Then
                        yy = ma.mh.PTop + 4
                    Else
                        yy = ma.mh.PTop - 1
                    End If
                Else
                    If YousiBairitu = 1.4 Then
                        yy = ma.mh.PTop + 1
                    Else
                        yy = ma.mh.PTop - 4
                    End If
                End If
                xx = ma.mh.PLeft
                gr.DrawString(btv, fnt, Brushes.Black, xx, yy)
            End If
        End If
        ' The watermark is centred horizontally at 205 mm for YousiBairitu = 1.4 and at 105 mm
        ' otherwise. It is stamped five times, 50 mm apart from PTop + 40 to PTop + 240, each copy
        ' centred vertically on that height.
        If YousiBairitu = 1.4 Then
            fsz = 72
            fnt.Dispose()
            fnt = New Font(ma.ml.Ό(), fsz, FontStyle.Bold)
            btw = ma.ml.sng()
            SS = gr.MeasureString(btw, fnt, 5000, sk)
            xx = 205 - SS.Width / 2
            yy = ma.mh.PTop + 40 - SS.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, xx, yy)
            xx = 205 - SS.Width / 2
            yy = ma.mh.PTop + 90 - SS.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, xx, yy)
            xx = 205 - SS.Width / 2
            yy = ma.mh.PTop + 140 - SS.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, xx, yy)
            xx = 205 - SS.Width / 2
            yy = ma.mh.PTop + 190 - SS.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, xx, yy)
            buh = btw
            xx = 205 - SS.Width / 2
            yy = ma.mh.PTop + 240 - SS.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, xx, yy)
        Else
            fsz = 72
            fnt.Dispose()
            fnt = New Font(ma.ml.Ό(), fsz, FontStyle.Bold)
            ' This text stays in btw after the call, and 書式設定6 checks for it.
            btw = ma.ml.nsq()
            SS = gr.MeasureString(btw, fnt, 5000, sk)
            xx = 105 - SS.Width / 2
            yy = ma.mh.PTop + 40 - SS.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, xx, yy)
            xx = 105 - SS.Width / 2
            yy = ma.mh.PTop + 90 - SS.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, xx, yy)
            xx = 105 - SS.Width / 2
            yy = ma.mh.PTop + 140 - SS.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, xx, yy)
            buh = btw
            xx = 105 - SS.Width / 2
            yy = ma.mh.PTop + 190 - SS.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, xx, yy)
            xx = 105 - SS.Width / 2
            yy = ma.mh.PTop + 240 - SS.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, xx, yy)
        End If


        fsz = 10.5
        fnt.Dispose()
        fnt = New Font(ma.mh.InsatuFont, fsz, FontStyle.Regular) 'ver6.1.4ver9
        If Checkページ印刷.Checked = True Then
            ' Jumps the counter to the page stored in SectionStartPage only when that page is ahead of RunningPageNo, so
            ' numbering never goes backwards.
            If (bpj = 31 And Check平面図.Checked = True And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo) Then      '平面図
                btv = ma.ml.nsy() & SectionStartPage(1)
                RunningPageNo = CInt(SectionStartPage(1))
            ElseIf (bpj = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo) Then   '解説書:金物一覧表
                btv = ma.ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = CInt(SectionStartPage(30) + 1)
            ElseIf (bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo) Then   '解説書:金物一覧表
                btv = ma.ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = CInt(SectionStartPage(30) + 1)
            ElseIf Check表紙.Checked = True Then
                btv = ma.ml.nsy() & RunningPageNo
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                btv = ma.ml.nsy() & RunningPageNo
            Else
                ' Only the shown number is shifted, not RunningPageNo. For example, RunningPageNo = 3 with a start of
                ' 10 prints 12.
                btv = ma.ml.nsy() & (RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1)
            End If
            ' Incremented after the number is built, so RunningPageNo always holds the next page.
            RunningPageNo += 1       ' ページNo.加算

            ' When bottom-centred, the number is centred on PLeft + 90 (btp = 1) or PLeft + 180,
            ' with its bottom edge at PTop + 275.
            If Check頁印刷中央下.Checked = True Then
                btv += ma.ml.nsz()
                SS = gr.MeasureString(btv, fnt, 1000, sk)
                If btp = 1 Then
                    xx = ma.mh.PLeft + 90 - SS.Width / 2
                Else
                    xx = ma.mh.PLeft + 180 - SS.Width / 2
                End If
                yy = ma.mh.PTop + 275 - SS.Height
                gr.DrawString(btv, fnt, Brushes.Black, xx, yy)
            Else
                ' Otherwise the number is right-aligned so it ends at PLeft + 175 (btp = 1) or
                ' PLeft + 385, at PTop - 10, the same row as the title when YousiBairitu is not
                ' 1.4.
                SS = gr.MeasureString(btv, fnt, 1000, sk)
                If btp = 1 Then
                    xx = ma.mh.PLeft + 175 - SS.Width
                Else
                    xx = ma.mh.PLeft + 385 - SS.Width
                End If
                yy = ma.mh.PTop - 10
                gr.DrawString(btv, fnt, Brushes.Black, xx, yy)
            End If

        End If
        fnt.Dispose()
        sk.Dispose()
        brs.Dispose()
        red.Dispose()
    End Sub


    ''' <summary>
    ''' Continues only when btw contains the ma.ml.nsq() text, which the header's non-1.4 watermark
    ''' branch stores. It then empties btw, so the next check needs a fresh header call. Any other
    ''' btw content closes this form, sets ma.mh.AP終了Chk and ends the application.
    ''' </summary>
    Private Sub 書式設定6()
        If InStr(btw, ma.ml.nsq()) > 0 Then             '2008/10/17
            btw = ""
        Else
            Me.Close()
            ma.mh.AP終了Chk = True
            Application.Exit()        '強制終了  '中断時の終了処理
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while ma.mh.SetugoKekkaKeisanCHK is True, so earlier results survive.
    ''' </summary>
    Private Sub KekkaClear()
        Dim j As Integer
        Dim K As Integer

        If ma.mh.SetugoKekkaKeisanCHK = False Then    '継続モードでない時
            ' Sets all 53 × 53 = 2809 cells of each of the eleven arrays to an empty string, so
            ' every array needs indices 0 to 52 in both dimensions. Kekka3Clear through
            ' Kekka6Clear and Kanagu_Clear are then called.
            For j = 0 To 52
                For K = 0 To 52    'Ver3.7A Add
                    ma.mh.SetugoKekka1(j, K) = ""
                    ma.mh.SetugoKekka2(j, K) = ""
                    ma.mh.Hyo3Kekka1(j, K) = ""
                    ma.mh.Hyo3Kekka2(j, K) = ""
                    ma.mh.ToshiHasira(j, K) = ""
                    ma.mh.SumiHashira1(j, K) = ""
                    ma.mh.SumiHashira2(j, K) = ""
                    ma.mh.KanaNyuroku1(j, K) = ""
                    ma.mh.KanaNyuroku2(j, K) = ""
                    ma.mh.NchiNyuroku1(j, K) = ""
                    ma.mh.NchiNyuroku2(j, K) = ""
                Next
            Next
            Kekka3Clear()     '   3階Clear
            Kekka4Clear()     '   4階Clear
            Kekka5Clear()     '   5階Clear
            Kekka6Clear()     '   6階Clear
            Kanagu_Clear()
        End If
    End Sub
End Class
