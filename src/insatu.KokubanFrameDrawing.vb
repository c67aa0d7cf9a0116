' Draws a frame of labelled tables onto the given Graphics in three columns, all filled with text
' from fields of ma.ml. The first column is a framed table 120 units wide at the left margin. The
' second is a framed table 170 units wide starting 130 units to the right. The third is an
' unframed list of four lines starting 317 units to the right. Every offset is multiplied by bpx,
' and the drawing moves down the page through the shared vertical cursor bqx while ma.mh.PLeft is
' shifted for each column. Each column starts at the height saved in ki, and a runtime error
' anywhere after the error trap is set switches to drawing one large gray message instead.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Private Sub DrawKokubanFrame(ByVal aa As Drawing.Graphics)

        Dim Pen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim Brush As Drawing.SolidBrush = _
                        New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim PFont As Single = 9
        ' This 9-point font is only a placeholder; it is disposed and rebuilt at 9*bpx before any
        ' text is drawn.
        Dim Font As New Drawing.Font(ma.mh.InsatuFont, PFont, _
                                     Drawing.FontStyle.Regular)
        Dim wb, ws As Single

        Dim st As New System.Drawing.StringFormat()

        '枠線の印刷
        On Error GoTo ErrorHand
        ma.mh.PLeft = ma.mh.PLeft

        '黒板枠の印刷
        Dim ki, k As Single
        ' bqx is the running vertical cursor, and every label is drawn at bqx minus half its
        ' measured height, so bqx marks the text's vertical centre. For example, with bpx = 1 and
        ' bqx = 10 on entry, the heading is centred on 15. ki and k keep that starting height and
        ' the original margin so later columns and the exit can return to them.
        bqx = bqx + 5 * bpx
        ki = bqx
        k = ma.mh.PLeft
        Pen.Width = 0.1

        '見出し
        PFont = 9 * bpx
        ' The font size scales with bpx so text grows with the same factor as the positions. The
        ' old font is disposed before it is replaced.
        Font.Dispose()
        Font = New Drawing.Font(ma.mh.InsatuFont, PFont, _
               Drawing.FontStyle.Regular)
        btv = ma.ml.lwv
        Dim sizef2 As System.Drawing.SizeF = aa.MeasureString(btv, Font, 6000, st)
        ' Subtracting half the measured width centres the heading on 60*bpx, the middle of the
        ' 120-unit table.
        wb = (ma.mh.PLeft + 60 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 2.5 * bpx
        ' bqy keeps the top rule's height; the side borders and the divider are later drawn from
        ' here down to the final bqx.
        bqy = bqx
        Pen.Width = 0.3
        aa.DrawLine(Pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 120 * bpx, bqx)
        Pen.Width = 0.1

        '配筋・補強状況
        '配筋状況
        bqx = bqx + 2.5 * bpx
        btv = ma.ml.nwh
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        ' The two labels are centred on 30 and 90, the midpoints of the halves 0–60 and 60–120.
        wb = (ma.mh.PLeft + 30 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.lwx
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        wb = (ma.mh.PLeft + 90 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 2.5 * bpx
        aa.DrawLine(Pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 120 * bpx, bqx)

        '配筋種類
        bqx = bqx + 2.5 * bpx
        btv = ma.ml.luy
        ' luy is measured only for its height, and lwy is the text actually drawn. Because sizef2
        ' is not measured again until 145, this height also centres every left-aligned row through
        ' 116.
        sizef2 = aa.MeasureString(btv, Font, 2000, st)
        btv = ma.ml.lwy
        wb = ma.mh.PLeft + 2 * bpx
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 2.5 * bpx
        ' This rule spans only the left half, so the right-half texts of these rows are not
        ' separated by it.
        aa.DrawLine(Pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 60 * bpx, bqx)

        bqx = bqx + 2.5 * bpx
        btv = ma.ml.Μҳ
        wb = ma.mh.PLeft + 2 * bpx
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)


        btv = ma.ml.ΜҸ
        wb = ma.mh.PLeft + 62 * bpx
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 3.5 * bpx
        btv = ma.ml.Μҹ
        wb = ma.mh.PLeft + 2 * bpx
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.ΜҺ
        wb = ma.mh.PLeft + 62 * bpx
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.Μһ
        wb = ma.mh.PLeft + 62 * bpx
        ' Μһ is placed 4*bpx below the current row without moving bqx, so it sits in the right
        ' half between this row and the next.
        ws = bqx + 4 * bpx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 2.5 * bpx
        aa.DrawLine(Pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 60 * bpx, bqx)

        bqx = bqx + 2.5 * bpx
        btv = ma.ml.ΜӘ
        wb = ma.mh.PLeft + 2 * bpx
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 3.5 * bpx
        btv = ma.ml.Μә
        wb = ma.mh.PLeft + 2 * bpx
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 2.5 * bpx
        ' A full-width rule closes the two-half section before the final row.
        aa.DrawLine(Pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 120 * bpx, bqx)

        bqx = bqx + 2.5 * bpx
        btv = ma.ml.lxd
        wb = ma.mh.PLeft + 2 * bpx
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.tqo
        wb = ma.mh.PLeft + 90 * bpx
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        Pen.Width = 0.3
        bqx = bqx + 2.5 * bpx
        aa.DrawLine(Pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 120 * bpx, bqx)
        ' The outer border and the closing rule use the heavier 0.3 pen. The centre divider below
        ' goes back to 0.1.
        aa.DrawLine(Pen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx) '左
        aa.DrawLine(Pen, ma.mh.PLeft + 120 * bpx, bqy, ma.mh.PLeft + 120 * bpx, bqx) '右
        Pen.Width = 0.1
        aa.DrawLine(Pen, ma.mh.PLeft + 60 * bpx, bqy, ma.mh.PLeft + 60 * bpx, bqx)

        ' PLeft moves to the second table and bqx returns to ki, so the second table starts level
        ' with the first.
        ma.mh.PLeft = k + 130 * bpx
        bqx = ki

        '気泡
        btv = ma.ml.lxf
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        ' 85*bpx is half of the table's 170-unit width, which centres the heading.
        wb = (ma.mh.PLeft + 85 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 2.5 * bpx
        bqy = bqx
        Pen.Width = 0.3
        aa.DrawLine(Pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 170 * bpx, bqx)
        Pen.Width = 0.1

        '気泡・巣
        bqx = bqx + 2.5 * bpx
        btv = ma.ml.lxg
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        ' The centres 10, 27 and 44 are the midpoints of the columns split at 20, 34 and 54:
        ' (0+20)/2, (20+34)/2 and (34+54)/2.
        wb = (ma.mh.PLeft + 10 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.lxh
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        wb = (ma.mh.PLeft + 27 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.lxi
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        wb = (ma.mh.PLeft + 44 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.lxj
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        wb = (ma.mh.PLeft + 102 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 2.5 * bpx
        aa.DrawLine(Pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 170 * bpx, bqx)

        '本数
        bqx = bqx + 2.5 * bpx
        btv = ma.ml.lxk
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        wb = (ma.mh.PLeft + 10 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.lql
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        wb = (ma.mh.PLeft + 27 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.lxl
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        wb = (ma.mh.PLeft + 44 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.luy
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        btv = ma.ml.lxm
        ' The last column's text is left-aligned 3*bpx past the separator at 54. Its line height
        ' is again taken from luy rather than from the drawn text.
        wb = ma.mh.PLeft + 57 * bpx
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 2.5 * bpx
        aa.DrawLine(Pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 170 * bpx, bqx)

        '寸法
        bqx = bqx + 2.5 * bpx
        btv = ma.ml.lxn
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        wb = (ma.mh.PLeft + 10 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.lxo
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        wb = (ma.mh.PLeft + 27 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.lxl
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        wb = (ma.mh.PLeft + 44 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.luy
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        btv = ma.ml.lxp
        wb = ma.mh.PLeft + 57 * bpx
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 3.5 * bpx
        btv = ma.ml.lxq
        wb = ma.mh.PLeft + 57 * bpx
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 2.5 * bpx
        aa.DrawLine(Pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 170 * bpx, bqx)

        bqx = bqx + 2.5 * bpx
        btv = ma.ml.lxr
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        wb = (ma.mh.PLeft + 10 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.lxs
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        wb = (ma.mh.PLeft + 27 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.lxl
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        wb = (ma.mh.PLeft + 44 * bpx) - sizef2.Width / 2
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        btv = ma.ml.luy
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        btv = ma.ml.lxt
        wb = ma.mh.PLeft + 57 * bpx
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 3.5 * bpx
        ' This repeats the same second-line placement as for the previous row.
        btv = ma.ml.lxq
        wb = ma.mh.PLeft + 57 * bpx
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        Pen.Width = 0.3
        bqx = bqx + 2.5 * bpx
        aa.DrawLine(Pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 170 * bpx, bqx)

        aa.DrawLine(Pen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx) '左
        aa.DrawLine(Pen, ma.mh.PLeft + 170 * bpx, bqy, ma.mh.PLeft + 170 * bpx, bqx) '右
        Pen.Width = 0.1

        ' These separators at 20, 34 and 54 define the columns whose centres were used for the
        ' labels above.
        aa.DrawLine(Pen, ma.mh.PLeft + 20 * bpx, bqy, ma.mh.PLeft + 20 * bpx, bqx)
        aa.DrawLine(Pen, ma.mh.PLeft + 34 * bpx, bqy, ma.mh.PLeft + 34 * bpx, bqx)
        aa.DrawLine(Pen, ma.mh.PLeft + 54 * bpx, bqy, ma.mh.PLeft + 54 * bpx, bqx)

        ' The third column starts 317*bpx from the original margin and again at the saved height
        ' ki.
        ma.mh.PLeft = k + 317 * bpx
        bqx = ki

        'B-N
        btv = ma.ml.luy
        ' These four lines are left-aligned at PLeft, spaced 3.5*bpx apart, use luy's height for
        ' centring, and get no frame.
        sizef2 = aa.MeasureString(btv, Font, 6000, st)
        btv = ma.ml.lvc
        wb = ma.mh.PLeft
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 3.5 * bpx
        btv = ma.ml.lvd
        wb = ma.mh.PLeft
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 3.5 * bpx
        btv = ma.ml.lve
        wb = ma.mh.PLeft
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        bqx = bqx + 3.5 * bpx
        btv = ma.ml.lvf
        wb = ma.mh.PLeft
        ws = bqx - sizef2.Height / 2
        aa.DrawString(btv, Font, Brushes.Black, wb, ws)

        ' Only PLeft is restored. bqx is left at ki + 10.5*bpx, the last row of the third column.
        ma.mh.PLeft = k
        Font.Dispose()
        st.Dispose()
        Brush.Dispose()
        Pen.Dispose()
        Exit Sub

' Any runtime error after the On Error statement jumps here, leaving whatever was already drawn
' and restoring PLeft before drawing the message.
ErrorHand:
        ma.mh.PLeft = k
        PFont = 72
        Font.Dispose()
        ' The message uses a 72-point bold font named by a field of ma.ml rather than the print
        ' font.
        Font = New Drawing.Font(ma.ml.Ό, PFont, Drawing.FontStyle.Bold)

        btv = ma.ml.nxn
        sizef2 = aa.MeasureString(btv, Font, 5000, st)
        ' The message is centred on x = 105, which is not offset by PLeft, and on y = PTop + 140.
        wb = 105 - sizef2.Width / 2
        ws = ma.mh.PTop + 140 - sizef2.Height / 2

        aa.DrawString(btv, Font, Brushes.Gray, wb, ws)
        Font.Dispose()
        st.Dispose()
        Brush.Dispose()
        Pen.Dispose()
    End Sub

End Class
