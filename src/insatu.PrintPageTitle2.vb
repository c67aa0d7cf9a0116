' Draws the header of one printed page onto a Graphics in millimetre units. It builds a title line
' from version and calculation-method text, writes up to three item lines from Komoku, repeats a
' gray watermark five times down the page, and can add a page number. WaitK and WaitJ shift the
' margins into PLeft and PTop, and Cマージン用 picks between two layouts. The field k carries the page
' counter from one call to the next, so PrintPageTitle2 has to run once per page, in print order.
Imports KabeChk6.ma.ml
Imports KabeChk6.ma.mh

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Dim WaitN, WaitK, WaitJ As Integer
    Dim IsuN As Object
    ''' <summary>
    ''' Page counter kept between calls; each call with page printing on prints a number derived
    ''' from it, then adds one.
    ''' </summary>
    Dim k As Integer
    ''' <summary>
    ''' Entries 1 and 30 are compared with k as page numbers and can move k forward.
    ''' </summary>
    Dim Cnt() As Object
    ''' <summary>
    ''' Compared with 1.4 for header and watermark placement, but with 1 for page-number placement.
    ''' </summary>
    Dim Cマージン用 As Object
    Dim KomokuChk As Object
    Dim str_Renamed As String
    Dim KinobanChk As String
    Dim InstrChk As String

    ''' <summary>
    ''' Clears btw on success, so each later call needs a page header to set it again first.
    ''' If it lacks the nsq text, the form closes, AP終了Chk is set and the whole application exits.
    ''' </summary>
    Private Sub 書式設定12()
        ' This is a substring test, so btw passes if it holds the nsq text anywhere.
        If InStr(btw, ma.ml.nsq()) > 0 Then
            btw = ""
        Else
            Me.Close()
            AP終了Chk = True
            Application.Exit()
        End If
    End Sub

    Private Sub PrintPageTitle2(ByVal g As System.Drawing.Graphics)
        Dim Font As System.Drawing.Font
        Dim FontSize As Single
        Dim pn As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim MySolidBrush As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        FontSize = 9
        Font = New System.Drawing.Font(ma.mh.InsatuFont, FontSize, System.Drawing.FontStyle.Regular)

        Dim X As Single
        Dim Y As Single
        Dim SF As New StringFormat
        ' From here on, every X, Y and size is in millimetres.
        g.PageUnit = GraphicsUnit.Millimeter

        ' WaitK from 0 to 5 moves the left edge inward from 20, so WaitK=3 gives PLeft=17; values
        ' above 5 clamp to 15. WaitJ works the same way on PTop, starting from 16.
        If WaitK <= 5 Then
            PLeft = 20 - WaitK
        Else
            PLeft = 15
        End If
        If WaitJ <= 5 Then
            PTop = 16 - WaitJ
        Else
            PTop = 11
        End If
        ' Centred-bottom numbering takes a further 4 mm off the left edge, so WaitK=3 gives 13.
        If Check頁印刷中央下.Checked Then
            PLeft -= 4
        End If

        Dim Sz As SizeF
        Dim BuffStr As String = ""
        ' Mid from position 5 drops the first four characters of VERSION.
        BuffStr = ma.ml.バージョン前文字() & Mid(ma.mh.VERSION, 5)
        ' A zero or non-numeric IsuN starts the title with the building-name text; otherwise IsuN
        ' itself and a separator start it.
        If Val(IsuN) = 0 Then
            str_Renamed = ma.ml.建物名称() & BuffStr & VERSIONSUB & ma.ml.入力項目出力文字()
        Else
            str_Renamed = IsuN & ma.ml.番号区切文字() & BuffStr & VERSIONSUB & ma.ml.入力項目出力文字()
        End If
        ' Any KeisanHoho other than 11 or 12, or a 建物重量選択3Chk outside 1 to 3, appends no
        ' weight-form text.
        If KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk Then
                str_Renamed = str_Renamed & ma.ml.建物重量ﾌｫｰﾑ1()
            Else
                str_Renamed = str_Renamed & ma.ml.建物重量ﾌｫｰﾑ2()
            End If
        ElseIf KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                str_Renamed = str_Renamed & ma.ml.建物重量ﾌｫｰﾑ3_1()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                str_Renamed = str_Renamed & ma.ml.建物重量ﾌｫｰﾑ3_2()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                str_Renamed = str_Renamed & ma.ml.建物重量ﾌｫｰﾑ3_3()
            End If
        End If

        FontSize = 8 'タイトル小さく
        Font = New System.Drawing.Font(ma.mh.InsatuFont, FontSize, System.Drawing.FontStyle.Regular)
        X = PLeft
        ' The header lines are 3 mm apart. Layout 1.4 puts them at PTop-5, -2, +1 and +4, and the
        ' other layout puts them 5 mm higher.
        If Cマージン用 = 1.4 Then
            Y = PTop - 5
        Else
            Y = PTop - 10
        End If
        g.DrawString(str_Renamed, Font, System.Drawing.Brushes.Black, X, Y)

        ' The Komoku(0) line is always drawn; the Komoku(7) and Komoku(4) lines appear only when
        ' KomokuChk is 1 and the item is not empty.
        str_Renamed = ma.mh.Komoku(0)
        X = PLeft
        If Cマージン用 = 1.4 Then
            Y = PTop - 2
        Else
            Y = PTop - 7
        End If
        g.DrawString(str_Renamed, Font, System.Drawing.Brushes.Black, X, Y)
        If KomokuChk = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                str_Renamed = ma.ml.項目7前文字() & ma.mh.Komoku(7)
                X = PLeft
                If Cマージン用 = 1.4 Then
                    Y = PTop + 1
                Else
                    Y = PTop - 4
                End If
                g.DrawString(str_Renamed, Font, System.Drawing.Brushes.Black, X, Y)
            End If
            If ma.mh.Komoku(4) <> "" Then
                str_Renamed = ma.ml.項目4前文字() & ma.mh.Komoku(4)
                ' When Komoku(7) is empty, the Komoku(4) line moves up into its slot, so no blank
                ' line is left.
                If ma.mh.Komoku(7) <> "" Then
                    If Cマージン用 = 1.4 Then
                        Y = PTop + 4
                    Else
                        Y = PTop - 1
                    End If
                Else
                    If Cマージン用 = 1.4 Then
                        Y = PTop + 1
                    Else
                        Y = PTop - 4
                    End If
                End If
                X = PLeft
                g.DrawString(str_Renamed, Font, System.Drawing.Brushes.Black, X, Y)
            End If
        End If

        ' The watermark is measured once and drawn five times, centred on X=205 or X=105. Its
        ' centres run from PTop+40 to PTop+240 in 50 mm steps.
        If Cマージン用 = 1.4 Then
            FontSize = 72
            Font = New System.Drawing.Font(ma.ml.透かしフォント名(), FontSize, System.Drawing.FontStyle.Bold)
            KinobanChk = ma.ml.下垂壁文字()
            Sz = g.MeasureString(KinobanChk, Font, 5000, SF)
            X = 205.0! - (Sz.Width / 2)
            Y = PTop + 40 - (Sz.Height / 2)
            g.DrawString(KinobanChk, Font, System.Drawing.Brushes.Gray, X, Y)
            X = 205.0! - (Sz.Width / 2)
            Y = PTop + 90 - (Sz.Height / 2)
            g.DrawString(KinobanChk, Font, System.Drawing.Brushes.Gray, X, Y)
            X = 205.0! - (Sz.Width / 2)
            Y = PTop + 140 - (Sz.Height / 2)
            g.DrawString(KinobanChk, Font, System.Drawing.Brushes.Gray, X, Y)
            X = 205.0! - (Sz.Width / 2)
            Y = PTop + 190 - (Sz.Height / 2)
            g.DrawString(KinobanChk, Font, System.Drawing.Brushes.Gray, X, Y)
            InstrChk = KinobanChk
            X = 205.0! - (Sz.Width / 2)
            Y = PTop + 240 - (Sz.Height / 2)
            g.DrawString(KinobanChk, Font, System.Drawing.Brushes.Gray, X, Y)
        Else
            FontSize = 72
            Font = New System.Drawing.Font(ma.ml.透かしフォント名(), FontSize, System.Drawing.FontStyle.Bold)
            KinobanChk = ma.ml.壁倍率文字()
            Sz = g.MeasureString(KinobanChk, Font, 5000, SF)
            X = 105.0! - (Sz.Width / 2)
            Y = PTop + 40 - (Sz.Height / 2)
            g.DrawString(KinobanChk, Font, System.Drawing.Brushes.Gray, X, Y)
            X = 105.0! - (Sz.Width / 2)
            Y = PTop + 90 - (Sz.Height / 2)
            g.DrawString(KinobanChk, Font, System.Drawing.Brushes.Gray, X, Y)
            X = 105.0! - (Sz.Width / 2)
            Y = PTop + 140 - (Sz.Height / 2)
            g.DrawString(KinobanChk, Font, System.Drawing.Brushes.Gray, X, Y)
            InstrChk = KinobanChk
            X = 105.0! - (Sz.Width / 2)
            Y = PTop + 190 - (Sz.Height / 2)
            g.DrawString(KinobanChk, Font, System.Drawing.Brushes.Gray, X, Y)
            X = 105.0! - (Sz.Width / 2)
            Y = PTop + 240 - (Sz.Height / 2)
            g.DrawString(KinobanChk, Font, System.Drawing.Brushes.Gray, X, Y)
        End If

        FontSize = 10.5
        Font = New System.Drawing.Font(ma.mh.InsatuFont, FontSize, System.Drawing.FontStyle.Regular)
        If Checkページ印刷.Checked Then
            ' The jump fires only while the count exceeds k. With Cnt(1)=4 and k=2 this page
            ' prints 4 and k becomes 5, so later pages skip this branch.
            If WaitN = 31 And Check平面図.Checked And Cnt(1) > 0 And Cnt(1) > k Then
                str_Renamed = ma.ml.Print頁開始文字() & Cnt(1)
                k = Cnt(1)
            ElseIf WaitN = 32 And Check金物一覧表.Checked And Check平面図金物.Checked And Cnt(30) + 1 > 0 And Cnt(30) + 1 > k Then
                str_Renamed = ma.ml.Print頁開始文字() & (Cnt(30) + 1)
                k = Cnt(30) + 1
            ElseIf WaitN = 32 And Not Check金物一覧表.Checked And Check平面図金物.Checked And Cnt(30) + 1 > 0 And Cnt(30) + 1 > k Then
                str_Renamed = ma.ml.Print頁開始文字() & (Cnt(30) + 1)
                k = Cnt(30) + 1
            ElseIf Check表紙.Checked Then
                str_Renamed = ma.ml.Print頁開始文字() & k
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                str_Renamed = ma.ml.Print頁開始文字() & k
            Else
                ' The start number offsets k by one less than itself, so a start of 5 with k=3
                ' prints 7.
                str_Renamed = ma.ml.Print頁開始文字() & (k + Fix(Val(Text印刷開始番号.Text)) - 1)
            End If

            ' The counter advances even on pages where one of the branches above moved it forward.
            k = k + 1
            If Check頁印刷中央下.Checked Then
                str_Renamed = str_Renamed & ma.ml.Print頁終了文字()
                Sz = g.MeasureString(str_Renamed, Font, 1000, SF)
                ' The number is centred horizontally, and its bottom edge sits at PTop+275.
                If Cマージン用 = 1 Then
                    X = PLeft + 90 - Sz.Width / 2
                Else
                    X = PLeft + 180 - Sz.Width / 2
                End If
                Y = PTop + 275 - Sz.Height
                g.DrawString(str_Renamed, Font, System.Drawing.Brushes.Black, X, Y)
            Else
                ' Otherwise the number is right-aligned, ending at PLeft+175 or PLeft+385, on the
                ' same row as the title.
                Sz = g.MeasureString(str_Renamed, Font, 1000, SF)
                If Cマージン用 = 1 Then
                    X = PLeft + 175 - Sz.Width
                Else
                    X = PLeft + 385 - Sz.Width
                End If
                Y = PTop - 10
                g.DrawString(str_Renamed, Font, System.Drawing.Brushes.Black, X, Y)
            End If
        End If
    End Sub
End Class
