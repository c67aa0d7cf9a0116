' Prints a table of ratio values and paired text rows onto a page whose units are millimetres. The
' title is chosen by bpn and centred over a 170 mm band that starts at mh.PLeft. Fixed-height rows
' are then drawn at a spot chosen by YousiBairitu, mh.DanperUMUchk and PrintableOffsetX. The
' number of rows depends on maincad.Radio軸組工法. The numbers are read from the mh.Tyoka* arrays at
' index bpn - 1. The text strings come from the ml members.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the title text when it is 2 or 3. It also serves as a one-based index into the
    ''' mh.Tyoka* arrays, so it must be at least 1 before drawing.
    ''' </summary>
    Private bpn As Integer
    ''' <summary>
    ''' Horizontal offset in millimetres, taken off the table's left edge.
    ''' </summary>
    Private PrintableOffsetX As Integer

    ''' <summary>
    ''' Compared with 1 to choose between the two page placements of the table.
    ''' </summary>
    Private YousiBairitu As Object

    ''' <summary>
    ''' Draws in a fixed order: title first, then grid lines, then one text line per row. The fonts
    ''' and pen it creates are disposed at the end.
    ''' </summary>
    Private Sub 図要素描画14(ByVal gr As Graphics) '矩計図
        Dim DBpen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim DBbrush As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim fontsize As Single = 9
        Dim DBfont As Font

        DBfont = New Font(mh.InsatuFont, fontsize, FontStyle.Regular)
        'ポイントの作成
        Dim dapp(2) As Point
        dapp(0) = New Point(-3000, -3000)
        dapp(1) = New Point(-1000, -3000)
        dapp(2) = New Point(-2500, -500)
        'SICの定義
        Dim sgx, sgy As Single
        'StringFormat定義
        Dim ippansf As New StringFormat()

        Dim drawstr, dim2String As String
        Dim ct(1), ct1(1) As Object
        Dim size As SizeF

        Dim s(4) As Single
        Dim st, s2 As Object
        Dim mx As Integer

        Dim ju(3), ju2(3) As Boolean

        '印刷の定義
        drawstr = ""
        dim2String = ""

        'フォントの大きさを決定
        gr.PageUnit = GraphicsUnit.Millimeter

        '表題の印字

        fontsize = 12
        DBfont.Dispose()
        DBfont = New Font(mh.InsatuFont, fontsize, FontStyle.Regular)
        ' If bpn is neither 2 nor 3, btv keeps whatever it held before, and that text is printed
        ' as the title.
        If bpn = 2 Then btv = ml.ΠВ()
        If bpn = 3 Then btv = ml.ΠГ()
        size = gr.MeasureString(btv, DBfont, 1000, ippansf)
        ' Centres the title over 170 mm. For example, a 50 mm wide title gives sgx = PLeft + 60.
        sgx = mh.PLeft + (170 - size.Width) / 2
        sgy = mh.PTop + 2
        gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)

        fontsize = 9
        DBfont.Dispose()
        DBfont = New Font(mh.InsatuFont, fontsize, FontStyle.Regular)
        ' Because the page unit is millimetres, this draws 0.2 mm lines.
        DBpen.Width = 0.2

        '１階北の外壁コメント
        If YousiBairitu = 1 Then
            ' With YousiBairitu = 1 the table sits 195 mm below PTop. It is 60 mm across with
            ' mh.DanperUMUchk False and 22 mm across with it True.
            If mh.DanperUMUchk = False Then
                ' Up to PrintableOffsetX = 5 the table shifts left 1 mm per unit of PrintableOffsetX. Above 5 it stays at
                ' the PrintableOffsetX = 5 spot (60 - 5 = 55). The other two branches follow the same rule.
                If PrintableOffsetX <= 5 Then st = 60 - PrintableOffsetX Else st = 55
                s2 = mh.PTop + 195
            Else
                If PrintableOffsetX <= 5 Then st = 22 - PrintableOffsetX Else st = 17
                s2 = mh.PTop + 195
            End If
        Else
            ' Any other YousiBairitu value moves the table to about 300 mm across and 30 mm below
            ' PTop.
            If PrintableOffsetX <= 5 Then st = 305 - PrintableOffsetX Else st = 300
            s2 = mh.PTop + 30
        End If

        If maincad.Radio軸組工法.Checked Then
            '強度部分のボード
            For mx = 1 To 8
                gr.DrawLine(DBpen, st, s2 + mx * 6, st + 90, s2 + mx * 6)
            Next mx
            '強度部分の縦線
            gr.DrawLine(DBpen, st, s2 + 6, st, s2 + 48)
            gr.DrawLine(DBpen, st + 32, s2 + 6, st + 32, s2 + 48)
            gr.DrawLine(DBpen, st + 90, s2 + 6, st + 90, s2 + 48)
        Else
            ' Five lines from s2 + 6 to s2 + 30 make four rows, which matches the four text lines
            ' written in the Else branch below.
            For mx = 1 To 5
                gr.DrawLine(DBpen, st, s2 + mx * 6, st + 90, s2 + mx * 6)
            Next mx
            '強度部分の縦線
            gr.DrawLine(DBpen, st, s2 + 6, st, s2 + 30)
            gr.DrawLine(DBpen, st + 32, s2 + 6, st + 32, s2 + 30)
            gr.DrawLine(DBpen, st + 90, s2 + 6, st + 90, s2 + 30)
        End If

        'コメント記入
        bqx = s2 + 3
        ' bqx becomes s2 + 9, the middle of the first row (s2 + 6 to s2 + 12). Every further + 6
        ' moves to the next row's middle, and sgy = bqx - height / 2 centres each line vertically.
        bqx = bqx + 6
        btv = ml.mnu()
        size = gr.MeasureString(btv, DBfont, 1000, ippansf)
        sgx = st + 3
        sgy = bqx - size.Height / 2
        gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)
        ' Shows the X ratio in the first row using the ml.kfa() format.
        btv = ml.ΠД() & Format(mh.TyokaKabeRituX(bpn - 1), ml.kfa())
        ' Left-pads the string to 10 characters. The prefix and value must fit in 10 characters,
        ' because Space refuses a negative count.
        btv = Space(10 - Len(btv)) & btv
        size = gr.MeasureString(btv, DBfont, 1000, ippansf)
        ' Right-aligns the value so it ends at st + 53, which is 21 mm past the column line at st
        ' + 32.
        sgx = st + 53 - size.Width
        sgy = bqx - size.Height / 2
        gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)
        btv = ml.ΠЕ() & Format(mh.TyokaKabeRituY(bpn - 1), ml.kfa())
        btv = Space(10 - Len(btv)) & btv
        size = gr.MeasureString(btv, DBfont, 1000, ippansf)
        ' The Y value ends at st + 80, 10 mm short of the right border.
        sgx = st + 80 - size.Width
        sgy = bqx - size.Height / 2
        gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)

        ' The label rows must match the grid drawn above. Here there are 1 + 1 + 5 = 7 rows; in
        ' the Else branch there are 1 + 3 = 4.
        If maincad.Radio軸組工法.Checked Then
            bqx = bqx + 6
            btv = ml.mnk()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 3
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)
            ' This value has no prefix, but it is padded and right-aligned to st + 53 like the
            ' ratios above it.
            btv = Format(mh.TyokaHasiraRitu(bpn - 1), ml.kfa())
            btv = Space(10 - Len(btv)) & btv
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 53 - size.Width
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)

            bqx = bqx + 6
            btv = ml.ΠЖ()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 3
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)
            btv = ml.ΠЗ()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            ' The right-hand text starts at st + 35, 3 mm inside the second column, the same gap
            ' as the left text at st + 3.
            sgx = st + 35
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)

            bqx = bqx + 6
            btv = ml.ΠИ()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 3
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)
            btv = ml.ΠЙ()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 35
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)

            bqx = bqx + 6
            btv = ml.ΠК()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 3
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)
            btv = ml.ΠЛ()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 35
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)

            bqx = bqx + 6
            btv = ml.ΠМ()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 3
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)
            btv = ml.ΠН()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 35
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)

            bqx = bqx + 6
            btv = ml.ΠО()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 3
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)
            btv = ml.ΠП()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 35
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)
        Else
            bqx = bqx + 6
            ' The first Else row uses its own label pair. The two pairs after it are the same as
            ' the last ones in the other branch.
            btv = ml.ΠР()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 3
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)
            btv = ml.ΠС()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 35
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)

            bqx = bqx + 6
            btv = ml.ΠК()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 3
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)
            btv = ml.ΠЛ()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 35
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)

            bqx = bqx + 6
            btv = ml.ΠО()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 3
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)
            btv = ml.ΠП()
            size = gr.MeasureString(btv, DBfont, 1000, ippansf)
            sgx = st + 35
            sgy = bqx - size.Height / 2
            gr.DrawString(btv, DBfont, Brushes.Black, sgx, sgy)
        End If

        ' Releases the GDI objects this method created; gr itself belongs to the caller.
        DBfont.Dispose()
        DBpen.Dispose()
        DBbrush.Dispose()
    End Sub

End Class
