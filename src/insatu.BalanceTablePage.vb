' Draws one wall-quantity table per storey onto a supplied Graphics and keeps two rounded ratios
' per storey in BalanceJusokuRituX and BalanceJusokuRituY for other code in the class. Every
' figure is read from storey-indexed arrays on ma.mh, and every label and format string comes from
' a method on ma.ml. Each table is positioned from ma.mh.PLeft and ma.mh.PTop and sits 61 units
' below the previous one. Its left column is centred near PLeft+45 and its right column near
' PLeft+135, with a vertical rule at PLeft+91 between them. Values computed in upper rows (ss1,
' ss2, kb1up, sa1, sa2) feed the rows below them, so the order of the rows cannot be changed
' freely.
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class insatu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared scratch string: each label or formatted number is put here, measured with
    ''' MeasureString and then drawn.
    ''' </summary>
    Private Kaiy As String

    ''' <summary>
    ''' Draws one calculation table per storey, j = 1 to Kaidate + 1, and stores the final ratios in
    ''' BalanceJusokuRituX(j) and BalanceJusokuRituY(j). Any runtime error jumps to ErrHandler. Tables already drawn stay on the
    ''' page, and later storeys are skipped.
    ''' </summary>
    Private Sub バランス描画(ByVal g As Graphics)
        '地盤面ごとの壁量

        Dim objPen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim wk_y As Single
        Dim wk_x As Single
        ' szkb1up keeps the y of the table's top rule for the outer verticals; szkb50up keeps the
        ' y where the middle vertical starts and is moved down partway through the table.
        Dim szkb50up As Single
        Dim szkb1up As Single
        Dim objF As Font
        Dim FSize As Single = 9
        objF = New Font(ma.mh.InsatuFont, FSize, FontStyle.Regular)      'フォント作成
        Dim Org_X As Single   '用紙のオリジン位置(X座標)
        Dim Org_Y As Single   '用紙のオリジン位置(Y座標)
        Dim sf As System.Drawing.StringFormat
        sf = New StringFormat()         '文字の配置に使用する情報を保持します。

        Dim ZangenFlag(3) As Boolean
        Dim KaigenFlag(3) As Boolean
        Dim i As Integer
        Dim y As Integer

        Dim work1 As Single        '作業用
        Dim work2 As Single        '作業用
        Dim ss1 As Single          '作業用
        Dim sa1 As Single          '作業用
        Dim ss2 As Single          '作業用
        Dim sa2 As Single          '作業用

        Dim kb1up As Single             '作業用
        Dim kb50up As Single
        Dim V1S As Single               '1G壁量m２
        Dim V50S As Single              '50cm壁量m２

        Dim V1Z As Single               '1G偏心率％
        Dim V50Z As Single              '50cm偏心率％

        Dim WSS As String
        Dim WY_Start As Single      '印刷開始行位置

        Dim strStr As String
        Dim size As SizeF

        ' With unstructured error handling, the font, pen and StringFormat have to be disposed
        ' separately on the normal exit and in ErrHandler.
        On Error GoTo ErrHandler

        ' Inner rules use 0.1; the top rule, bottom rule and outer verticals switch to 0.3 and
        ' then back.
        objPen.Width = 0.1
        y = 1
        Dim j As Integer
        ' Kaidate+1 passes, one table each; y starts at 1 and moves with j, so table j begins at
        ' PTop + 61*(j-1). For example, storey 2 starts 61 units below storey 1.
        For j = 1 To ma.mh.Kaidate + 1


            '階の名称を書きます                
            FSize = 12
            ' The previous Font is disposed before each replacement so that each size change frees
            ' the old GDI font.
            objF.Dispose()
            objF = New Font(ma.mh.InsatuFont, FSize, FontStyle.Regular)      'フォント作成
            ' A title is chosen only for j = 1, 2 and 3.
            If (j = 1) Then

                Kaiy = ma.ml.Οс()   '"１階壁量計算表"

            ElseIf (j = 2) Then
                Kaiy = ma.ml.Οт()  '"２階壁量計算表"

            ElseIf (j = 3) Then

                Kaiy = ma.ml.Οу()  '"３階壁量計算表"
            End If
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            ' Centres the title in a 180-unit band; a title 40 wide is drawn at PLeft + 70.
            work1 = ma.mh.PLeft + (18 * 10 - size.Width) / 2
            work2 = ma.mh.PTop + 2 + 61 * (y - 1)
            g.DrawString(Kaiy, objF, Brushes.Black, work1, work2)  ' 文字列の描画
            FSize = 9
            objF.Dispose()
            objF = New Font(ma.mh.InsatuFont, FSize, FontStyle.Regular)      'フォント作成
            '-----------------------------------------------

            '見出し 上
            '             kb1up            kb50up
            '地盤面  １㎡あたり（ｍ２）     50cmあたり
            '-----------------------------------------------
            wk_y = ma.mh.PTop + 8 + 61 * (y - 1)
            szkb1up = wk_y
            szkb50up = wk_y
            objPen.Width = 0.3
            g.DrawLine(objPen, ma.mh.PLeft, wk_y, ma.mh.PLeft + 181, wk_y)
            objPen.Width = 0.1
            wk_y = wk_y + 3
            Kaiy = ma.ml.ksb()   '"１㎡あたり（ｍ２）"
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            ' The left column's headings are centred on PLeft+45, and the right column's on
            ' PLeft+135.
            work1 = ma.mh.PLeft + 45 - size.Width / 2
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画

            Kaiy = ma.ml.ksa()   '"50cmあたり"
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 135 - size.Width / 2
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            wk_y = wk_y + 3
            g.DrawLine(objPen, ma.mh.PLeft, wk_y, ma.mh.PLeft + 181, wk_y)
            wk_y = wk_y + 3

            '-----------------------------------------------
            '壁量  必要（ｍ２）       存在（ｍ２）            
            '-----------------------------------------------
            If ((ma.mh.Kaidate = 0) Or (ma.mh.Kaidate = 1 And j = 2) Or (ma.mh.Kaidate = 2 And j = 3)) Then
                Kaiy = ma.ml.okz() '"壁量"
            Else
                Kaiy = ma.ml.ola() '"必要壁量"
            End If
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 5
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            ' The left column shows JusinY(j) and the right column shows JusinX(j), each divided
            ' by 1000 and formatted with the lmt pattern.
            Kaiy = Format(ma.mh.JusinY(j) / 1000, ma.ml.lmt())

            ' Left-pads to 10 characters before the text is right-aligned so that its right edge
            ' lands at PLeft+80.
            Kaiy = Space(10 - Len(Kaiy)) + Kaiy
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 80 - size.Width
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            Kaiy = ma.ml.lms() 'm2
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 83

            ' Only this row rounds the half-height before drawing; the other rows subtract it
            ' unrounded.
            work2 = wk_y - Math.Round(size.Height / 2, 0)
            g.DrawString(Kaiy, objF, Brushes.Black, work1, work2) ' 文字列の描画
            ' The same unit label is drawn again at PLeft+173, just past the right column's
            ' numbers, which end at PLeft+170.
            work1 = ma.mh.PLeft + 173
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画


            If ((ma.mh.Kaidate = 0) Or (ma.mh.Kaidate = 1 And j = 2) Or (ma.mh.Kaidate = 2 And j = 3)) Then
                Kaiy = ma.ml.old() '"壁量"
            Else
                Kaiy = ma.ml.ole() '"存在壁量"
            End If
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 96
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            Kaiy = Format(ma.mh.JusinX(j) / 1000, ma.ml.lmt())

            Kaiy = Space(10 - Len(Kaiy)) + Kaiy
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 170 - size.Width
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画

            wk_y = wk_y + 3
            g.DrawLine(objPen, ma.mh.PLeft, wk_y, ma.mh.PLeft + 181, wk_y)
            wk_y = wk_y + 3

            '-----------------------------------------------
            '壁量充足率 
            '-----------------------------------------------

            Kaiy = ma.ml.olf() '"壁量充足率"
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 5
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画

            ' Truncates the quotient to an integer and then divides by 1000. For example, 12345.6
            ' / 10 = 1234.56 becomes 1234 and then 1.234. ss1 is overwritten in the
            ' required-strength row.
            ss1 = Fix(ma.mh.SumKabeKryoriX(j) / ma.mh.Seino_SumKabeRyo50upX(j)) / 1000
            Kaiy = Format(ss1, ma.ml.lmt())          '実数結果
            Kaiy = Space(10 - Len(Kaiy)) + Kaiy
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 80 - size.Width

            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            Kaiy = ma.ml.lms() 'm2
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 83
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            work1 = ma.mh.PLeft + 173
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            Kaiy = ma.ml.olg() '"壁量充足率"
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 96
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画

            ' Same calculation for the Y sums; the result goes into ss2 and is shown in the right
            ' column.
            ss2 = Fix(ma.mh.SumKabeKryoriY(j) / ma.mh.Seino_SumKabeRyo50upY(j)) / 1000
            Kaiy = Format(ss2, ma.ml.lmt())
            Kaiy = Space(10 - Len(Kaiy)) + Kaiy
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 170 - size.Width
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画

            wk_y = wk_y + 3
            g.DrawLine(objPen, ma.mh.PLeft, wk_y, ma.mh.PLeft + 181, wk_y)

            '-----------------------------------------------
            '充足率における必要耐力(ｋＮ) 
            '-----------------------------------------------
            wk_y = wk_y + 9
            ' This note is drawn twice, right-aligned at PLeft+50 and PLeft+73, 3 units above the
            ' next row's centre and so just under the rule.
            Kaiy = ma.ml.Οф() '"備考"
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 50 - size.Width
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - 3 - size.Height / 2)  ' 文字列の描画
            work1 = ma.mh.PLeft + 73 - size.Width
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - 3 - size.Height / 2)  ' 文字列の描画

            ' Together with the +9 above, this gives a net +3 from the rule, the same spacing as
            ' the other rows.
            wk_y = wk_y - 6
            Kaiy = ma.ml.olh() '"必要耐力"
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 5
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            ' LateGet calls, at run time, the shared Math method named by ma.ml.Ґ() on
            ' JusinY(j)/1000 - ss1. The result is cut to three decimals, so 2.34567 becomes
            ' 2345.67, then 2345, then 2.345. A name that does not resolve raises an error and
            ' control goes to ErrHandler.
            ss1 = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.JusinY(j) / 1000 - ss1}, Nothing, Nothing, Nothing) * 1000) / 1000
            Kaiy = Format(ss1, ma.ml.lmt())           '実数結果
            Kaiy = Space(10 - Len(Kaiy)) + Kaiy
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 80 - size.Width

            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            Kaiy = ma.ml.lms() 'm2
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 83
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            work1 = ma.mh.PLeft + 173
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            Kaiy = ma.ml.oli() '"必要耐力"
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 96
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            ' Same as for ss1, using JusinX(j) and the previous ss2.
            ss2 = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.JusinX(j) / 1000 - ss2}, Nothing, Nothing, Nothing) * 1000) / 1000
            Kaiy = Format(ss2, ma.ml.lmt())           '実数結果
            Kaiy = Space(10 - Len(Kaiy)) + Kaiy
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 170 - size.Width
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画

            wk_y = wk_y + 3
            wk_x = wk_y
            ' The middle vertical for the upper block runs from the header rule down to this row's
            ' bottom.
            g.DrawLine(objPen, ma.mh.PLeft + 91, szkb50up, ma.mh.PLeft + 91, wk_y)
            '-----------------------------------------------
            '充足率
            '（耐力要素数量・平行四辺形倍率等による補正数量）
            '-----------------------------------------------

            wk_y = wk_y + 3
            Kaiy = ma.ml.olj() '"充足率"
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 5
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            ' A 7-point font is used for the small marks, which are placed so that their bottom
            ' edge sits 1 unit below the row centre.
            FSize = 7
            objF.Dispose()
            objF = New Font(ma.mh.InsatuFont, FSize, FontStyle.Regular)      'フォント作成
            '充足率値
            '（耐力要素数量・平行四辺形倍率等による補正数量） 
            Kaiy = ma.ml.Α() 'Α

            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 49
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y + 1 - size.Height)  ' 文字列の描画
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 72
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y + 1 - size.Height)  ' 文字列の描画
            FSize = 9
            objF.Dispose()
            objF = New Font(ma.mh.InsatuFont, FSize, FontStyle.Regular)      'フォント作成
            '壁量充足率表示

            Kaiy = Format((ma.mh.SumKabeNejiriX(j) + ma.mh.SumKabeNejiriY(j)) / 1000000, ma.ml.lmt())

            ' kb1up is parsed back from the formatted text, so it carries the rounding of the lmt
            ' format. Val always reads '.' as the decimal separator, whatever the culture.
            kb1up = Val(Kaiy)

            If Len(Kaiy) < 10 Then Kaiy = Space(10 - Len(Kaiy)) + Kaiy
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 170 - size.Width
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画

            wk_y = wk_y + 3
            szkb50up = wk_y

            g.DrawLine(objPen, ma.mh.PLeft, wk_y, ma.mh.PLeft + 181, wk_y)
            g.DrawLine(objPen, ma.mh.PLeft, wk_x, ma.mh.PLeft + 181, wk_x)


            wk_y = wk_y + 3
            'ネジ本數
            'ネジ（倍率１以上）
            '（ｍ２）
            Kaiy = ma.ml.olm() '"ネジ（倍率１以上）"
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 5
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画

            ' Takes the square root of kb1up over the X total and rounds it half up to three
            ' decimals with Fix(x*1000+0.5)/1000. For example, 0.12345 becomes 123.95 and then
            ' 0.123, while 0.1236 becomes 124.1 and then 0.124.
            Kaiy = Format(Fix(Math.Sqrt(kb1up / ma.mh.Seino_SumKabeRyo50upX(j)) * 1000 + 0.5) / 1000, ma.ml.lmt())
            ' sa1 is taken from the formatted string, not from the unformatted value, and is the
            ' divisor for the X ratio below.
            sa1 = Val(Kaiy) '"×ネジの数" sa1 
            Kaiy = Space(10 - Len(Kaiy)) + Kaiy

            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 80 - size.Width
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            Kaiy = ma.ml.lms() 'm2
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 83
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            work1 = ma.mh.PLeft + 173
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画

            Kaiy = ma.ml.oln() '"ネジ（倍率１以上）"
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 96
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画

            ' Same rounding with the Y total; the result, sa2, is the divisor for the Y ratio.
            Kaiy = Format(Fix(Math.Sqrt(kb1up / ma.mh.Seino_SumKabeRyo50upY(j)) * 1000 + 0.5) / 1000, ma.ml.lmt())

            sa2 = Val(Kaiy) '"×ネジの数" sa2 

            Kaiy = Space(10 - Len(Kaiy)) + Kaiy
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 170 - size.Width
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画

            wk_y = wk_y + 3

            g.DrawLine(objPen, ma.mh.PLeft, wk_y, ma.mh.PLeft + 181, wk_y)

            '-----------------------------------------------
            ' 充足率
            '-----------------------------------------------
            wk_y = wk_y + 3
            Kaiy = ma.ml.olo() '"充足率"
            size = g.MeasureString(Kaiy, objF, 1000, sf)       '文字列の大きさをPixel単位で測定       
            work1 = ma.mh.PLeft + 5
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画

            '小数点第２位まで算出し、値を表示

            BalanceJusokuRituX(j) = Fix((ss1 / sa1 * 100) + 0.9) / 100
            ' The same expression is computed again for display, and the luy suffix is appended.
            Kaiy = Format(Fix((ss1 / sa1 * 100) + 0.9) / 100, ma.ml.kfa())
            Kaiy += ma.ml.luy()


            Kaiy = Space(10 - Len(Kaiy)) + Kaiy
            size = g.MeasureString(Kaiy, objF, 1000, sf)       '文字列の大きさをPixel単位で測定       
            ' The position comes from the width of the full padded string; after the cut to 9
            ' characters, the drawn text ends short of PLeft+80 by the width of the removed
            ' characters.
            work1 = ma.mh.PLeft + 80 - size.Width                  '右寄せ
            Kaiy = Strings.Left(Kaiy, 9)
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画

            Kaiy = ma.ml.olp() '"充足率"
            size = g.MeasureString(Kaiy, objF, 1000, sf)
            work1 = ma.mh.PLeft + 96
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画


            ' Same rounding as BalanceJusokuRituX(j), applied to the second direction.
            BalanceJusokuRituY(j) = Fix((ss2 / sa2 * 100) + 0.9) / 100
            ' This is the display copy of the Y ratio, formatted and suffixed in the same way as
            ' the X one.
            Kaiy = Format(Fix((ss2 / sa2 * 100) + 0.9) / 100, ma.ml.kfa())
            Kaiy += ma.ml.luy()

            Kaiy = Space(10 - Len(Kaiy)) + Kaiy
            size = g.MeasureString(Kaiy, objF, 1000, sf)      '文字列の大きさをPixel単位で測定       
            work1 = ma.mh.PLeft + 170 - size.Width               '右寄せ
            Kaiy = Strings.Left(Kaiy, 9)            '小数点第２位まで算出　し、値を表示
            g.DrawString(Kaiy, objF, Brushes.Black, work1, wk_y - size.Height / 2)  ' 文字列の描画
            wk_y = wk_y + 3

            objPen.Width = 0.3
            ' The thick bottom rule and the two outer verticals, drawn from szkb1up, close the
            ' table's frame.
            g.DrawLine(objPen, ma.mh.PLeft, wk_y, ma.mh.PLeft + 181, wk_y)          '横線 最終行

            g.DrawLine(objPen, ma.mh.PLeft, szkb1up, ma.mh.PLeft, wk_y)
            g.DrawLine(objPen, ma.mh.PLeft + 181, szkb1up, ma.mh.PLeft + 181, wk_y)
            objPen.Width = 0.1
            ' Closes the lower block's middle vertical, from the rule kept in szkb50up down to the
            ' bottom.
            g.DrawLine(objPen, ma.mh.PLeft + 91, szkb50up, ma.mh.PLeft + 91, wk_y)


            ' Advances the vertical slot so that the next storey's table starts 61 units lower.
            y = y + 1
        Next
        ' Normal exit; this is the only path that returns without the grey message.
        objF.Dispose()
        objPen.Dispose()
        sf.Dispose()
        Exit Sub

        '----------------------------
ErrHandler: '枠外
        ' Error path: a 72-point bold font named by ma.ml.Ό() is created for the message.
        FSize = 72
        objF.Dispose()
        objF = New Font(ma.ml.Ό(), FSize, FontStyle.Bold)      'フォント作成
        Kaiy = ma.ml.nxn()
        size = g.MeasureString(Kaiy, objF, 5000, sf)
        ' The message is centred on x = 105, with no PLeft offset, and vertically on PTop+140. It
        ' is measured with width 5000 so that wide text does not wrap.
        work1 = 105 - size.Width / 2
        work2 = ma.mh.PTop + 140 - size.Height / 2
        g.DrawString(Kaiy, objF, Brushes.Gray, work1, work2)  ' 文字列の描画
        ' The handler does not resume, so the method ends after these disposals; tables already
        ' drawn stay on the page.
        objF.Dispose()
        objPen.Dispose()
        sf.Dispose()

    End Sub

End Class
