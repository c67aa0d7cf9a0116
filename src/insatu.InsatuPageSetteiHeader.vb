' Draws the header and page decorations for one printed page onto a Graphics in millimetre units.
' 印刷ページ設定 works out left and top margins from the form fields 印刷位置 and ページ数 and stores them in
' ma.mh.PLeft and ma.mh.PTop. Every later position is an offset from those two values. It then
' draws a title line, up to three item lines from ma.mh.Komoku, five large grey copies of one
' string, and optionally a page number. The counter Ｐ is a form field that keeps its value between
' calls and grows by one on each call that prints a number, so pages must be drawn in order.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compared with 31 and 32 to decide whether the page number comes from siyou instead of the
    ''' running counter.
    ''' </summary>
    Dim 印刷ページ As Integer
    Dim 印刷位置 As Integer
    Dim ページ数 As Integer
    ''' <summary>
    ''' When Val gives 0, including for non-numeric text, the title starts with ma.ml.nsp instead of
    ''' this value.
    ''' </summary>
    Dim sss As Object
    ''' <summary>
    ''' Running page counter, incremented once per numbered page and never reset here.
    ''' </summary>
    Dim Ｐ As Integer
    ''' <summary>
    ''' Only slots 1 and 30 are read, as candidate page numbers for pages 31 and 32.
    ''' </summary>
    Dim siyou() As Object
    Dim Obj As Object
    ''' <summary>
    ''' Only when this equals 1 are the Komoku(7) and Komoku(4) lines drawn.
    ''' </summary>
    Dim 頁区分 As Object
    Dim タイトル As String
    Dim 重量表 As String
    Dim タイトル印刷 As String

''' <summary>
''' Mutates ma.mh.PLeft, ma.mh.PTop, Ｐ and タイトル as side effects, so callers that read them
''' afterwards see this page's values.
''' </summary>
Private Sub 印刷ページ設定(ByVal C As Graphics)
    Dim nonPen As New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))      'ペン作成
    Dim nonBrush As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))       'ブラシ作成
    Dim nonFont As Font                                                             'フォント作成
    Dim nonSng As Single

    nonSng = 9                                                                      'フォントサイズ
    nonFont = New Font(ma.mh.InsatuFont, nonSng, FontStyle.Regular)                       'フォント（スタイル）
    Dim nonSngX As Single
    Dim nonSngY As Single
    Dim nonSF As New StringFormat                                                           'ストリングフォームの作成

    ' Millimetre units make every numeric offset below a distance on paper.
    C.PageUnit = GraphicsUnit.Millimeter                                            '単位をmmに
    ' Left margin shrinks as 印刷位置 rises: 3 gives 17 mm, and 6 or more gives a fixed 15 mm. A
    ' negative value passes the test, so -2 gives 22 mm.
    If 印刷位置 <= 5 Then
        ma.mh.PLeft = 20 - 印刷位置
    Else
        ma.mh.PLeft = 15
    End If

    ' Same scheme for the top margin: ページ数 = 2 gives 14 mm, and 6 or more gives 11 mm.
    If ページ数 <= 5 Then
        ma.mh.PTop = 16 - ページ数
    Else
        ma.mh.PTop = 11
    End If

    ' Applied after the clamp above, so with centred bottom numbering a 15 mm margin becomes 11
    ' mm.
    If Check頁印刷中央下.Checked = True Then
        ma.mh.PLeft = ma.mh.PLeft - 4
    End If

    '文字列描写***************************************
    Dim S As String = ""
    ' Mid from position 5 drops the first four characters of VERSION.
    S = ma.ml.Λҹ & Mid(ma.mh.VERSION, 5)
    If Val(sss) = 0 Then
        タイトル = ma.ml.nsp & S & ma.mh.VERSIONSUB & ma.ml.mfo
    Else
        タイトル = sss & ma.ml.ΛҺ & S & ma.mh.VERSIONSUB & ma.ml.mfo

    End If
    ' Only calculation modes 11 and 12 add a suffix. In mode 12, a 建物重量選択3Chk outside 1 to 3 adds
    ' nothing.
    If ma.mh.KeisanHoho = 11 Then
        If ma.mh.建物重量選択Chk = True Then
            タイトル = タイトル & ma.ml.Λһ
        Else
            タイトル = タイトル & ma.ml.ΛӘ
        End If
    ElseIf ma.mh.KeisanHoho = 12 Then
        If ma.mh.建物重量選択3Chk = 1 Then
            タイトル = タイトル & ma.ml.Λә
        ElseIf ma.mh.建物重量選択3Chk = 2 Then
            タイトル = タイトル & ma.ml.ΛӨ
        ElseIf ma.mh.建物重量選択3Chk = 3 Then
            タイトル = タイトル & ma.ml.Λө
        End If
    End If
    ' The 9 pt font is never drawn with; it is disposed before the 8 pt font replaces it.
    nonFont.Dispose()

    nonSng = 8                                                                      'フォントサイズ
    nonFont = New Font(ma.mh.InsatuFont, nonSng, FontStyle.Regular)                       'フォント（スタイル）

    nonSngX = ma.mh.PLeft
    If Obj = 1.4 Then
        nonSngY = ma.mh.PTop - 5                          '描画位置（Y座標）
    Else
        nonSngY = ma.mh.PTop - 10                          '描画位置（Y座標）
    End If
    C.DrawString(タイトル, nonFont, Brushes.Black, nonSngX, nonSngY)         '描画

    タイトル = ma.mh.Komoku(0)                                         '6.4.4 042

    nonSngX = ma.mh.PLeft
    If Obj = 1.4 Then
        nonSngY = ma.mh.PTop - 2                          '描画位置（Y座標）
    Else
        nonSngY = ma.mh.PTop - 7                          '描画位置（Y座標）
    End If
    C.DrawString(タイトル, nonFont, Brushes.Black, nonSngX, nonSngY)         '描画
    ' Lines are stacked 3 mm apart. If Komoku(7) is blank, the Komoku(4) line moves up into its
    ' slot, so no gap is left.
    If 頁区分 = 1 Then
        If ma.mh.Komoku(7) <> "" Then
            タイトル = ma.ml.sne & ma.mh.Komoku(7)
            nonSngX = ma.mh.PLeft
            If Obj = 1.4 Then
                nonSngY = ma.mh.PTop + 1                          '描画位置（Y座標）
            Else
                nonSngY = ma.mh.PTop - 4                          '描画位置（Y座標）
            End If
            C.DrawString(タイトル, nonFont, Brushes.Black, nonSngX, nonSngY)         '描画
        End If
        If ma.mh.Komoku(4) <> "" Then
            タイトル = ma.ml.snf & ma.mh.Komoku(4)
            If ma.mh.Komoku(7) <> "" Then
                If Obj = 1.4 Then
                    nonSngY = ma.mh.PTop + 4                          '描画位置（Y座標）
                Else
                    nonSngY = ma.mh.PTop - 1                          '描画位置（Y座標）
                End If
            Else
                If Obj = 1.4 Then
                    nonSngY = ma.mh.PTop + 1                          '描画位置（Y座標）
                Else
                    nonSngY = ma.mh.PTop - 4                          '描画位置（Y座標）
                End If
            End If
            nonSngX = ma.mh.PLeft
            C.DrawString(タイトル, nonFont, Brushes.Black, nonSngX, nonSngY)         '描画
        End If
    End If


    nonFont.Dispose()
    ' The 72 pt string is drawn five times, 50 mm apart from PTop+40 to PTop+240. Each point is a
    ' centre, because half the measured size is subtracted. The horizontal centre is 205 mm in
    ' layout 1.4 and 105 mm otherwise.
    If Obj = 1.4 Then
        nonSng = 72                                                                      'フォントサイズ
        nonFont = New Font(ma.ml.Ό, nonSng, FontStyle.Bold)                              'フォント（スタイル）
        重量表 = ma.ml.sng
        Dim sSize As SizeF = C.MeasureString(重量表, nonFont, 5000, nonSF)
        nonSngX = 205 - sSize.Width / 2
        nonSngY = ma.mh.PTop + 40 - sSize.Height / 2                          '描画位置（Y座標)
        C.DrawString(重量表, nonFont, Brushes.Gray, nonSngX, nonSngY)         '描画
        nonSngX = 205 - sSize.Width / 2
        nonSngY = ma.mh.PTop + 90 - sSize.Height / 2                          '描画位置（Y座標)
        C.DrawString(重量表, nonFont, Brushes.Gray, nonSngX, nonSngY)         '描画
        nonSngX = 205 - sSize.Width / 2
        nonSngY = ma.mh.PTop + 140 - sSize.Height / 2                         '描画位置（Y座標)
        C.DrawString(重量表, nonFont, Brushes.Gray, nonSngX, nonSngY)         '描画
        nonSngX = 205 - sSize.Width / 2
        nonSngY = ma.mh.PTop + 190 - sSize.Height / 2                         '描画位置（Y座標)
        C.DrawString(重量表, nonFont, Brushes.Gray, nonSngX, nonSngY)         '描画
        タイトル印刷 = 重量表
        nonSngX = 205 - sSize.Width / 2
        nonSngY = ma.mh.PTop + 240 - sSize.Height / 2                    '描画位置（Y座標)
        C.DrawString(重量表, nonFont, Brushes.Gray, nonSngX, nonSngY)         '描画
    Else
        nonSng = 72                                                                      'フォントサイズ
        nonFont = New Font(ma.ml.Ό, nonSng, FontStyle.Bold)                              'フォント（スタイル）

        重量表 = ma.ml.nsq


        Dim sSize As SizeF = C.MeasureString(重量表, nonFont, 5000, nonSF)

        nonSngX = 105 - sSize.Width / 2
        nonSngY = ma.mh.PTop + 40 - sSize.Height / 2                        '描画位置（Y座標)
        C.DrawString(重量表, nonFont, Brushes.Gray, nonSngX, nonSngY)         '描画
        nonSngX = 105 - sSize.Width / 2
        nonSngY = ma.mh.PTop + 90 - sSize.Height / 2                        '描画位置（Y座標)
        C.DrawString(重量表, nonFont, Brushes.Gray, nonSngX, nonSngY)         '描画
        nonSngX = 105 - sSize.Width / 2
        nonSngY = ma.mh.PTop + 140 - sSize.Height / 2                        '描画位置（Y座標)
        C.DrawString(重量表, nonFont, Brushes.Gray, nonSngX, nonSngY)         '描画

        タイトル印刷 = 重量表
        nonSngX = 105 - sSize.Width / 2
        nonSngY = ma.mh.PTop + 190 - sSize.Height / 2                       '描画位置（Y座標)
        C.DrawString(重量表, nonFont, Brushes.Gray, nonSngX, nonSngY)         '描画
        nonSngX = 105 - sSize.Width / 2
        nonSngY = ma.mh.PTop + 240 - sSize.Height / 2                       '描画位置（Y座標)
        C.DrawString(重量表, nonFont, Brushes.Gray, nonSngX, nonSngY)         '描画
    End If

    nonFont.Dispose()
    nonSng = 10.5                                                                'フォントサイズ
    nonFont = New Font(ma.mh.InsatuFont, nonSng, FontStyle.Regular)                    'フォント（スタイル）


    If Checkページ印刷.Checked = True Then   '6.7.3追加 002

        ' On pages 31 and 32 the counter may jump forward to a siyou value, but only when that
        ' value is larger, so numbering never goes backward. Example: Ｐ = 4, siyou(1) = 10 and 平面図
        ' checked prints 10, and Ｐ then becomes 11.
        If 印刷ページ = 31 And Check平面図.Checked = True And siyou(1) > 0 And siyou(1) > Ｐ Then '6.0.0追加 001
            タイトル = ma.ml.nsy & siyou(1)
            Ｐ = siyou(1)
        ElseIf 印刷ページ = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And (siyou(30) + 1) > 0 And (siyou(30) + 1) > Ｐ Then '6.0.0追加 001
            タイトル = ma.ml.nsy & (siyou(30) + 1)
            Ｐ = (siyou(30) + 1)
        ElseIf 印刷ページ = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And (siyou(30) + 1) > 0 And (siyou(30) + 1) > Ｐ Then '6.0.0追加 001
            タイトル = ma.ml.nsy & (siyou(30) + 1)
            Ｐ = (siyou(30) + 1)

        ElseIf Check表紙.Checked = True Then
            タイトル = ma.ml.nsy & Ｐ
        Else
            ' A start number offsets the counter. "5" with Ｐ = 1 prints 5, and Fix truncates 5.7
            ' to 5. Zero, negative or non-numeric text prints Ｐ unchanged.
            If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                タイトル = ma.ml.nsy & Ｐ
            Else
                タイトル = ma.ml.nsy & (Ｐ + Fix(Val(Text印刷開始番号.Text)) - 1)

            End If
        End If
        Ｐ = Ｐ + 1
        ' Centred bottom numbering: the text is centred on PLeft+90 when Obj = 1, otherwise on
        ' PLeft+180. Its bottom edge sits at PTop+275. This test uses 1, while the header tests
        ' above use 1.4.
        If Check頁印刷中央下.Checked = True Then
            タイトル = タイトル & ma.ml.nsz
            Dim sSize As SizeF = C.MeasureString(タイトル, nonFont, 1000, nonSF)   '6.3.7.5追加4 012
            If Obj = 1 Then
                nonSngX = ma.mh.PLeft + 90 - sSize.Width / 2                           '描画位置（Ｘ座標)
            Else
                nonSngX = ma.mh.PLeft + 180 - sSize.Width / 2                           '描画位置（Ｘ座標)
            End If
            nonSngY = ma.mh.PTop + 275 - sSize.Height                          '描画位置（Y座標)
            C.DrawString(タイトル, nonFont, Brushes.Black, nonSngX, nonSngY)         '描画
        Else

            ' Otherwise the number is right-aligned at the top, ending at PLeft+175 or PLeft+385,
            ' in line with the title row at PTop-10.
            Dim sSize As SizeF = C.MeasureString(タイトル, nonFont, 1000, nonSF)   '6.3.7.5追加4 012
            If Obj = 1 Then
                nonSngX = ma.mh.PLeft + 175 - sSize.Width                           '描画位置（Ｘ座標)
            Else
                nonSngX = ma.mh.PLeft + 385 - sSize.Width                           '描画位置（Ｘ座標)
            End If
            nonSngY = ma.mh.PTop - 10                          '描画位置（Y座標)
            C.DrawString(タイトル, nonFont, Brushes.Black, nonSngX, nonSngY)         '描画
        End If

    End If
    ' Releases the GDI objects created at the start. The stock Brushes used for drawing are shared
    ' and not disposed.
    nonFont.Dispose()
    nonPen.Dispose()
    nonBrush.Dispose()
    nonSF.Dispose()

End Sub


End Class
