' Draws a fixed-layout printed page onto the Graphics it is given: a centred title, then two ruled
' tables whose text comes from string members of ml and data members of mh. One running vertical
' position, bqx, starts from mh.PTop and only moves down, so each row's place depends on every row
' drawn above it. bqy keeps the top of the current table so that table's outer verticals can be
' drawn once its bottom is known. Horizontal positions are fixed offsets from mh.PLeft across a
' 160-unit width. mh.KanaKanriCHK chooses between two sets of title, heading and per-row strings,
' and mh.L1HasiraCHK swaps one line of the second table.
Imports KabeChk6.ma
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class insatu
    Inherits Form

    ''' <summary>
    ''' Draws the whole page in one pass. It reads mh and ml and writes mh.PLeft, mh.PTop, bqx, bqy,
    ''' btv and ColumnLineTopY, and these keep their last values after it returns.
    ''' </summary>
    Private Sub 胴差通し柱描画(ByVal aa As Graphics)

        Dim pn As Pen
        Dim SB As SolidBrush
        Dim MyFont As Font
        Dim FSize As Single

        ' Builds a black pen and brush from an OLE colour. This pen draws every line below,
        ' through the alias p.
        pn = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        SB = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        ' The size-600 font made here is released at the title step before any text is drawn. All
        ' measured and drawn text uses the size 12 or size 8 fonts created later.
        FSize = 600

        ' mh.InsatuFont chooses the typeface for every font created in this method.
        MyFont = New Font(mh.InsatuFont, FSize, FontStyle.Regular)


        ' p and pn are the same Pen object, so each p.Width change below alters the pen that is
        ' disposed at the end as pn.
        Dim p As Pen = pn
        ' xp1 and yp1 hold the top-left corner passed to each DrawString call.
        Dim xp1!, yp1!, w1!, h1!

        Dim brush As SolidBrush = SB
        Dim point1 As PointF
        ' One default StringFormat is reused for every measurement and disposed at the end.
        Dim stringFormat1 As New StringFormat

        Dim x!()
        x = New Single(4) {}

        '描画開始点
        If PrintableOffsetX <= 5 Then
            ' The left edge follows PrintableOffsetX only up to 5: PrintableOffsetX 0 gives 30, PrintableOffsetX 5 gives 25, and any
            ' larger value stays at 25. PTop works the same way, going from 16 down to 11.
            mh.PLeft = 30 - PrintableOffsetX
        Else
            mh.PLeft = 25
        End If
        If PrintableOffsetY <= 5 Then
            mh.PTop = 16 - PrintableOffsetY
        Else
            mh.PTop = 11
        End If


        ' 0.1 is the thin width used for inner rules and dividers. 0.3 is used for the title
        ' underline and for each table's outer frame.
        p.Width = 0.1

        'タイトル
        FSize = 12
        ' Disposing before reassigning releases the previous Font's handle. The same pattern is
        ' repeated at the switch to size 8.
        MyFont.Dispose()
        MyFont = New Font(mh.InsatuFont, FSize, FontStyle.Regular)

        ' KanaKanriCHK is tested again for the header and for every data row, so within one call
        ' the title, the column headings and the Kanamono or Kanamono1 values are all picked by
        ' the same flag.
        If mh.KanaKanriCHK = True Then
            btv = ml.Οћ
        Else
            btv = ml.ΜЗ
        End If


        ' The title is measured with a 1000-unit layout width, and only its width is used, for
        ' centring.
        Dim sizetitle As SizeF = aa.MeasureString(btv, MyFont, 1000, stringFormat1)
        ' Centres the title in a 170-unit span from PLeft. For example, a title 50 wide gives xp1
        ' = PLeft + (170 - 50) / 2 = PLeft + 60.
        xp1 = mh.PLeft + (170 - sizetitle.Width) / 2
        yp1 = mh.PTop + 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)
        '■線
        bqx = mh.PTop + 10
        ' bqy records PTop + 10, the top of the first table. The outer verticals drawn after the
        ' table run from here down to the final bqx.
        bqy = bqx
        p.Width = 0.3
        ' Thick rule under the title, which also forms the top edge of the first table's frame.
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        p.Width = 0.1
        '罫線1
        bqx = mh.PTop + 16
        ' All remaining text on the page is drawn at size 8.
        FSize = 8
        MyFont.Dispose()
        MyFont = New Font(mh.InsatuFont, FSize, FontStyle.Regular)


        btv = ml.Οќ
        ' Header cells are centred on column midpoints. The first column spans PLeft to PLeft +
        ' 16, so its centre is PLeft + 8; the dividers drawn after the table sit at 16, 26 and 42.
        Dim sizetoori As SizeF = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 8 - sizetoori.Width / 2
        ' Subtracting half the measured height puts the text's middle on bqx, here PTop + 16. That
        ' is the middle of the header row, which runs from PTop + 10 to PTop + 22.
        yp1 = bqx - sizetoori.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        ' Column two's heading has two lines, at PTop + 14 and PTop + 18, centred on PLeft + 21,
        ' halfway between the dividers at 16 and 26. The flag only chooses which pair of strings
        ' is shown.
        If mh.KanaKanriCHK = True Then 'アンカー＆金物変更

            bqx = mh.PTop + 14
            btv = ml.Οў
            Dim sizeankeranka As SizeF = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
            xp1 = mh.PLeft + 21 - sizeankeranka.Width / 2
            yp1 = bqx - sizeankeranka.Height / 2
            aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

            bqx = mh.PTop + 18
            btv = ml.Κъ
            sizeankeranka = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
            xp1 = mh.PLeft + 21 - sizeankeranka.Width / 2
            yp1 = bqx - sizeankeranka.Height / 2
            aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)
        Else


            ' Without KanaKanriCHK the same two positions take ml.Οџ and ml.lxh instead.
            bqx = mh.PTop + 14
            btv = ml.Οџ

            Dim sizekado As SizeF = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
            xp1 = mh.PLeft + 21 - sizekado.Width / 2
            yp1 = bqx - sizekado.Height / 2
            aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

            bqx = mh.PTop + 18
            btv = ml.lxh
            sizekado = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
            xp1 = mh.PLeft + 21 - sizekado.Width / 2
            yp1 = bqx - sizekado.Height / 2
            aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        End If

        ' Column three's two-line heading centres on PLeft + 34, the midpoint of the dividers at
        ' 26 and 42.
        bqx = mh.PTop + 14
        btv = ml.Κш

        Dim sizebolts As SizeF = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 34 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = mh.PTop + 18
        btv = ml.nvx
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 34 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        bqx = mh.PTop + 16
        btv = ml.ΟҐ
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        ' The last heading is a single line, like column one's, centred on PLeft + 101. That is
        ' halfway between the divider at 42 and the right edge at 160.
        xp1 = mh.PLeft + 101 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        ' The header row ends at PTop + 22. From here each data row moves bqx down 4 to its text
        ' centre line and 4 more to its bottom rule, so each row is 8 units tall.
        bqx = bqx + 6
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        btv = ml.kxp
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        ' Row labels are left-aligned 2 units inside the frame rather than centred.
        xp1 = mh.PLeft + 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        ' KanaITIRAN(0, n) supplies the second-column value for row n. n runs from 0 to 10 over
        ' the eleven rows, and each row uses the matching index in Kanamono or Kanamono1.
        btv = mh.KanaITIRAN(0, 0)
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 21 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.җ
        ' Pads the string to 10 characters with leading spaces. A string longer than 10 gives
        ' Space a negative count, which raises an ArgumentException; Len returns 0 for Nothing,
        ' which gives 10 spaces.
        btv = Space(10 - Len(btv)) & btv
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        ' Right-aligns the text at PLeft + 39, 3 units left of the divider at 42. xp1 is that edge
        ' minus the padded width, so the leading spaces do not change where the visible text ends.
        xp1 = mh.PLeft + 39 - (sizebolts.Width)
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        ' Only ml.luy's height is used from this measurement. It sets the vertical offset for the
        ' value drawn next, whose own size is not measured.
        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        If mh.KanaKanriCHK = True Then
            btv = mh.Kanamono(0)
        Else
            btv = mh.Kanamono1(0)
        End If

        ' Values start 2 units right of the divider at 42 and are left-aligned. This code does not
        ' wrap or fit them to the right edge.
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        ' Row rule. The next row's text line sits 4 below it.
        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        ' Each following row repeats the same four cells with the next index: label at PLeft + 2,
        ' KanaITIRAN value centred on PLeft + 21, padded string right-aligned at PLeft + 39, and
        ' Kanamono or Kanamono1 value from PLeft + 44.
        bqx = bqx + 4
        btv = ml.kxv
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = mh.KanaITIRAN(0, 1)
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 21 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.Κг
        btv = Space(10 - Len(btv)) & btv
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 39 - (sizebolts.Width)
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        If mh.KanaKanriCHK = True Then
            btv = mh.Kanamono(1)
        Else
            btv = mh.Kanamono1(1)
        End If
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)


        bqx = bqx + 4
        btv = ml.kxz
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = mh.KanaITIRAN(0, 2)
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 21 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.Κв
        btv = Space(10 - Len(btv)) & btv
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 39 - (sizebolts.Width)
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        If mh.KanaKanriCHK = True Then
            btv = mh.Kanamono(2)
        Else
            btv = mh.Kanamono1(2)
        End If
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        btv = ml.kyd
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = mh.KanaITIRAN(0, 3)
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 21 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.Κб
        btv = Space(10 - Len(btv)) & btv
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 39 - (sizebolts.Width)
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        If mh.KanaKanriCHK = True Then
            btv = mh.Kanamono(3)
        Else
            btv = mh.Kanamono1(3)
        End If
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        btv = ml.kyh
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = mh.KanaITIRAN(0, 4)
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 21 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.Κа
        btv = Space(10 - Len(btv)) & btv
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 39 - (sizebolts.Width)
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        If mh.KanaKanriCHK = True Then
            btv = mh.Kanamono(4)
        Else
            btv = mh.Kanamono1(4)
        End If
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        btv = ml.kyj
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = mh.KanaITIRAN(0, 5)
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 21 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.ΚЯ
        btv = Space(10 - Len(btv)) & btv
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 39 - (sizebolts.Width)
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        If mh.KanaKanriCHK = True Then
            btv = mh.Kanamono(5)
        Else
            btv = mh.Kanamono1(5)
        End If
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        btv = ml.kyf
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = mh.KanaITIRAN(0, 6)
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 21 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.ΚЮ
        btv = Space(10 - Len(btv)) & btv
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 39 - (sizebolts.Width)
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        If mh.KanaKanriCHK = True Then
            btv = mh.Kanamono(6)
        Else
            btv = mh.Kanamono1(6)
        End If
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        btv = ml.kyb
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = mh.KanaITIRAN(0, 7)
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 21 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.ΚЭ
        btv = Space(10 - Len(btv)) & btv
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 39 - (sizebolts.Width)
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        If mh.KanaKanriCHK = True Then
            btv = mh.Kanamono(7)
        Else
            btv = mh.Kanamono1(7)
        End If
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        btv = ml.kxx
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = mh.KanaITIRAN(0, 8)
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 21 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.ΚЬ
        btv = Space(10 - Len(btv)) & btv
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 39 - (sizebolts.Width)
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        If mh.KanaKanriCHK = True Then
            btv = mh.Kanamono(8)
        Else
            btv = mh.Kanamono1(8)
        End If
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        btv = ml.kxr
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = mh.KanaITIRAN(0, 9)
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 21 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.ΚЫ
        btv = Space(10 - Len(btv)) & btv
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 39 - (sizebolts.Width)
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        If mh.KanaKanriCHK = True Then
            btv = mh.Kanamono(9)
        Else
            btv = mh.Kanamono1(9)
        End If
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        btv = ml.kxn
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = mh.KanaITIRAN(0, 10)
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 21 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.ΚЪ
        btv = Space(10 - Len(btv)) & btv
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 39 - (sizebolts.Width)
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        If mh.KanaKanriCHK = True Then
            btv = mh.Kanamono(10)
        Else
            btv = mh.Kanamono1(10)
        End If
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        ' After the row for index 10, a second rule 1 unit lower makes a double line that
        ' separates the data rows from the two fixed rows below.
        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)
        bqx = bqx + 1
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)


        bqx = bqx + 4
        btv = ml.lxn
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.lxo
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 21 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.lxl
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 34 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        ' As in the data rows, ml.luy is measured only for its height, and both right-hand lines
        ' reuse it.
        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)

        btv = ml.lxp
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        ' This is the second text line of the same cell, 4 units below the first. The same ml.lxq
        ' string ends both fixed rows.
        bqx = bqx + 4
        btv = ml.lxq
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        btv = ml.lxr
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.lxs
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 21 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.lxl
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)
        xp1 = mh.PLeft + 34 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)

        btv = ml.lxt
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        btv = ml.lxq
        xp1 = mh.PLeft + 44
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4


        ' Draws the thick bottom rule, then the outer verticals from bqy (the title rule) down to
        ' it, closing the first table's frame.
        p.Width = 0.3
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)
        aa.DrawLine(p, mh.PLeft, bqy, mh.PLeft, bqx)
        aa.DrawLine(p, mh.PLeft + 160, bqy, mh.PLeft + 160, bqx)



        ' The column dividers are drawn only now because the table's bottom, bqx, is not known
        ' until every row has been placed. They cross the header and every row.
        p.Width = 0.1
        '罫線2
        aa.DrawLine(p, mh.PLeft + 16, bqy, mh.PLeft + 16, bqx)
        aa.DrawLine(p, mh.PLeft + 26, bqy, mh.PLeft + 26, bqx)
        aa.DrawLine(p, mh.PLeft + 42, bqy, mh.PLeft + 42, bqx)

        ' Leaves a 4-unit gap, then moves bqy to the top of the second table so its frame can be
        ' closed the same way.
        bqx = bqx + 4
        bqy = bqx
        p.Width = 0.3
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        p.Width = 0.1
        bqx = bqx + 4
        btv = ml.Οґ
        ' The 4000 limit only bounds wrapping. The heading is positioned by its measured width.
        sizebolts = aa.MeasureString(btv, MyFont, 4000, stringFormat1)
        ' Centres the heading on PLeft + 80, half of the 160-unit width.
        xp1 = mh.PLeft + 80 - sizebolts.Width / 2
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        ' ColumnLineTopY keeps the top of the rows under the centred heading. The divider at PLeft + 25,
        ' drawn at the end, then starts below the heading instead of crossing it.
        ColumnLineTopY = bqx
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)
        bqx = bqx + 4
        ' The second table has two columns split at PLeft + 25. Group labels go at PLeft + 3 and
        ' item lines at PLeft + 28, and each group is a block of 4-unit lines closed by a rule.
        btv = ml.ΟҒ
        sizebolts = aa.MeasureString(btv, MyFont, 3000, stringFormat1)
        xp1 = mh.PLeft + 3
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        ' luy is measured only for its height, and the group's item lines reuse it.
        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)

        btv = ml.Οғ
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)

        btv = ml.ΟҖ
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)

        btv = ml.Οҗ
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)

        btv = ml.ΟҚ
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)

        btv = ml.Οқ
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        ' The first group has five item lines at bqx steps of 4, then the rule 4 below the last. A
        ' group is 4 × (lines + 1) units tall, here 24.
        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        ' sizebolts is measured once per group and reused for every line. This works because all
        ' lines share one font and the height comes from the same string.
        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)

        btv = ml.ΟҜ
        xp1 = mh.PLeft + 3
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.Οҝ
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        ' A second label line in the left column, level with the second item line.
        btv = ml.ΟҢ
        xp1 = mh.PLeft + 3
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.Οң
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        btv = ml.ΟҮ
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        ' L1HasiraCHK switches only this one item line; the layout around it is the same either
        ' way.
        If mh.L1HasiraCHK = True Then
            btv = ml.Οү
        Else
            btv = ml.ΟҰ
        End If
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)

        ' The third group has a label and two item lines, so by the group-height rule it is 12
        ' units from rule to rule.
        btv = ml.Οұ
        xp1 = mh.PLeft + 3
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.ΟҲ
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        btv = ml.Οҳ
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)

        ' The fourth group has four item lines, the most of any group after the first. Its block
        ' is 20 units tall.
        btv = ml.ΟҸ
        xp1 = mh.PLeft + 3
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.Οҹ
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        btv = ml.ΟҺ
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        btv = ml.Οһ
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        btv = ml.ΟӘ
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)

        btv = ml.Οә
        xp1 = mh.PLeft + 3
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.ΟӨ
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        btv = ml.Οө
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        btv = ml.sqb
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 4
        btv = ml.luy
        sizebolts = aa.MeasureString(btv, MyFont, 2000, stringFormat1)

        ' The last group has four item lines, sqc through sqf, and its bottom is also the bottom
        ' of the second table.
        btv = ml.osj
        xp1 = mh.PLeft + 3
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        btv = ml.sqc
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        btv = ml.sqd
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        btv = ml.sqe
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)


        bqx = bqx + 4
        btv = ml.sqf
        xp1 = mh.PLeft + 28
        yp1 = bqx - sizebolts.Height / 2
        aa.DrawString(btv, MyFont, Brushes.Black, xp1, yp1)

        bqx = bqx + 4
        ' Draws the thick bottom rule, then thick verticals from bqy, the second table's top, down
        ' to it.
        p.Width = 0.3
        aa.DrawLine(p, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        aa.DrawLine(p, mh.PLeft, bqy, mh.PLeft, bqx)
        aa.DrawLine(p, mh.PLeft + 160, bqy, mh.PLeft + 160, bqx)

        p.Width = 0.1
        ' Drawn thin after Width is reset, starting from ColumnLineTopY so that it skips the heading row.
        aa.DrawLine(p, mh.PLeft + 25, ColumnLineTopY, mh.PLeft + 25, bqx)

        ' Releases the font, format, brush and pen created here. p and brush are the same objects
        ' as pn and SB, so they need no separate Dispose; aa is a parameter and is not disposed
        ' here.
        MyFont.Dispose()
        stringFormat1.Dispose()
        SB.Dispose()
        pn.Dispose()

    End Sub
End Class
