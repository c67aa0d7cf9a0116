' Draws each printed page's header text, gray watermark and optional page number onto a Graphics
' in millimetre units, and tallies how often each kana label occurs in two result grids. 印刷要求
' takes its margins from the adjustment values and its layout from 用紙倍率 and the form's check
' boxes, and adds one to the shared counter 現在表示No each time it prints a page number. 左上表示作成
' clears and refills the kana counts and flags in ma.mh. Both methods use the 左上表示文字 field as
' scratch text, so after either call it holds only the last string built.
Imports System.Math
Imports System.Drawing.Printing


Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values 31 and 32 let the page number jump to a figure number taken from 図名.
    ''' </summary>
    Dim 表示No As Integer
    Dim 表題名 As Object
    ''' <summary>
    ''' Running page number: it is printed and then increased by one per page, so its value before
    ''' the first page sets the first number.
    ''' </summary>
    Dim 現在表示No As Integer
    ''' <summary>
    ''' Only elements 1 and 30 are read here.
    ''' </summary>
    Dim 図名() As Object
    ''' <summary>
    ''' The header and watermark use A3 positions only when this equals 1.4, but the page number
    ''' uses A4 positions only when it equals 1. Any other value therefore gets an A4 header with A3
    ''' page-number positions.
    ''' </summary>
    Dim 用紙倍率 As Object
    Dim 項目表示 As Object
    ''' <summary>
    ''' Scratch text shared by both methods and overwritten before each use.
    ''' </summary>
    Dim 左上表示文字 As String
    Dim 名称 As String
    Dim 計算書名称 As String

    Private Sub 印刷要求(ByVal aa As System.Drawing.Graphics)
        Dim ab As Font
        Dim fs As Single
        Dim ad As System.Drawing.SolidBrush
        Dim ae As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        ad = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        fs = 9
        ab = New Font(ma.mh.InsatuFont, fs, FontStyle.Regular)
        Dim hh, hh2 As Single
        Dim ke As New System.Drawing.StringFormat()
        aa.PageUnit = GraphicsUnit.Millimeter
        ' With an adjustment of 3 the left margin is 17 mm. Any adjustment above 5 gives 15 mm,
        ' the same as 5. The top margin works the same way: 16 minus the adjustment, or 11.
        If 左余白調整 <= 5 Then
            ma.mh.PLeft = 20 - 左余白調整
        Else
            ma.mh.PLeft = 15
        End If
        If 上余白調整 <= 5 Then
            ma.mh.PTop = 16 - 上余白調整
        Else
            ma.mh.PTop = 11
        End If
        ' The 4 mm shift moves everything drawn relative to PLeft, not only the page number.
        If Check頁印刷中央下.Checked = True Then
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If
        Dim aj As SizeF '文字列表示用範囲
        Dim 版表示 As String = ""
        版表示 = ma.ml.版表示見出し() & Mid(ma.mh.VERSION, 5)
        ' Val returns 0 for empty text or text not starting with a number, so such titles also get
        ' the default heading.
        If Val(表題名) = 0 Then
            左上表示文字 = ma.ml.表題既定() & 版表示 & ma.mh.VERSIONSUB & ma.ml.表題末尾()
        Else
            左上表示文字 = 表題名 & ma.ml.表題区切り() & 版表示 & ma.mh.VERSIONSUB & ma.ml.表題末尾()
        End If
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk Then
                左上表示文字 = 左上表示文字 & ma.ml.建物重量選択有表示()
            Else
                左上表示文字 = 左上表示文字 & ma.ml.建物重量選択無表示()
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then
            ' Any value other than 1, 2 or 3 appends nothing.
            If ma.mh.建物重量選択3Chk = 1 Then
                左上表示文字 = 左上表示文字 & ma.ml.建物重量選択1表示()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                左上表示文字 = 左上表示文字 & ma.ml.建物重量選択2表示()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                左上表示文字 = 左上表示文字 & ma.ml.建物重量選択3表示()
            End If
        End If

        fs = 8
        ab = New Font(ma.mh.InsatuFont, fs, FontStyle.Regular)
        hh = ma.mh.PLeft
        ' Header lines are 3 mm apart: PTop -5, -2, +1, +4 on A3 and -10, -7, -4, -1 otherwise.
        If 用紙倍率 = 1.4 Then
            hh2 = ma.mh.PTop - 5
        Else
            hh2 = ma.mh.PTop - 10
        End If
        aa.DrawString(左上表示文字, ab, Brushes.Black, hh, hh2)
        左上表示文字 = ma.mh.Komoku(0)
        hh = ma.mh.PLeft
        If 用紙倍率 = 1.4 Then
            hh2 = ma.mh.PTop - 2
        Else
            hh2 = ma.mh.PTop - 7
        End If
        aa.DrawString(左上表示文字, ab, Brushes.Black, hh, hh2)
        If 項目表示 = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                左上表示文字 = ma.ml.項目7見出し() & ma.mh.Komoku(7)
                hh = ma.mh.PLeft
                If 用紙倍率 = 1.4 Then
                    hh2 = ma.mh.PTop + 1
                Else
                    hh2 = ma.mh.PTop - 4
                End If
                aa.DrawString(左上表示文字, ab, Brushes.Black, hh, hh2)
            End If
            If ma.mh.Komoku(4) <> "" Then
                左上表示文字 = ma.ml.項目4見出し() & ma.mh.Komoku(4)
                ' Item 4 moves up into item 7's line when item 7 is blank.
                If ma.mh.Komoku(7) <> "" Then
                    If 用紙倍率 = 1.4 Then
                        hh2 = ma.mh.PTop + 4
                    Else
                        hh2 = ma.mh.PTop - 1
                    End If
                ElseIf 用紙倍率 = 1.4 Then
                    hh2 = ma.mh.PTop + 1
                Else
                    hh2 = ma.mh.PTop - 4
                End If
                hh = ma.mh.PLeft
                aa.DrawString(左上表示文字, ab, Brushes.Black, hh, hh2)
            End If
        End If

        ' Five gray copies 50 mm apart are each centred on x = 205 mm (A3) or 105 mm. The x
        ' position ignores PLeft, while each copy is centred vertically on PTop plus 40, 90, 140,
        ' 190 or 240.
        If 用紙倍率 = 1.4 Then
            fs = 72
            ab = New Font(ma.ml.透かし文字フォント(), fs, FontStyle.Bold)
            名称 = ma.ml.透かし文字A3()
            ' The 5000 layout width is wide enough that the 72-point text measures as one
            ' unwrapped line.
            aj = aa.MeasureString(名称, ab, 5000, ke)
            hh = 205 - aj.Width / 2
            hh2 = ma.mh.PTop + 40 - aj.Height / 2
            aa.DrawString(名称, ab, Brushes.Gray, hh, hh2)
            hh = 205 - aj.Width / 2
            hh2 = ma.mh.PTop + 90 - aj.Height / 2
            aa.DrawString(名称, ab, Brushes.Gray, hh, hh2)
            hh = 205 - aj.Width / 2
            hh2 = ma.mh.PTop + 140 - aj.Height / 2
            aa.DrawString(名称, ab, Brushes.Gray, hh, hh2)
            hh = 205 - aj.Width / 2
            hh2 = ma.mh.PTop + 190 - aj.Height / 2
            aa.DrawString(名称, ab, Brushes.Gray, hh, hh2)
            計算書名称 = 名称
            hh = 205 - aj.Width / 2
            hh2 = ma.mh.PTop + 240 - aj.Height / 2
            aa.DrawString(名称, ab, Brushes.Gray, hh, hh2)
        Else
            fs = 72
            ab = New Font(ma.ml.透かし文字フォント(), fs, FontStyle.Bold)
            名称 = ma.ml.透かし文字A4()
            aj = aa.MeasureString(名称, ab, 5000, ke)
            hh = 105 - aj.Width / 2
            hh2 = ma.mh.PTop + 40 - aj.Height / 2
            aa.DrawString(名称, ab, Brushes.Gray, hh, hh2)
            hh = 105 - aj.Width / 2
            hh2 = ma.mh.PTop + 90 - aj.Height / 2
            aa.DrawString(名称, ab, Brushes.Gray, hh, hh2)
            hh = 105 - aj.Width / 2
            hh2 = ma.mh.PTop + 140 - aj.Height / 2
            aa.DrawString(名称, ab, Brushes.Gray, hh, hh2)
            計算書名称 = 名称
            hh = 105 - aj.Width / 2
            hh2 = ma.mh.PTop + 190 - aj.Height / 2
            aa.DrawString(名称, ab, Brushes.Gray, hh, hh2)
            hh = 105 - aj.Width / 2
            hh2 = ma.mh.PTop + 240 - aj.Height / 2
            aa.DrawString(名称, ab, Brushes.Gray, hh, hh2)
        End If


        fs = 10.5
        ab = New Font(ma.mh.InsatuFont, fs, FontStyle.Regular)
        If Checkページ印刷.Checked = True Then

            ' The page shows 図名(1) and the counter jumps to it. After the increment the counter is
            ' above 図名(1), so this branch fires once and later pages continue from it.
            If 表示No = 31 And Check平面図.Checked = True And 図名(1) > 0 And 図名(1) > 現在表示No Then
                左上表示文字 = ma.ml.図番号見出し() & 図名(1)
                現在表示No = 図名(1)
            ElseIf 表示No = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And 図名(30) + 1 > 0 And 図名(30) + 1 > 現在表示No Then

                左上表示文字 = ma.ml.図番号見出し() & (図名(30) + 1)
                現在表示No = 図名(30) + 1
            ElseIf 表示No = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And 図名(30) + 1 > 0 And 図名(30) + 1 > 現在表示No Then
                左上表示文字 = ma.ml.図番号見出し() & (図名(30) + 1)
                現在表示No = 図名(30) + 1
            Else
                If Check表紙.Checked = True Then
                    左上表示文字 = ma.ml.図番号見出し() & 現在表示No


                Else
                    ' Fix(Val) truncates the start number, so "2.7" becomes 2. With counter 3 and
                    ' start 10 the label shows 12; a blank or non-positive start prints the
                    ' counter unchanged.
                    If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                        左上表示文字 = ma.ml.図番号見出し() & 現在表示No
                    Else
                        左上表示文字 = ma.ml.図番号見出し() & 現在表示No + Fix(Val(Text印刷開始番号.Text)) - 1
                    End If
                End If
            End If

            現在表示No = 現在表示No + 1

            If Check頁印刷中央下.Checked = True Then
                左上表示文字 = 左上表示文字 & ma.ml.頁番号末尾()

                aj = aa.MeasureString(左上表示文字, ab, 1000, ke)
                ' The text is centred on PLeft+90 (ratio 1) or PLeft+180, with its bottom edge at
                ' PTop+275.
                If 用紙倍率 = 1 Then
                    hh = ma.mh.PLeft + 90 - aj.Width / 2
                Else
                    hh = ma.mh.PLeft + 180 - aj.Width / 2
                End If
                hh2 = ma.mh.PTop + 275 - aj.Height
                aa.DrawString(左上表示文字, ab, Brushes.Black, hh, hh2)
            Else
                aj = aa.MeasureString(左上表示文字, ab, 1000, ke)
                ' The text is right-aligned so it ends at PLeft+175 (ratio 1) or PLeft+385.
                If 用紙倍率 = 1 Then
                    hh = ma.mh.PLeft + 175 - aj.Width
                Else
                    hh = ma.mh.PLeft + 385 - aj.Width
                End If
                hh2 = ma.mh.PTop - 10
                aa.DrawString(左上表示文字, ab, Brushes.Black, hh, hh2)
            End If


        End If


    End Sub

    ''' <summary>
    ''' Counts, over the SetugoTenX by SetugoTenY cells of Hyo3Kekka1 and Hyo3Kekka2, how many cells
    ''' match each of the 11 labels in KanaITIRAN row 0. Row 1 gets the first table's counts and row
    ''' 2 the second's.
    ''' </summary>
    Private Sub 左上表示作成()
        Dim aa, bb As Integer
        Dim cc As String = ""
        ma.mh.KanaNyurokuChk1 = False
        ma.mh.KanaNyurokuChk2 = False
        ' Only rows 1 and 2 are cleared; row 0 holds the labels being matched.
        For aa = 1 To 2
            For bb = 0 To 10
                ma.mh.KanaITIRAN(aa, bb) = 0
            Next bb
        Next aa
        Dim cntchk As Integer
        For aa = 0 To ma.mh.SetugoTenX - 1
            For bb = 0 To ma.mh.SetugoTenY - 1
                左上表示文字 = ma.mh.Hyo3Kekka1(aa + 2, bb + 2)
                If Strings.Left(左上表示文字, 1) = ma.ml.先頭記号1() Then
                    左上表示文字 = Mid(左上表示文字, 2)
                End If
                ' The second prefix is checked after the first is stripped, so text starting with
                ' both loses both. Only the second prefix sets the flag.
                If Strings.Left(左上表示文字, 1) = ma.ml.先頭記号2() Then
                    左上表示文字 = Mid(左上表示文字, 2)
                    ma.mh.KanaNyurokuChk1 = True
                End If

                cc = ma.mh.Hyo3Kekka2(aa + 2, bb + 2)
                If Strings.Left(cc, 1) = ma.ml.先頭記号1() Then
                    cc = Mid(cc, 2)
                End If
                If Strings.Left(cc, 1) = ma.ml.先頭記号2() Then
                    cc = Mid(cc, 2)
                    ma.mh.KanaNyurokuChk2 = True
                End If
                ' Every label equal to the text is counted, so a duplicated label gets the same
                ' cell counted once per copy; text matching no label is not counted.
                For cntchk = 0 To 10
                    If 左上表示文字 = ma.mh.KanaITIRAN(0, cntchk) Then
                        ma.mh.KanaITIRAN(1, cntchk) = ma.mh.KanaITIRAN(1, cntchk) + 1
                    End If
                    If cc = ma.mh.KanaITIRAN(0, cntchk) Then
                        ma.mh.KanaITIRAN(2, cntchk) = ma.mh.KanaITIRAN(2, cntchk) + 1
                    End If
                Next cntchk
            Next bb
        Next aa
    End Sub


End Class
