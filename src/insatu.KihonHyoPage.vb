' Draws a one-page table onto the supplied Graphics: a title centred over a 170-unit width, then
' an eight-row grid whose origin btp/btq is chosen from YousiBairitu and the printable offsets.
' Every line and text position below is derived from that origin, with rows 5 units apart. Row
' text comes from mh.MenZaiSeino: rows 1–5 show column 0 of entries 0–4, rows 6–7 map entries 5–6
' to category labels, and the right column shows each entry's column 1 formatted with ml.kfa. The
' shared field btv is reused for every cell, so after the call it holds the text of the last
' right-column cell drawn.
Partial Public Class insatu
    Inherits Form

    Private Sub Kihon_Hyo(ByVal ga As Graphics)
        Dim penw As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0))) 'ペン作成
        Dim Brush As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim MojiSizeCm As Single = 9.0
        Dim MJFont2 As New Font(mh.InsatuFont, MojiSizeCm, Drawing.FontStyle.Regular)
        Dim MojiX, MojiY As Single
        Dim haneX(0 To 4) As Single
        Dim idx As Integer
        Dim sf As New StringFormat()
        Dim MjrMsg As String = ""
        '表題
        MojiSizeCm = 12.0
        ' The 9-point font is disposed before being replaced, so its handle is released at once;
        ' the same swap happens again after the title to return to 9 points for the table.
        MJFont2.Dispose()
        MJFont2 = New Font(mh.InsatuFont, MojiSizeCm, Drawing.FontStyle.Regular)

        ' Only bpn values 1 and 2 set a title; any other value leaves btv as it was before the
        ' call, so whatever text it held is drawn as the title.
        If bpn = 1 Then
            btv = ml.Ξϊ '前
        End If
        If bpn = 2 Then
            btv = ml.Ξϋ '後
        End If
        Dim AUIRect As SizeF
        AUIRect = ga.MeasureString(btv, MJFont2, 1000, sf)
        ' Centres the title over a 170-unit band starting at PLeft; a measured width of 50 gives
        ' PLeft + 60. Math.Round rounds halves to even, so a width of 51 gives an offset of 60
        ' (from 59.5), not 61.
        MojiX = mh.PLeft + Math.Round(((170 - AUIRect.Width) / 2), 0)  '表題中央
        MojiY = mh.PTop + 2

        ga.DrawString(btv, MJFont2, Brushes.Black, MojiX, MojiY)

        MojiSizeCm = 9.0
        MJFont2.Dispose()
        MJFont2 = New Font(mh.InsatuFont, MojiSizeCm, Drawing.FontStyle.Regular)
        '横点線
        penw.Width = 0.1
        Dim btp
        Dim btq
        ' YousiBairitu picks one of two grid origins. Offsets of 5 or less shift the grid back by that
        ' amount, and larger ones are capped at 5; PrintableOffsetX 3 gives btp 44, PrintableOffsetX 9 gives 42.
        If YousiBairitu = 1 Then
            If PrintableOffsetX <= 5 Then
                btp = 47 - PrintableOffsetX
            Else
                btp = 42
            End If
            If PrintableOffsetY <= 5 Then
                btq = 225 - PrintableOffsetY
            Else
                btq = 220
            End If
        Else
            If PrintableOffsetX <= 5 Then
                btp = 265 - PrintableOffsetX
            Else
                btp = 260
            End If
            If PrintableOffsetY <= 5 Then
                btq = 8 - PrintableOffsetY
            Else
                btq = 3
            End If
        End If
        ' Nine lines from btq to btq + 40 bound eight rows, each 5 units high and 116 units wide.
        For idx = 0 To 8
            ga.DrawLine(penw, btp, btq + (idx * 5), btp + 116, btq + (idx * 5))
        Next
        ' Four verticals split the grid into a label column (0–17), a data column (17–91) and a
        ' value column (91–116).
        ga.DrawLine(penw, btp, btq, btp, btq + 40)
        ga.DrawLine(penw, btp + 17, btq, btp + 17, btq + 40)
        ga.DrawLine(penw, btp + 91, btq, btp + 91, btq + 40)
        ga.DrawLine(penw, btp + 116, btq, btp + 116, btq + 40)
        '横項目名
        For idx = 0 To 7
            If idx = 0 Then
                btv = ml.lxh '工種
            End If
            If idx = 1 Then
                btv = ml.liy '名称
            End If
            If idx = 2 Then
                btv = ml.liw '規格
            End If
            If idx = 3 Then
                btv = ml.liu '単位
            End If
            If idx = 4 Then
                btv = ml.lis '数量
            End If
            If idx = 5 Then
                btv = ml.liq '単価
            End If
            If idx = 6 Then
                btv = ml.lio '金額
            End If
            If idx = 7 Then
                btv = ml.lim '備考
            End If
            AUIRect = ga.MeasureString(btv, MJFont2, 2000, sf)
            ' Labels are centred on btp + 9, near the middle of the 17-unit label column.
            ' Vertically each label is centred on btq + 3 + idx·5; for row 2 and a text height of
            ' 4 that is btq + 13, so drawing starts at btq + 11.
            MojiX = btp + 9 - Math.Round((AUIRect.Width / 2), 0)
            MojiY = btq + 3 + (idx * 5) - Math.Round((AUIRect.Height / 2))
            ga.DrawString(btv, MJFont2, Brushes.Black, MojiX, MojiY)
        Next
        '表項目データ
        For idx = 0 To 7
            If idx = 0 Then
                ' Row 0 of the data column is fixed text, not table data; rows 1–5 read column 0
                ' of MenZaiSeino entries 0–4 in order.
                btv = ml.ΞΤ '工種
            End If
            If idx = 1 Then
                btv = mh.MenZaiSeino(0, 0)
            End If
            If idx = 2 Then
                btv = mh.MenZaiSeino(1, 0)
            End If
            If idx = 3 Then
                btv = mh.MenZaiSeino(2, 0)
            End If
            If idx = 4 Then
                btv = mh.MenZaiSeino(3, 0)
            End If
            If idx = 5 Then
                btv = mh.MenZaiSeino(4, 0)
            End If
            ' Rows 6 and 7 show a label for the category code, and stay blank when the code
            ' matches none of the six listed.
            If idx = 6 Then
                btv = ""
                ' The checks are separate Ifs, not ElseIf, so if two of the code values compared
                ' were equal, the later label would win.
                If mh.MenZaiSeino(5, 0) = ml.з Then '木材
                    btv = ml.Ξθ
                End If
                If mh.MenZaiSeino(5, 0) = ml.и Then '金物
                    btv = ml.Ξι
                End If
                If mh.MenZaiSeino(5, 0) = ml.й Then '建具
                    btv = ml.Ξκ
                End If
                If mh.MenZaiSeino(5, 0) = ml.Ќ Then '他1
                    btv = ml.Ξλ
                End If
                If mh.MenZaiSeino(5, 0) = ml.Њ Then '他2
                    btv = ml.Ξμ
                End If
                If mh.MenZaiSeino(5, 0) = ml.Ј Then '他3
                    btv = ml.Ξν
                End If
            End If
            If idx = 7 Then
                btv = ""
                If mh.MenZaiSeino(6, 0) = ml.з Then '木材
                    btv = ml.Ξθ
                End If
                If mh.MenZaiSeino(6, 0) = ml.и Then '金物
                    btv = ml.Ξι
                End If
                If mh.MenZaiSeino(6, 0) = ml.й Then '建具
                    btv = ml.Ξκ
                End If
                If mh.MenZaiSeino(6, 0) = ml.Ќ Then '他1
                    btv = ml.Ξλ
                End If
                If mh.MenZaiSeino(6, 0) = ml.Њ Then '他2
                    btv = ml.Ξμ
                End If
                If mh.MenZaiSeino(6, 0) = ml.Ј Then '他3
                    btv = ml.Ξν
                End If
            End If
            AUIRect = ga.MeasureString(btv, MJFont2, 2000, sf)
            ' Data text is left-aligned 3 units inside the column border at btp + 17, with the
            ' same vertical centring as the labels.
            MojiX = btp + 20
            MojiY = btq + 3 + (idx * 5) - Math.Round((AUIRect.Height / 2))
            ga.DrawString(btv, MJFont2, Brushes.Black, MojiX, MojiY)
        Next
        '項目データ単価金額
        For idx = 0 To 7
            If idx = 0 Then
                ' Row 0 of the value column is a fixed heading. For rows 1–7, the entry at index
                ' idx − 1 is checked: an empty column 0 leaves the cell blank even if column 1
                ' holds a value; otherwise column 1 is formatted with ml.kfa.
                btv = ml.Ξό
            End If
            If idx = 1 Then
                MjrMsg = mh.MenZaiSeino(0, 0)
                If MjrMsg = "" Then
                    btv = ""
                Else
                    btv = Format((mh.MenZaiSeino(0, 1)), ml.kfa)
                End If
            End If
            If idx = 2 Then
                MjrMsg = mh.MenZaiSeino(1, 0)
                If MjrMsg = "" Then
                    btv = ""
                Else
                    btv = Format((mh.MenZaiSeino(1, 1)), ml.kfa)
                End If
            End If
            If idx = 3 Then
                MjrMsg = mh.MenZaiSeino(2, 0)
                If MjrMsg = "" Then
                    btv = ""
                Else
                    btv = Format((mh.MenZaiSeino(2, 1)), ml.kfa)
                End If
            End If
            If idx = 4 Then
                MjrMsg = mh.MenZaiSeino(3, 0)
                If MjrMsg = "" Then
                    btv = ""
                Else
                    btv = Format((mh.MenZaiSeino(3, 1)), ml.kfa)
                End If
            End If
            If idx = 5 Then
                MjrMsg = mh.MenZaiSeino(4, 0)
                If MjrMsg = "" Then
                    btv = ""
                Else
                    btv = Format((mh.MenZaiSeino(4, 1)), ml.kfa)
                End If
            End If
            If idx = 6 Then
                MjrMsg = mh.MenZaiSeino(5, 0)
                If MjrMsg = "" Then
                    btv = ""
                Else
                    btv = Format((mh.MenZaiSeino(5, 1)), ml.kfa)
                End If
            End If
            If idx = 7 Then
                MjrMsg = mh.MenZaiSeino(6, 0)
                If MjrMsg = "" Then
                    btv = ""
                Else
                    btv = Format((mh.MenZaiSeino(6, 1)), ml.kfa)
                End If
            End If

            AUIRect = ga.MeasureString(btv, MJFont2, 3000, sf)
            ' The heading is centred on btp + 104, close to the value column's midpoint of 103.5,
            ' while values are centred 3 units further right on btp + 107.
            If idx = 0 Then
                MojiX = btp + 104 - Math.Round((AUIRect.Width / 2))
            Else
                MojiX = btp + 107 - Math.Round((AUIRect.Width / 2))
            End If
            MojiY = btq + 3 + (idx * 5) - Math.Round((AUIRect.Height / 2), 0)
            ga.DrawString(btv, MJFont2, Brushes.Black, MojiX, MojiY)

        Next
        ' Font and pen are released here because they were created in this method; Brushes.Black
        ' is a shared system brush and is not disposed.
        MJFont2.Dispose()
        penw.Dispose()
        Brush.Dispose()
    End Sub

End Class
