' Draws one printed specification table onto a supplied Graphics: a centred title, a header row of
' four labels, a body of numbered rows, and, when needed, an appended block of five extra rows.
' The layout is fixed arithmetic relative to mh.PLeft and mh.PTop on a 180-unit-wide grid, with
' column bounds at 10, 20, 30 and 160 and a row pitch of 5. bqx walks down the page as the running
' y position, while bqy keeps the table's top edge so the vertical rules can be drawn last. Row
' marks are read from mh.YukaSiyoBango and mh.HiutiSiyoBango after these are cleared and refilled
' by four calls, and mh.YukaBairituChk chooses a 38-row or a 29-row body. A runtime error raised
' after the handler is armed abandons the table and prints one large gray message instead.
Partial Public Class insatu
    Inherits Form

    Private Sub 水平構面仕様描画(ByVal aa As Graphics)

        ' ab is disposed and recreated at every size change (9, 12, 9, 8, 9 points), so whichever
        ' Font is current at exit is the one disposed at the end or in the handler.
        Dim ab As Font
        Dim ac As Single
        Dim ad As Integer
        Dim ae As Single
        Dim af As SolidBrush

        ' 各種設定
        Dim ag As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))    '黒
        ' The Color is built from the RGB value through ColorTranslator.FromOle; the pen ag is
        ' reused for every line, with only its Width switched between 0.3 for heavy rules and 0.1
        ' for grid lines.
        af = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))  '黒

        ' ae holds the point size that the next Font is created with, in whatever page units the
        ' caller set on the Graphics.
        ae = 9
        ' Font作成

        ab = New Font(mh.InsatuFont, ae, FontStyle.Regular)

        Dim p1 As Single
        Dim p2 As Single
        Dim sf As New StringFormat

        ' The handler is armed only after the first Font and the pen exist, so that Err1 can
        ' always dispose ab and ag; a failure in any later measuring, drawing or mh call lands
        ' there.
        On Error GoTo Err1

        ' 枠
        ag.Width = 0.1

        ' The title is drawn at 12 points; the font is then dropped back to 9 points for the
        ' header.
        ae = 12
        ' Font作成
        ab.Dispose()
        ab = New Font(mh.InsatuFont, ae, FontStyle.Regular)
        btv = ml.ΞΕ
        Dim sz As SizeF
        sz = aa.MeasureString(btv, ab, 5000, sf)
        ' Centres the title across the 180-unit table width: a measured width of 60 gives p1 =
        ' PLeft + (180 - 60) / 2 = PLeft + 60.
        p1 = mh.PLeft + ((180 - sz.Width) / 2)
        p2 = mh.PTop + 2
        aa.DrawString(btv, ab, Brushes.Black, p1, p2)

        ae = 9
        ' Font作成
        ab.Dispose()
        ab = New Font(mh.InsatuFont, ae, FontStyle.Regular)

        '' 天井高の線
        bqx = mh.PTop + 10
        ' bqy records the top rule's y (PTop + 10), which every later vertical rule starts from.
        bqy = bqx

        ag.Width = 0.3
        aa.DrawLine(ag, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        ' Steps half a header height down: the labels are centred on PTop + 12.5 and the second
        ' heavy rule sits at PTop + 15.
        bqx = bqx + 2.5

        '' 天井・内壁・外壁ラベル
        btv = ml.lvg
        sz = aa.MeasureString(btv, ab, 3000, sf)
        ' Header labels are centred on x offsets 5, 15, 95 and 170, the midpoints of the columns
        ' 0-10, 10-20, 30-160 and 160-180; the 20-30 column has no header label.
        p1 = (mh.PLeft + 5) - (sz.Width / 2)
        p2 = bqx - (sz.Height / 2)
        aa.DrawString(btv, ab, Brushes.Black, p1, p2)
        btv = ml.lvh
        sz = aa.MeasureString(btv, ab, 3000, sf)
        p1 = (mh.PLeft + 15) - (sz.Width / 2)
        p2 = bqx - (sz.Height / 2)
        aa.DrawString(btv, ab, Brushes.Black, p1, p2)
        btv = ml.ruh
        sz = aa.MeasureString(btv, ab, 3000, sf)
        p1 = (mh.PLeft + 95) - (sz.Width / 2)
        p2 = bqx - (sz.Height / 2)
        aa.DrawString(btv, ab, Brushes.Black, p1, p2)
        btv = ml.lsr
        sz = aa.MeasureString(btv, ab, 3000, sf)
        p1 = (mh.PLeft + 170) - (sz.Width / 2)
        p2 = bqx - (sz.Height / 2)
        aa.DrawString(btv, ab, Brushes.Black, p1, p2)

        bqx = bqx + 2.5
        aa.DrawLine(ag, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        ' 枠
        ag.Width = 0.1
        ' After this step bqx is the centre of the first body row (PTop + 17.5); every row k is
        ' centred at bqx + k * 5.
        bqx = bqx + 2.5

        '//////////// 1～20
        For ad = 0 To 20
            ' Indices 0 to 20 of both mark arrays are zeroed once, before both calculation passes
            ' and not between them.
            mh.YukaSiyoBango(ad) = 0
            mh.HiutiSiyoBango(ad) = 0
        Next

        ' The two calculation routines run twice, once with mh.KaiHyoji = 0 and once with 1, and
        ' KaiHyoji is left at 1 afterwards.
        mh.KaiHyoji = 0
        mh.YukaSiyoBangoSantei()
        mh.HiutiSiyoBangoSantei()
        mh.KaiHyoji = 1
        mh.YukaSiyoBangoSantei()
        mh.HiutiSiyoBangoSantei()

        ' When YukaBairituChk is False the body has 38 rows: 20 marked from YukaSiyoBango and 18
        ' from HiutiSiyoBango.
        If mh.YukaBairituChk = False Then

            ''1-20
            For ad = 0 To 19
                ' Row ad shows the ml.lmc mark when array entry ad + 1 equals 1; index 0 is never
                ' read. An empty string is still measured and drawn, which keeps the loop uniform.
                If mh.YukaSiyoBango(ad + 1) = 1 Then
                    btv = ml.lmc
                Else
                    btv = ""
                End If

                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 5) - (sz.Width / 2)
                p2 = (bqx + (ad * 5)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            For ad = 0 To 17
                If mh.HiutiSiyoBango(ad + 1) = 1 Then
                    btv = ml.lmc
                Else
                    btv = ""
                End If

                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 5) - (sz.Width / 2)
                ' The +100 offset is 20 rows of 5, so HiutiSiyoBango(1) to (18) mark rows 20 to
                ' 37, directly after the 20 YukaSiyoBango rows.
                p2 = (bqx + 100 + (ad * 5)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            For ad = 0 To 37
                ' Row numbers run 1 to 38, centred in the 10-20 column.
                btv = ad + 1
                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 15) - (sz.Width / 2)
                p2 = (bqx + (ad * 5)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            ' Row labels use the smaller 8-point font, left-aligned at PLeft + 32, just inside the
            ' 30-160 column.
            ae = 8
            ' Font作成
            ab.Dispose()
            ab = New Font(mh.InsatuFont, ae, FontStyle.Regular)

            For ad = 0 To 37
                btv = ml.luy
                ' sz is measured from ml.luy before btv is replaced, so every label is vertically
                ' centred by the height of that one reference string rather than by its own
                ' height.
                sz = aa.MeasureString(btv, ab, 2000, sf)

                ' Each row index selects exactly one label through the chain of If tests; the
                ' assignment from ml.luy above is overwritten for every ad from 0 to 37.
                If ad = 0 Then btv = ml.lvj
                If ad = 1 Then btv = ml.lvk
                If ad = 2 Then btv = ml.lvl
                If ad = 3 Then btv = ml.lvm
                If ad = 4 Then btv = ml.lvn
                If ad = 5 Then btv = ml.lvo
                If ad = 6 Then btv = ml.lvp
                If ad = 7 Then btv = ml.lvq
                If ad = 8 Then btv = ml.lvr
                If ad = 9 Then btv = ml.lvs
                If ad = 10 Then btv = ml.lvt
                If ad = 11 Then btv = ml.lvu
                If ad = 12 Then btv = ml.lvv
                If ad = 13 Then btv = ml.lvw
                If ad = 14 Then btv = ml.lvx
                If ad = 15 Then btv = ml.lvy
                If ad = 16 Then btv = ml.lvz
                If ad = 17 Then btv = ml.lwa
                If ad = 18 Then btv = ml.lwb
                If ad = 19 Then btv = ml.lwc

                If ad = 20 Then btv = ml.mjy
                If ad = 21 Then btv = ml.mjz
                If ad = 22 Then btv = ml.mka
                If ad = 23 Then btv = ml.mkb
                If ad = 24 Then btv = ml.mkc
                If ad = 25 Then btv = ml.mkd
                If ad = 26 Then btv = ml.mkf
                If ad = 27 Then btv = ml.mkh
                If ad = 28 Then btv = ml.mkj
                If ad = 29 Then btv = ml.mkk
                If ad = 30 Then btv = ml.mkl
                If ad = 31 Then btv = ml.mkm
                If ad = 32 Then btv = ml.mkn
                If ad = 33 Then btv = ml.mko
                If ad = 34 Then btv = ml.mkp
                If ad = 35 Then btv = ml.mkq
                If ad = 36 Then btv = ml.mkr
                If ad = 37 Then btv = ml.mks

                p1 = mh.PLeft + 32
                p2 = (bqx + (ad * 5)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            ae = 9
            ' Font作成
            ab.Dispose()
            ab = New Font(mh.InsatuFont, ae, FontStyle.Regular)

            ' Right-column texts are centred on PLeft + 170; several rows deliberately reuse the
            ' same ml member (for example ml.lwi at 5, 14 and 15).
            For ad = 0 To 37
                If ad = 0 Then btv = ml.lwd
                If ad = 1 Then btv = ml.lwe
                If ad = 2 Then btv = ml.lwf
                If ad = 3 Then btv = ml.lwg
                If ad = 4 Then btv = ml.lwh
                If ad = 5 Then btv = ml.lwi
                If ad = 6 Then btv = ml.lwj
                If ad = 7 Then btv = ml.lwk
                If ad = 8 Then btv = ml.lwl

                If ad = 9 Then btv = ml.tpw
                If ad = 10 Then btv = ml.Ы
                If ad = 11 Then btv = ml.lwm
                If ad = 12 Then btv = ml.Ф
                If ad = 13 Then btv = ml.lwn
                If ad = 14 Then btv = ml.lwi
                If ad = 15 Then btv = ml.lwi
                If ad = 16 Then btv = ml.Ъ
                If ad = 17 Then btv = ml.lwn
                If ad = 18 Then btv = ml.lwn
                If ad = 19 Then btv = ml.lwo

                If ad = 20 Then btv = ml.Т
                If ad = 21 Then btv = ml.Ц
                If ad = 22 Then btv = ml.Ъ
                If ad = 23 Then btv = ml.У
                If ad = 24 Then btv = ml.tpw
                If ad = 25 Then btv = ml.Ы
                If ad = 26 Then btv = ml.Ф
                If ad = 27 Then btv = ml.Ш
                If ad = 28 Then btv = ml.Ь
                If ad = 29 Then btv = ml.Т
                If ad = 30 Then btv = ml.Ц
                If ad = 31 Then btv = ml.Ъ
                If ad = 32 Then btv = ml.У
                If ad = 33 Then btv = ml.tpw
                If ad = 34 Then btv = ml.Ы
                If ad = 35 Then btv = ml.Ф
                If ad = 36 Then btv = ml.Ш
                If ad = 37 Then btv = ml.Ь

                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 170) - (sz.Width / 2)
                p2 = (bqx + (ad * 5)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            ' Three stacked groups of short texts fill the 20-30 column, one group per block that
            ' the short rules at 67.5 and 97.5 cut out; within a group the lines are 3 units apart
            ' rather than 5.
            For ad = 0 To 5
                If ad = 0 Then btv = ml.ΞΖ
                If ad = 1 Then btv = ml.ΞΗ
                If ad = 2 Then btv = ml.ΞΘ
                If ad = 3 Then btv = ml.ΞΙ
                If ad = 4 Then btv = ml.lun
                If ad = 5 Then btv = ml.ΞΖ

                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 25) - (sz.Width / 2)
                ' The first group starts at bqx + 25 (the centre of row 5) and runs to bqx + 40
                ' for its six entries, inside the block spanning rows 0 to 13.
                p2 = ((bqx + 25) + (ad * 3)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            For ad = 0 To 6
                If ad = 0 Then btv = ml.ΞΖ
                If ad = 1 Then btv = ml.ΞΗ
                If ad = 2 Then btv = ml.ΞΘ
                If ad = 3 Then btv = ml.ΞΙ
                If ad = 4 Then btv = ml.ΞΚ
                If ad = 5 Then btv = ml.ΞΛ
                If ad = 6 Then btv = ml.ΞΖ

                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 25) - (sz.Width / 2)
                ' The second group spans bqx + 72.5 to bqx + 90.5, inside the block for rows 14 to
                ' 19 (bqx + 67.5 to 97.5).
                p2 = ((bqx + 72.5) + (ad * 3)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            For ad = 0 To 3
                If ad = 0 Then btv = ml.ΞΜ
                If ad = 1 Then btv = ml.ΞΞ
                If ad = 2 Then btv = ml.ΞΟ
                If ad = 3 Then btv = ml.ΞΖ

                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 25) - (sz.Width / 2)
                ' The third group spans bqx + 133.5 to bqx + 142.5, inside the block for rows 20
                ' to 37 (bqx + 97.5 to 187.5).
                p2 = ((bqx + 133.5) + (ad * 3)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            ' ac is half the row pitch; separators lie at bqx + ad * 5 - 2.5, midway between row
            ' centres ad - 1 and ad.
            ac = 2.5

            '//////////////////// 0～37
            For ad = 1 To 37
                ' Each separator is split into two segments that skip x 20 to 30, so the grouped
                ' texts in that column are not crossed by row lines.
                aa.DrawLine(ag, mh.PLeft, bqx + (ad * 5) - ac, mh.PLeft + 20, bqx + (ad * 5) - ac)
                aa.DrawLine(ag, mh.PLeft + 30, bqx + (ad * 5) - ac, mh.PLeft + 180, bqx + (ad * 5) - ac)
            Next

            ' The only rules drawn across the 20-30 column are at bqx + 67.5 and bqx + 97.5, the
            ' boundaries before rows 14 and 20, which splits that column into three blocks.
            aa.DrawLine(ag, mh.PLeft + 20, bqx + ac + 65, mh.PLeft + 30, bqx + ac + 65)
            aa.DrawLine(ag, mh.PLeft + 20, bqx + ac + 95, mh.PLeft + 30, bqx + ac + 95)

            ' Moves bqx to the bottom edge of row 37: 37 * 5 + 2.5 = 187.5 below the first row
            ' centre.
            bqx = bqx + ac + 185

            ag.Width = 0.3
            aa.DrawLine(ag, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            ag.Width = 0.1

            ' When any of the first five TokuYukaSiyo entries in column 1 has a positive Val, the
            ' vertical rules are postponed so the appended block can draw them down to its own
            ' bottom; otherwise they close the table here.
            If Val(mh.TokuYukaSiyo(0, 1)) > 0 Or Val(mh.TokuYukaSiyo(1, 1)) > 0 Or Val(mh.TokuYukaSiyo(2, 1)) > 0 Or Val(mh.TokuYukaSiyo(3, 1)) > 0 Or Val(mh.TokuYukaSiyo(4, 1)) > 0 Then

            Else
                ag.Width = 0.3
                ' The outer edges are heavy and span from bqy to the current bottom; the inner
                ' rules at 10, 20, 30 and 160 follow at the thin width.
                aa.DrawLine(ag, mh.PLeft, bqy, mh.PLeft, bqx)
                aa.DrawLine(ag, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)
                ag.Width = 0.1

                aa.DrawLine(ag, mh.PLeft + 10, bqy, mh.PLeft + 10, bqx)

                aa.DrawLine(ag, mh.PLeft + 20, bqy, mh.PLeft + 20, bqx)
                aa.DrawLine(ag, mh.PLeft + 30, bqy, mh.PLeft + 30, bqx)

                aa.DrawLine(ag, mh.PLeft + 160, bqy, mh.PLeft + 160, bqx)
            End If

        Else
            ''1-20
            For ad = 0 To 19
                ' The alternative body has 29 rows: the same 20 YukaSiyoBango marks, followed by
                ' only 9 HiutiSiyoBango marks at rows 20 to 28.
                If mh.YukaSiyoBango(ad + 1) = 1 Then
                    btv = ml.lmc
                Else
                    btv = ""
                End If

                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 5) - (sz.Width / 2)
                p2 = (bqx + (ad * 5)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            For ad = 0 To 8
                If mh.HiutiSiyoBango(ad + 1) = 1 Then
                    btv = ml.lmc
                Else
                    btv = ""
                End If

                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 5) - (sz.Width / 2)
                p2 = (bqx + 100 + (ad * 5)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            ' Row numbers 1 to 29 and 29 labels follow; labels from row 14 onward differ from the
            ' 38-row layout.
            For ad = 0 To 28
                btv = ad + 1
                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 15) - (sz.Width / 2)
                p2 = (bqx + (ad * 5)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            ae = 8
            ' Font作成
            ab.Dispose()
            ab = New Font(mh.InsatuFont, ae, FontStyle.Regular)

            For ad = 0 To 28
                btv = ml.luy
                sz = aa.MeasureString(btv, ab, 2000, sf)

                If ad = 0 Then btv = ml.lvj
                If ad = 1 Then btv = ml.lvk
                If ad = 2 Then btv = ml.lvl
                If ad = 3 Then btv = ml.lvm
                If ad = 4 Then btv = ml.lvn
                If ad = 5 Then btv = ml.lvo
                If ad = 6 Then btv = ml.lvp
                If ad = 7 Then btv = ml.lvq
                If ad = 8 Then btv = ml.lvr
                If ad = 9 Then btv = ml.lvs
                If ad = 10 Then btv = ml.lvt
                If ad = 11 Then btv = ml.lvu
                If ad = 12 Then btv = ml.lvv
                If ad = 13 Then btv = ml.lvw

                If ad = 14 Then btv = ml.lwp
                If ad = 15 Then btv = ml.lwq
                If ad = 16 Then btv = ml.kly
                If ad = 17 Then btv = ml.klz
                If ad = 18 Then btv = ml.lwr
                If ad = 19 Then btv = ml.lws

                If ad = 20 Then btv = ml.lze
                If ad = 21 Then btv = ml.lzf
                If ad = 22 Then btv = ml.lzg
                If ad = 23 Then btv = ml.lzh
                If ad = 24 Then btv = ml.lzi
                If ad = 25 Then btv = ml.lzj
                If ad = 26 Then btv = ml.lzk
                If ad = 27 Then btv = ml.lzl
                If ad = 28 Then btv = ml.lzm

                p1 = mh.PLeft + 32
                p2 = (bqx + (ad * 5)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            ae = 9
            ' Font作成
            ab.Dispose()
            ab = New Font(mh.InsatuFont, ae, FontStyle.Regular)

            '20140714
            For ad = 0 To 28
                ' Right-column texts for the 29-row layout; rows 6, 7 and 16 use different ml
                ' members than in the 38-row layout.
                If ad = 0 Then btv = ml.lwd
                If ad = 1 Then btv = ml.lwe
                If ad = 2 Then btv = ml.lwf
                If ad = 3 Then btv = ml.lwg
                If ad = 4 Then btv = ml.lwh
                If ad = 5 Then btv = ml.lwi
                If ad = 6 Then btv = ml.lwt
                If ad = 7 Then btv = ml.lwu
                If ad = 8 Then btv = ml.lwl

                If ad = 9 Then btv = ml.tpw
                If ad = 10 Then btv = ml.Ы
                If ad = 11 Then btv = ml.lwm
                If ad = 12 Then btv = ml.Ф
                If ad = 13 Then btv = ml.lwn
                If ad = 14 Then btv = ml.lwi
                If ad = 15 Then btv = ml.Ъ
                If ad = 16 Then btv = ml.lwf
                If ad = 17 Then btv = ml.lwi
                If ad = 18 Then btv = ml.lwn
                If ad = 19 Then btv = ml.lwo

                If ad = 20 Then btv = ml.Т
                If ad = 21 Then btv = ml.Ц
                If ad = 22 Then btv = ml.Ъ
                If ad = 23 Then btv = ml.У
                If ad = 24 Then btv = ml.tpw
                If ad = 25 Then btv = ml.Ы
                If ad = 26 Then btv = ml.Ф
                If ad = 27 Then btv = ml.Ш
                If ad = 28 Then btv = ml.Ь

                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 170) - (sz.Width / 2)
                p2 = (bqx + (ad * 5)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            '20140714
            For ad = 0 To 5
                If ad = 0 Then btv = ml.ΞΖ
                If ad = 1 Then btv = ml.ΞΗ
                If ad = 2 Then btv = ml.ΞΘ
                If ad = 3 Then btv = ml.ΞΙ
                If ad = 4 Then btv = ml.lun
                If ad = 5 Then btv = ml.ΞΖ

                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 25) - (sz.Width / 2)
                p2 = ((bqx + 25) + (ad * 3)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            For ad = 0 To 6
                If ad = 0 Then btv = ml.ΞΖ
                If ad = 1 Then btv = ml.ΞΗ
                If ad = 2 Then btv = ml.ΞΘ
                If ad = 3 Then btv = ml.ΞΙ
                If ad = 4 Then btv = ml.ΞΚ
                If ad = 5 Then btv = ml.ΞΛ
                If ad = 6 Then btv = ml.ΞΖ

                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 25) - (sz.Width / 2)
                p2 = ((bqx + 72.5) + (ad * 3)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            For ad = 0 To 3
                If ad = 0 Then btv = ml.ΞΜ
                If ad = 1 Then btv = ml.ΞΞ
                If ad = 2 Then btv = ml.ΞΟ
                If ad = 3 Then btv = ml.ΞΖ

                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 25) - (sz.Width / 2)
                ' The third group starts at bqx + 113.5 instead of 133.5, because the last block
                ' now spans only rows 20 to 28 (bqx + 97.5 to 142.5).
                p2 = ((bqx + 113.5) + (ad * 3)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            ac = 2.5
            ' Separators before rows 1 to 28, with the same split around the 20-30 column as in
            ' the 38-row layout.
            For ad = 1 To 28 '29-1
                aa.DrawLine(ag, mh.PLeft, bqx + (ad * 5) - ac, mh.PLeft + 20, bqx + (ad * 5) - ac)
                aa.DrawLine(ag, mh.PLeft + 30, bqx + (ad * 5) - ac, mh.PLeft + 180, bqx + (ad * 5) - ac)
            Next

            aa.DrawLine(ag, mh.PLeft + 20, bqx + ac + 65, mh.PLeft + 30, bqx + ac + 65)
            aa.DrawLine(ag, mh.PLeft + 20, bqx + ac + 95, mh.PLeft + 30, bqx + ac + 95)

            ' The bottom of row 28 is 28 * 5 + 2.5 = 142.5 below the first row centre.
            bqx = bqx + ac + 140

            ag.Width = 0.3
            aa.DrawLine(ag, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            ag.Width = 0.1

            If Val(mh.TokuYukaSiyo(0, 1)) > 0 Or Val(mh.TokuYukaSiyo(1, 1)) > 0 Or Val(mh.TokuYukaSiyo(2, 1)) > 0 Or Val(mh.TokuYukaSiyo(3, 1)) > 0 Or Val(mh.TokuYukaSiyo(4, 1)) > 0 Then

            Else
                ag.Width = 0.3
                aa.DrawLine(ag, mh.PLeft, bqy, mh.PLeft, bqx)
                aa.DrawLine(ag, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)
                ag.Width = 0.1

                aa.DrawLine(ag, mh.PLeft + 10, bqy, mh.PLeft + 10, bqx)

                aa.DrawLine(ag, mh.PLeft + 20, bqy, mh.PLeft + 20, bqx)
                aa.DrawLine(ag, mh.PLeft + 30, bqy, mh.PLeft + 30, bqx)

                aa.DrawLine(ag, mh.PLeft + 160, bqy, mh.PLeft + 160, bqx)
            End If

        End If

        '特記
        If Val(mh.TokuYukaSiyo(0, 1)) > 0 Or Val(mh.TokuYukaSiyo(1, 1)) > 0 Or Val(mh.TokuYukaSiyo(2, 1)) > 0 Or Val(mh.TokuYukaSiyo(3, 1)) > 0 Or Val(mh.TokuYukaSiyo(4, 1)) > 0 Then
            ' bqx is the bottom rule of the body, so adding half a row gives the first appended
            ' row's centre.
            bqx = bqx + 2.5

            ae = 9
            ab.Dispose()
            ab = New Font(mh.InsatuFont, ae, FontStyle.Regular)

            ' Appended rows take marks from YukaSiyoBango(22) to (26) (ad + 2 for ad 20 to 24),
            ' and their rows start at the top of the block through ad - 20.
            For ad = 20 To 24
                If mh.YukaSiyoBango(ad + 2) = 1 Then
                    btv = ml.lmc
                Else
                    btv = ""
                End If

                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 5) - (sz.Width / 2)
                p2 = (bqx + ((ad - 20) * 5)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            For ad = 20 To 24
                ' The appended rows are numbered 41 to 45 (ad + 21), whichever body height was
                ' drawn above.
                btv = ad + 21
                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 15) - (sz.Width / 2)
                p2 = (bqx + ((ad - 20) * 5)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            ae = 8
            ab.Dispose()
            ab = New Font(mh.InsatuFont, ae, FontStyle.Regular)
            '部位(小)
            btv = ml.luy
            ' As in the body, sz comes from ml.luy and only its height is used, to centre each
            ' custom label vertically.
            sz = aa.MeasureString(btv, ab, 2000, sf)
            For ad = 1 To 5
                ' Column 0 of each TokuYukaSiyo entry is printed as the label text, even when its
                ' column 1 value is not positive.
                btv = mh.TokuYukaSiyo(ad - 1, 0)
                p1 = mh.PLeft + 32
                p2 = (bqx + ((ad - 1) * 5)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next


            ae = 9
            ab.Dispose()
            ab = New Font(mh.InsatuFont, ae, FontStyle.Regular)
            '仕上げ
            For ad = 1 To 5
                ' A right-column value appears only when Val of column 1 is above zero, formatted
                ' with the ml.kfa pattern; zero, negative or non-numeric text leaves the cell
                ' blank.
                If Val(mh.TokuYukaSiyo(ad - 1, 1)) > 0 Then
                    btv = Format(Val(mh.TokuYukaSiyo(ad - 1, 1)), ml.kfa)
                    sz = aa.MeasureString(btv, ab, 3000, sf)
                    p1 = (mh.PLeft + 170) - (sz.Width / 2)
                    p2 = (bqx + ((ad - 1) * 5)) - (sz.Height / 2)
                    aa.DrawString(btv, ab, Brushes.Black, p1, p2)

                End If
            Next

            ' One group of six short texts in the 20-30 column starts at the first appended row
            ' and runs to bqx + 17.5, covering the five-row block.
            For ad = 0 To 5
                If ad = 0 Then btv = ml.owu
                If ad = 1 Then btv = ml.ΞΠ
                If ad = 2 Then btv = ml.ΞΡ
                If ad = 3 Then btv = ml.ΞΣ
                If ad = 4 Then btv = ml.ΞΟ
                If ad = 5 Then btv = ml.ΞΖ

                sz = aa.MeasureString(btv, ab, 3000, sf)
                p1 = (mh.PLeft + 25) - (sz.Width / 2)
                p2 = ((bqx + 2.5) + (ad * 3)) - (sz.Height / 2)
                aa.DrawString(btv, ab, Brushes.Black, p1, p2)
            Next

            ac = 2.5

            ' Four separators fall between the five appended rows, again skipping the 20-30
            ' column.
            For ad = 1 To 4
                aa.DrawLine(ag, mh.PLeft, bqx + (ad * 5) - ac, mh.PLeft + 20, bqx + (ad * 5) - ac)
                aa.DrawLine(ag, mh.PLeft + 30, bqx + (ad * 5) - ac, mh.PLeft + 180, bqx + (ad * 5) - ac)
            Next

            ' The block bottom is 4 * 5 + 2.5 = 22.5 below the first appended centre, which is
            ' where the final heavy rule and the vertical rules end.
            bqx = bqx + ac + 20

            ag.Width = 0.3
            aa.DrawLine(ag, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            ' The vertical rules run from bqy, so they cross the title-row rules, the body and the
            ' appended block in one stroke.
            aa.DrawLine(ag, mh.PLeft, bqy, mh.PLeft, bqx)
            aa.DrawLine(ag, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)

            ag.Width = 0.1

            aa.DrawLine(ag, mh.PLeft + 10, bqy, mh.PLeft + 10, bqx)

            aa.DrawLine(ag, mh.PLeft + 20, bqy, mh.PLeft + 20, bqx)
            aa.DrawLine(ag, mh.PLeft + 30, bqy, mh.PLeft + 30, bqx)

            aa.DrawLine(ag, mh.PLeft + 160, bqy, mh.PLeft + 160, bqx)

        End If

        ' Normal exit releases the current Font, the pen and the brush; Exit Sub keeps control
        ' from falling into the handler.
        ab.Dispose()
        ag.Dispose()
        af.Dispose()
        Exit Sub
' Error path: the partly drawn table is left as is, and a 72-point bold message in gray is drawn
' over it.
Err1:
        ae = 72
        ' Font作成
        ab.Dispose()
        ' The handler font uses the face from ml.Ό, not mh.InsatuFont, so the handler does not
        ' read mh.
        ab = New Font(ml.Ό, ae, FontStyle.Bold)
        btv = ml.nxn
        sz = aa.MeasureString(btv, ab, 5000, sf)
        ' The message is centred horizontally on the absolute x 105, which is not offset by
        ' mh.PLeft, and vertically on PTop + 140.
        p1 = 105 - (sz.Width / 2)
        p2 = (mh.PTop + 140) - (sz.Height / 2)
        aa.DrawString(btv, ab, Brushes.Gray, p1, p2)
        ab.Dispose()
        ag.Dispose()
        af.Dispose()
        Exit Sub
    End Sub

End Class
