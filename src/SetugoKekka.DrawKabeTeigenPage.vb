' Renders one page of the measured-surface table into a fresh bitmap on PictureBox1, working in
' millimetres. Each ListBox4 item is split into twenty fields, and each record becomes a block of
' three sub-rows. Everything is placed by hand at fixed column offsets from sj, with text either
' centred or right-aligned. The single running y position sm is advanced by every step, so the
' header, the record blocks and the closing frame must be drawn in that order. The vertical rules
' come last because only then is the bottom y known.
Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

#Region "測定面の場合の表作成"

    ''' <summary>
    ''' Draws page KabeTeigenPageNo (counted from 1) of the measured-surface table onto PictureBox1, 20 ListBox4
    ''' items per page. The table is 180 mm wide, starting at sj. An empty list shows only a
    ''' message.
    ''' </summary>
    Private Sub DrawKabeTeigenPage()
        Dim myPen As New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim mySolidBrush As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim HFont As Single = 9
        Dim MFont As New System.Drawing.Font(ma.ml.Ό(), 9, FontStyle.Regular)
        Dim sformat As New System.Drawing.StringFormat
        ' tate(1) to tate(4) are reused as x, y, width, height for the grey fill and later as the
        ' two end points of a rule; index 0 is never used.
        Dim tate(4) As Single
        ' txt(1) to txt(20) receive the split fields of one record, and txt(0) and txt(21) to
        ' txt(25) are only ever blanked.
        Dim txt(25) As String
        Dim i, j As Integer
        Dim sj As Integer = 10
        Dim sm As Integer = 0
        Dim ss As Object
        Dim moji As String = ""
        Dim sz As SizeF
        Dim x, y As Single
        Dim b As Single = 0

        PictureBox1.Left = 0
        PictureBox1.Top = 0

        PictureBox1.Width = 730
        If ListBox4.Items.Count > KabeTeigenPageNo * 20 Then
            PictureBox1.Height = 1600
        ElseIf ListBox4.Items.Count = 0 Then
            PictureBox1.Height = 100
        Else
            ' Each record block takes 18 mm: 15 for its three sub-rows plus a 3 mm separator, and
            ' the first row has no separator but the closing rule adds 3. The header ends at 19 mm
            ' and 10 mm is margin. The factor 3.8 turns millimetres into pixels. Example: page 2
            ' of 27 items leaves 7 rows, (19 + 126 + 10) * 3.8 = 589 px. A page that is not the
            ' last gets a fixed 1600 px, which covers 20 rows (389 mm, about 1478 px).
            PictureBox1.Height = (19 + (ListBox4.Items.Count - (KabeTeigenPageNo - 1) * 20) * 18 + 10) * 3.8
        End If
        Dim b_m As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        ' The new bitmap is assigned before the old image is disposed, so the PictureBox never
        ' holds a disposed image.
        Dim oldImage As System.Drawing.Image = PictureBox1.Image
        PictureBox1.Image = b_m
        If oldImage IsNot Nothing Then oldImage.Dispose()
        Dim g_m As Graphics = Graphics.FromImage(PictureBox1.Image)
        ' From here on, every coordinate and font measurement is in millimetres rather than
        ' pixels.
        g_m.PageUnit = GraphicsUnit.Millimeter

        If ListBox4.Items.Count = 0 Then '" データがありません"
            MFont.Dispose() : MFont = New System.Drawing.Font(ma.ml.Ό(), 12, FontStyle.Regular)
            moji = ma.ml.lmf()
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            ' The message is centred on the middle of the 180 mm table width and on the y where
            ' the table's top rule would be.
            x = sj + 90.0 - sz.Width / 2
            y = 10 - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Red, x, y)
            ' This early exit must release the same GDI objects as the normal end of the method.
            g_m.Dispose() : MFont.Dispose() : myPen.Dispose() : mySolidBrush.Dispose() : sformat.Dispose()
            Exit Sub
        End If

        'ページ数が2頁にまたがるときページ数表示
        If ListBox4.Items.Count > 20 Then
            MFont.Dispose() : MFont = New System.Drawing.Font(ma.ml.Ό(), 12, FontStyle.Bold)
            ' Fix(n / 20 + 0.99) rounds the page count up whenever there is a remainder: 41 items
            ' give Fix(3.04) = 3 pages, while 40 give Fix(2.99) = 2. The label sits at y = 5,
            ' above the table's top rule at 10.
            moji = KabeTeigenPageNo & ma.ml.lmg() & Fix((ListBox4.Items.Count / 20) + 0.99)
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj
            y = 5
            g_m.DrawString(moji, MFont, Brushes.Red, x, y)
        End If

        MFont.Dispose() : MFont = New System.Drawing.Font(ma.ml.Ό(), 9, FontStyle.Regular)

        myPen.Width = 0.6
        sm = 10
        ' stx keeps the y of the table's top rule so that the outer and column rules drawn after
        ' the loop can start there.
        Dim stx As Object = sm
        g_m.DrawLine(myPen, sj, sm, sj + 180, sm)
        myPen.Width = 0.3       '外枠罫線を薄く 2009/11/20

        ' Header captions are centred on fixed x offsets that match the column rules drawn at the
        ' end. Captions given sm + 1.5 sit halfway between the two header lines because they have
        ' no second line.
        sm = sm + 3
        moji = ma.ml.lmh() '番号
        sz = g_m.MeasureString(moji, MFont, 5000, sformat)
        x = sj + 5 - sz.Width / 2
        y = (sm + 1.5) - sz.Height / 2
        g_m.DrawString(moji, MFont, Brushes.Black, x, y)

        moji = ma.ml.lmi() '部材重量
        sz = g_m.MeasureString(moji, MFont, 5000, sformat)
        x = sj + 15 - sz.Width / 2
        y = (sm + 1.5) - sz.Height / 2
        g_m.DrawString(moji, MFont, Brushes.Black, x, y)

        moji = ma.ml.lmj() '部材本数
        sz = g_m.MeasureString(moji, MFont, 5000, sformat)
        x = sj + 28 - sz.Width / 2
        y = sm - sz.Height / 2
        g_m.DrawString(moji, MFont, Brushes.Black, x, y)

        moji = ma.ml.lmk() '鉄板
        sz = g_m.MeasureString(moji, MFont, 5000, sformat)
        x = sj + 47 - sz.Width / 2
        y = sm - sz.Height / 2
        g_m.DrawString(moji, MFont, Brushes.Black, x, y)

        moji = ma.ml.lml() '切粉
        sz = g_m.MeasureString(moji, MFont, 5000, sformat)
        x = sj + 65 - sz.Width / 2
        y = (sm + 1.5) - sz.Height / 2
        g_m.DrawString(moji, MFont, Brushes.Black, x, y)

        moji = ma.ml.lmm() 'ファイバー
        sz = g_m.MeasureString(moji, MFont, 5000, sformat)
        x = sj + 81 - sz.Width / 2
        y = sm - sz.Height / 2
        g_m.DrawString(moji, MFont, Brushes.Black, x, y)

        moji = ma.ml.lmn() '全充填ファイバー
        sz = g_m.MeasureString(moji, MFont, 5000, sformat)
        x = sj + 99 - sz.Width / 2
        y = (sm + 1.5) - sz.Height / 2
        g_m.DrawString(moji, MFont, Brushes.Black, x, y)

        moji = ma.ml.lmo() 'スタッド１本
        sz = g_m.MeasureString(moji, MFont, 5000, sformat)
        x = sj + 126 - sz.Width / 2
        y = sm - sz.Height / 2
        g_m.DrawString(moji, MFont, Brushes.Black, x, y)

        moji = ma.ml.lmp() 'スタッド１本
        sz = g_m.MeasureString(moji, MFont, 5000, sformat)
        x = sj + 162 - sz.Width / 2
        y = sm - sz.Height / 2
        g_m.DrawString(moji, MFont, Brushes.Black, x, y)

        ' The second header line, 3 mm lower, carries the sub-captions under the two-line
        ' headings.
        sm = sm + 3
        moji = ma.ml.lmq() '水平
        sz = g_m.MeasureString(moji, MFont, 5000, sformat)
        x = sj + 28 - sz.Width / 2
        y = sm - sz.Height / 2
        g_m.DrawString(moji, MFont, Brushes.Black, x, y)

        moji = ma.ml.lmr() '垂直
        sz = g_m.MeasureString(moji, MFont, 5000, sformat)
        x = sj + 47 - sz.Width / 2
        y = sm - sz.Height / 2
        g_m.DrawString(moji, MFont, Brushes.Black, x, y)

        moji = ma.ml.lms() '全充填こぼし
        sz = g_m.MeasureString(moji, MFont, 5000, sformat)
        x = sj + 81 - sz.Width / 2
        y = sm - sz.Height / 2
        g_m.DrawString(moji, MFont, Brushes.Black, x, y)

        moji = ma.ml.kgo() 'サイズ
        sz = g_m.MeasureString(moji, MFont, 5000, sformat)
        x = sj + 135 - sz.Width / 2
        y = sm - sz.Height / 2
        g_m.DrawString(moji, MFont, Brushes.Black, x, y)

        moji = ma.ml.kgo() 'サイズ
        sz = g_m.MeasureString(moji, MFont, 5000, sformat)
        x = sj + 171 - sz.Width / 2
        y = sm - sz.Height / 2
        g_m.DrawString(moji, MFont, Brushes.Black, x, y)

        myPen.Width = 0.6
        sm = sm + 3
        ' ss marks the bottom of the header. The rules at sj + 126 and sj + 162 start here, so
        ' they split only the data area and leave the header cells above them whole.
        ss = sm
        g_m.DrawLine(myPen, sj, sm, sj + 180, sm)

        ' Only the rows of page KabeTeigenPageNo are drawn. The loop stops early on the last page when the list
        ' runs out.
        For i = (KabeTeigenPageNo - 1) * 20 To (KabeTeigenPageNo - 1) * 20 + 19
            ' On the last page the loop ends once i passes the final item index.
            If ListBox4.Items.Count - 1 < i Then
                Exit For
            End If
            ' Clearing txt first stops a field from a previous record leaking into this one.
            For j = 0 To 25
                txt(j) = ""
            Next
            moji = ListBox4.Items.Item(i).ToString
            ' Peels off nineteen fields, each up to the next ma.ml.lmc() delimiter, and the
            ' remainder becomes txt(20). The record therefore needs at least nineteen delimiters
            ' to fill all fields.
            For j = 1 To 19
                txt(j) = Microsoft.VisualBasic.Left(moji, InStr(moji, ma.ml.lmc()) - 1)
                moji = Mid(moji, InStr(moji, ma.ml.lmc()) + 1)
            Next
            txt(20) = moji

            ' A heavier separator goes above every record except the first on the page, because
            ' the header's bottom rule already serves that one.
            If i <> (KabeTeigenPageNo - 1) * 20 Then
                myPen.Width = 0.6
                sm = sm + 3
                g_m.DrawLine(myPen, sj, sm, sj + 180, sm)
            End If

            '1行目
            sm = sm + 3
            moji = txt(3)
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 5 - sz.Width / 2
            y = sm - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            moji = txt(4)
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 15 - sz.Width / 2
            y = sm - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            ' Offsets computed as x - sz.Width right-align numbers against that x, while x -
            ' sz.Width / 2 centres text. txt(2) and txt(1) are stacked 4 mm apart in the same
            ' right-aligned column.
            moji = Format(Val(txt(2)), ma.ml.lmt())
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 33 - sz.Width
            y = sm - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            moji = Format(Val(txt(1)), ma.ml.lmt())
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 33 - sz.Width
            y = sm + 4 - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            moji = txt(5)
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 47 - sz.Width / 2
            y = sm - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            moji = Format(Val(txt(6)), ma.ml.lmt())
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 47 - sz.Width / 2
            y = sm + 4 - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            ' The first of three sub-rows, each labelled in the column at sj + 65. Each sub-row
            ' has four value columns, right-aligned at sj + 121, 139, 157 and 175.
            moji = ma.ml.kgl()
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 65 - sz.Width / 2
            y = sm - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            moji = Format(Val(txt(7)), ma.ml.lmt())
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 85 - sz.Width
            y = sm - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            moji = Format(Val(txt(8)), ma.ml.lmt())
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 99 - sz.Width / 2
            y = sm - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            moji = Format(Val(txt(9)), ma.ml.kfa())
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 121 - sz.Width
            y = sm - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            ' Some cells are left blank unless the value is positive. In the first and third
            ' sub-rows, the columns at 121 and 157 are always printed, even when zero.
            If Val(txt(10)) > 0 Then
                moji = Format(Val(txt(10)), ma.ml.kfa())
                sz = g_m.MeasureString(moji, MFont, 5000, sformat)
                x = sj + 139 - sz.Width
                y = sm - sz.Height / 2
                g_m.DrawString(moji, MFont, Brushes.Black, x, y)
            End If

            moji = Format(Val(txt(11)), ma.ml.kfa())
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 157 - sz.Width
            y = sm - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            If Val(txt(12)) > 0 Then
                moji = Format(Val(txt(12)), ma.ml.kfa())
                sz = g_m.MeasureString(moji, MFont, 5000, sformat)
                x = sj + 175 - sz.Width
                y = sm - sz.Height / 2
                g_m.DrawString(moji, MFont, Brushes.Black, x, y)
            End If

            myPen.Width = 0.1
            ' A thin rule spanning from sj + 58 to the right edge divides the first and second
            ' sub-rows, leaving the left-hand columns as one tall cell.
            sm = sm + 3 : g_m.DrawLine(myPen, sj + 58, sm, sj + 180, sm)

            sm = sm + 3
            moji = ma.ml.kzd() '全充填
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 65 - sz.Width / 2
            y = sm - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            If Val(txt(13)) > 0 Then
                moji = Format(Val(txt(13)), ma.ml.kfa())
                sz = g_m.MeasureString(moji, MFont, 5000, sformat)
                x = sj + 121 - sz.Width
                y = sm - sz.Height / 2
                g_m.DrawString(moji, MFont, Brushes.Black, x, y)
            End If

            If Val(txt(14)) > 0 Then
                moji = Format(Val(txt(14)), ma.ml.kfa())
                sz = g_m.MeasureString(moji, MFont, 5000, sformat)
                x = sj + 139 - sz.Width
                y = sm - sz.Height / 2
                g_m.DrawString(moji, MFont, Brushes.Black, x, y)
            End If

            If Val(txt(15)) > 0 Then
                moji = Format(Val(txt(15)), ma.ml.kfa())
                sz = g_m.MeasureString(moji, MFont, 5000, sformat)
                x = sj + 157 - sz.Width
                y = sm - sz.Height / 2
                g_m.DrawString(moji, MFont, Brushes.Black, x, y)
            End If

            If Val(txt(16)) > 0 Then
                moji = Format(Val(txt(16)), ma.ml.kfa())
                sz = g_m.MeasureString(moji, MFont, 5000, sformat)
                x = sj + 175 - sz.Width
                y = sm - sz.Height / 2
                g_m.DrawString(moji, MFont, Brushes.Black, x, y)
            End If

            '背景に色を塗る
            sm = sm + 3
            ' The two steps move past the second sub-row's lower half and centre the third sub-row
            ' 3 mm further down.
            sm = sm + 3
            mySolidBrush.Color = (ColorTranslator.FromOle(RGB(208, 208, 208)))
            tate(1) = sj + 144
            tate(2) = sm - 3
            ' The grey cell covers sj + 144 to sj + 180 and runs 3 mm above and below the third
            ' sub-row's centre line.
            tate(3) = CInt(36)
            tate(4) = 6
            g_m.FillRectangle(mySolidBrush, tate(1), tate(2), tate(3), tate(4))
            moji = ma.ml.Є() '中空
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 65 - sz.Width / 2
            y = sm - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            moji = Format(Val(txt(17)), ma.ml.kfa())
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 121 - sz.Width
            y = sm - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            If Val(txt(18)) > 0 Then
                moji = Format(Val(txt(18)), ma.ml.kfa())
                sz = g_m.MeasureString(moji, MFont, 5000, sformat)
                x = sj + 139 - sz.Width
                y = sm - sz.Height / 2
                g_m.DrawString(moji, MFont, Brushes.Black, x, y)
            End If

            moji = Format(Val(txt(19)), ma.ml.kfa())
            sz = g_m.MeasureString(moji, MFont, 5000, sformat)
            x = sj + 157 - sz.Width
            y = sm - sz.Height / 2
            g_m.DrawString(moji, MFont, Brushes.Black, x, y)

            If Val(txt(20)) > 0 Then
                moji = Format(Val(txt(20)), ma.ml.kfa())
                sz = g_m.MeasureString(moji, MFont, 5000, sformat)
                x = sj + 175 - sz.Width
                y = sm - sz.Height / 2
                g_m.DrawString(moji, MFont, Brushes.Black, x, y)
            End If

            ' The thin rule at sm - 3 divides the second and third sub-rows. It is drawn after the
            ' fill so the grey does not cover it.
            tate(1) = sj + 58
            tate(2) = sm - 3
            tate(3) = sj + 180
            tate(4) = sm - 3
            g_m.DrawLine(myPen, tate(1), tate(2), tate(3), tate(4))

        Next
        myPen.Width = 0.6
        ' The closing rule sits 3 mm below the last sub-row's centre, which is the 3 mm the height
        ' formula adds after the last record.
        sm = sm + 3 : g_m.DrawLine(myPen, sj, sm, sj + 180, sm)

        ' Both outer sides and the column rules run from stx down to the final sm, so they can
        ' only be drawn once every row has been placed.
        g_m.DrawLine(myPen, sj, stx, sj, sm)
        g_m.DrawLine(myPen, sj + 180, stx, sj + 180, sm)

        myPen.Width = 0.1
        g_m.DrawLine(myPen, sj + 10, stx, sj + 10, sm) '部材重量
        g_m.DrawLine(myPen, sj + 20, stx, sj + 20, sm) '部材本数(全数)
        g_m.DrawLine(myPen, sj + 36, stx, sj + 36, sm) '鉄板
        g_m.DrawLine(myPen, sj + 58, stx, sj + 58, sm) '切粉
        g_m.DrawLine(myPen, sj + 72, stx, sj + 72, sm) 'ファイバー
        g_m.DrawLine(myPen, sj + 90, stx, sj + 90, sm) '全充填FB
        g_m.DrawLine(myPen, sj + 108, stx, sj + 108, sm) 'スタッド1本
        g_m.DrawLine(myPen, sj + 126, ss, sj + 126, sm) 'スタッド1本
        g_m.DrawLine(myPen, sj + 144, stx, sj + 144, sm) 'こぼし
        g_m.DrawLine(myPen, sj + 162, ss, sj + 162, sm) 'スタッド1本
        ' This releases every GDI object created above. The bitmap itself stays with PictureBox1
        ' until the next call replaces and disposes it.
        g_m.Dispose() : MFont.Dispose() : myPen.Dispose() : mySolidBrush.Dispose() : sformat.Dispose()
    End Sub

#End Region
End Class
