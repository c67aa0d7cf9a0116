' Draws tables of values held in mh into PictureBox1, which sits inside Panel1, and lets the user
' drag that picture when it is larger than the panel. ShowKabeBaiHyojiView picks one of four views
' by mh.KabeBaiHyoji and the checked radio buttons, sets the storey in mh.KaiHyoji, sizes the
' picture and hands the drawing to a routine. For the floor-ratio view, YukaBairituSiyo sets the
' specification marks and then KaBaiKekkaSiyo draws it. The mouse handlers share mouseIsDown and
' fpos, and they keep the picture offset and the panel scroll position together. 建具表呼出 collects
' CAD lines of type 8 into hairetu and Kacount through ListBox4, and two buttons show a message or
' open and close the zokuseihensyu1 form.
Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    Dim mouseIsDown As Boolean        '移動中かを示す
    Dim fpos As Point                 'マウスの位置
    ''' <summary>
    ''' Five string columns per opening row, filled by 建具表呼出 in rows 0 to 50.
    ''' </summary>
    Dim hairetu(,) As String
    ''' <summary>
    ''' Number of hairetu rows filled by the last 建具表呼出 call, at most 51.
    ''' </summary>
    Dim Kacount As Integer

    ''' <summary>
    ''' The view comes from mh.KabeBaiHyoji (0 to 3), and nothing is done unless the radio button
    ''' for that view is checked, so a value outside 0 to 3 or an unchecked radio leaves the picture
    ''' as it was. Views 0 to 2 store the storey in mh.KaiHyoji before sizing PictureBox1 (0 when
    ''' Radio１階 is checked, else 1), because the drawing routines read KaiHyoji and the height set
    ''' here.
    ''' </summary>
    Private Sub ShowKabeBaiHyojiView()

        Dim i As Integer

        Dim gh1 As Integer
        Dim gh2 As Integer
        Dim gh3 As Integer
        Dim gh4 As Integer

        gh1 = 0
        gh2 = 0
        gh3 = 0
        gh4 = 0

        If mh.KabeBaiHyoji = 0 Then

            If Radio耐力壁線.Checked = False Then
                Exit Sub
            End If

            Me.Text = ml.lnc()

            ' The scroll is reset so each new view opens at its top-left corner.
            Panel1.VerticalScroll.Value = 0
            Panel1.HorizontalScroll.Value = 0

            If Radio１階.Checked = True Then
                mh.KaiHyoji = 0

                ' The height is 110 px, plus 17 px for each wall line beyond the first in each
                ' direction, plus 100. With 5 X and 4 Y lines that is 110 + 7*17 + 100 = 329.
                PictureBox1.Height = 110 + ((mh.KabeSenCount1X + mh.KabeSenCount1Y - 2) * 17) + 100
                Call DrawKabeSenTable()

            Else
                mh.KaiHyoji = 1
                PictureBox1.Height = 110 + ((mh.KabeSenCount2X + mh.KabeSenCount2Y - 2) * 17) + 100
                Call DrawKabeSenTable()
            End If
            '------------------------
        ElseIf mh.KabeBaiHyoji = 1 Then

            If Radio火打梁.Checked = False Then
                Exit Sub
            End If

            Me.Text = ml.lnd()

            Panel1.VerticalScroll.Value = 0
            Panel1.HorizontalScroll.Value = 0

            If Radio１階.Checked = True Then
                mh.KaiHyoji = 0

                ' These are the same rows as the wall-line view, plus a fixed 520 px block.
                PictureBox1.Height = 110 + ((mh.YukaBairituCount1X + mh.YukaBairituCount1Y - 2) * 17) + 100 + 520
                Call DrawHiutiYukaBairituTable()

            Else
                mh.KaiHyoji = 1
                PictureBox1.Height = 110 + ((mh.YukaBairituCount2X + mh.YukaBairituCount2Y - 2) * 17) + 100 + 520
                Call DrawHiutiYukaBairituTable()
            End If

            '------------------------
        ElseIf mh.KabeBaiHyoji = 2 Then

            If Radio床倍率.Checked = False Then
                Exit Sub
            End If

            Me.Text = ml.lne()

            Panel1.VerticalScroll.Value = 0
            Panel1.HorizontalScroll.Value = 0

            If Radio１階.Checked = True Then
                mh.KaiHyoji = 0

                ' The height follows the blocks KaBaiKekkaSiyo draws: 54 for the title, 17 per X
                ' and Y row plus one gap row each (the +2), 67 before the list, and 709 for the
                ' list. It adds 122 when a special floor has a ratio, and 14 per supplementary row
                ' plus 98 when there are any. With 6 X and 5 Y lines and neither extra block it is
                ' 54 + 13*17 + 67 + 709 = 1051.
                If mh.YukaBaiHojoCount1 > 0 Then

                    ' Val turns an empty or non-numeric entry into 0, so only a positive value in
                    ' column 1 of one of the five rows adds the special-floor block.
                    If Val(mh.TokuYukaSiyo(0, 1)) > 0 Or Val(mh.TokuYukaSiyo(1, 1)) > 0 Or Val(mh.TokuYukaSiyo(2, 1)) > 0 Or Val(mh.TokuYukaSiyo(3, 1)) > 0 Or Val(mh.TokuYukaSiyo(4, 1)) > 0 Then
                        PictureBox1.Height = 54 + ((mh.YukaBairituCount1X + mh.YukaBairituCount1Y + 2) * 17) + 67 + 709 + 122 + mh.YukaBaiHojoCount1 * 14 + 98
                    Else
                        PictureBox1.Height = 54 + ((mh.YukaBairituCount1X + mh.YukaBairituCount1Y + 2) * 17) + 67 + 709 + mh.YukaBaiHojoCount1 * 14 + 98
                    End If
                Else
                    If Val(mh.TokuYukaSiyo(0, 1)) > 0 Or Val(mh.TokuYukaSiyo(1, 1)) > 0 Or Val(mh.TokuYukaSiyo(2, 1)) > 0 Or Val(mh.TokuYukaSiyo(3, 1)) > 0 Or Val(mh.TokuYukaSiyo(4, 1)) > 0 Then
                        PictureBox1.Height = 54 + ((mh.YukaBairituCount1X + mh.YukaBairituCount1Y + 2) * 17) + 67 + 709 + 122
                    Else
                        PictureBox1.Height = 54 + ((mh.YukaBairituCount1X + mh.YukaBairituCount1Y + 2) * 17) + 67 + 709
                    End If

                End If

                ' This runs before KaBaiKekkaSiyo so the marks drawn are those of the storey just
                ' chosen.
                Call YukaBairituSiyo()


            Else
                mh.KaiHyoji = 1
                If mh.YukaBaiHojoCount2 > 0 Then
                    If Val(mh.TokuYukaSiyo(0, 1)) > 0 Or Val(mh.TokuYukaSiyo(1, 1)) > 0 Or Val(mh.TokuYukaSiyo(2, 1)) > 0 Or Val(mh.TokuYukaSiyo(3, 1)) > 0 Or Val(mh.TokuYukaSiyo(4, 1)) > 0 Then
                        PictureBox1.Height = 54 + ((mh.YukaBairituCount2X + mh.YukaBairituCount2Y + 2) * 17) + 67 + 709 + 122 + mh.YukaBaiHojoCount2 * 14 + 98
                    Else
                        PictureBox1.Height = 54 + ((mh.YukaBairituCount2X + mh.YukaBairituCount2Y + 2) * 17) + 67 + 709 + mh.YukaBaiHojoCount2 * 14 + 98
                    End If
                Else
                    If Val(mh.TokuYukaSiyo(0, 1)) > 0 Or Val(mh.TokuYukaSiyo(1, 1)) > 0 Or Val(mh.TokuYukaSiyo(2, 1)) > 0 Or Val(mh.TokuYukaSiyo(3, 1)) > 0 Or Val(mh.TokuYukaSiyo(4, 1)) > 0 Then
                        PictureBox1.Height = 54 + ((mh.YukaBairituCount2X + mh.YukaBairituCount2Y + 2) * 17) + 67 + 709 + 122
                    Else
                        PictureBox1.Height = 54 + ((mh.YukaBairituCount2X + mh.YukaBairituCount2Y + 2) * 17) + 67 + 709
                    End If

                End If
                Call YukaBairituSiyo()
            End If

            Call KaBaiKekkaSiyo()

            ' Rows 0 to 20 of all four result arrays are checked, for both storeys whichever one
            ' is shown. One message appears per array whose column 27 exceeds 3.0, so 3.5 in row 4
            ' of the first-storey Y array raises only the second message.
            For i = 0 To 20

                If Val(mh.YukaBairituKeisan1X(i, 27)) > 3.0# Then     '倍率を超えた
                    gh1 = 1
                End If
                If Val(mh.YukaBairituKeisan1Y(i, 27)) > 3.0# Then     '倍率を超えた
                    gh2 = 1
                End If
                If Val(mh.YukaBairituKeisan2X(i, 27)) > 3.0# Then     '倍率を超えた
                    gh3 = 1
                End If
                If Val(mh.YukaBairituKeisan2Y(i, 27)) > 3.0# Then     '倍率を超えた
                    gh4 = 1
                End If
            Next

            If gh1 = 1 Then
                MessageBox.Show(ml.lnf(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

            If gh2 = 1 Then
                MessageBox.Show(ml.lng(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

            If gh3 = 1 Then
                MessageBox.Show(ml.lnh(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

            If gh4 = 1 Then
                MessageBox.Show(ml.lni(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
            '------------------------
        ElseIf mh.KabeBaiHyoji = 3 Then

            If Radio胴差柱.Checked = False Then
                Exit Sub
            End If

            Me.Text = ml.lnj()

            Panel1.VerticalScroll.Value = 0
            Panel1.HorizontalScroll.Value = 0

            ' This view neither sets mh.KaiHyoji nor resizes PictureBox1 here.
            Call DrawDosaHasiraTable()


        End If
    End Sub

    Private Sub PictureBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseEnter

        If PictureBox1.Width > Panel1.Width Or PictureBox1.Height > Panel1.Height Then
        End If
    End Sub

    ''' <summary>
    ''' Restores the arrow that MouseDown swapped for a hand; mouseIsDown is left unchanged.
    ''' </summary>
    Private Sub PictureBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        PictureBox1.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Pans only while the left button is held after a MouseDown and the picture overflows the
    ''' panel in some direction.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove


        If (PictureBox1.Width > Panel1.Width Or PictureBox1.Height > Panel1.Height) AndAlso mouseIsDown = True Then
            Dim myX As Integer
            Dim myY As Integer

            If PictureBox1.Width > Panel1.Width Then
                ' e.X minus fpos.X is how far the pointer moved from the grip point, and it is
                ' added to the current offset. The offset is kept between Panel1.Width minus
                ' PictureBox1.Width and 0, so a 654 px picture in a 500 px panel keeps myX in -154
                ' to 0 and no gap opens at either edge.
                myX = PictureBox1.Location.X + e.X - fpos.X
                If myX > 0 Then myX = 0
                If PictureBox1.Width + myX < Panel1.Width Then
                    myX = Panel1.Width - PictureBox1.Width
                End If
            Else
                ' An axis that fits is pinned at 0, so only an overflowing axis moves.
                myX = 0
            End If

            If PictureBox1.Height > Panel1.Height Then
                myY = PictureBox1.Location.Y + e.Y - fpos.Y
                If myY > 0 Then myY = 0
                If PictureBox1.Height + myY < Panel1.Height Then
                    myY = Panel1.Height - PictureBox1.Height
                End If
            Else
                myY = 0
            End If
            ' AutoScrollPosition is set to the positive offset. Every branch comes to (-myX,
            ' -myY), which keeps Panel1's scroll bars in step with the moved picture.
            PictureBox1.Location = New Point(myX, myY)
            If myX = 0 And myY = 0 Then
                Panel1.AutoScrollPosition = New Point(0, 0)
            ElseIf myX = 0 Then
                Panel1.AutoScrollPosition = New Point(0, -myY)
            ElseIf myY = 0 Then
                Panel1.AutoScrollPosition = New Point(-myX, 0)
            Else
                Panel1.AutoScrollPosition = New Point(-myX, -myY)
            End If
        End If
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' Starts the pan that MouseMove carries out and MouseUp ends: fpos keeps the grip point
        ' inside the picture.
        If (PictureBox1.Width > Panel1.Width Or PictureBox1.Height > Panel1.Height) AndAlso e.Button = System.Windows.Forms.MouseButtons.Left Then
            mouseIsDown = True
            fpos = e.Location
            PictureBox1.Cursor = Cursors.Hand
        End If
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        ' The drag ends only on a left-button release while the picture still overflows the panel.
        If (PictureBox1.Width > Panel1.Width Or PictureBox1.Height > Panel1.Height) AndAlso e.Button = System.Windows.Forms.MouseButtons.Left Then
            mouseIsDown = False
            PictureBox1.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds hairetu from CAD lines whose column 0 is 8. Each one goes to ListBox4 as five
    ''' fields joined by ml.lnb(), and up to 51 items are split back into hairetu rows 0 to 50.
    ''' hairetu must already be dimensioned to at least (50, 4), since the clear loop writes every
    ''' cell in that range.
    ''' </summary>
    Private Sub 建具表呼出()

        Dim a, b As Integer

        Dim KaTyouMoziretu As String

        KaTyouMoziretu = ""

        For a = 0 To 50
            For b = 0 To 4
                hairetu(a, b) = ""
            Next
        Next

        ListBox4.Items.Clear()
        Kacount = 0

        If mh.LineCount > 0 Then

            For a = 1 To mh.LineCount

                If (mh.CadData(a, 0)) = 8 Then        '開口に設定されているデータを選出

                    ' The fields are column 2 plus 500000, then 400000 minus (column 1 plus
                    ' 200000), then the numeric values of columns 9, 10 and 11; CadData is read
                    ' from index 1 to mh.LineCount.
                    ListBox4.Items.Add((mh.CadData(a, 2) + 500000) & ml.lnb() & (400000 - (mh.CadData(a, 1) + 200000)) & ml.lnb() & Val(mh.CadData(a, 9)) & ml.lnb() & Val(mh.CadData(a, 10)) & ml.lnb() & Val(mh.CadData(a, 11)))

                End If
            Next a
        End If

        If ListBox4.Items.Count > 0 Then

            For a = 0 To ListBox4.Items.Count - 1
                ' hairetu rows run 0 to 50, so items past the 51st are not parsed.
                If a = 51 Then
                    Exit For
                End If
                KaTyouMoziretu = ListBox4.Items.Item(a).ToString

                ' Parsing undoes the offsets and swaps the order. With column 1 = 3000 and column
                ' 2 = 1500 the item starts 501500 and 197000, giving hairetu(a, 0) = 1500 and
                ' hairetu(a, 1) = 200000 - 197000 = 3000.
                hairetu(a, 0) = CStr(Val(Strings.Left(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) - 1)) - 500000)

                ' Mid skips one character past the separator, so the split relies on ml.lnb()
                ' being one character; the last field takes whatever remains.
                KaTyouMoziretu = Mid(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) + 1)
                hairetu(a, 1) = CStr(200000 - Val(Strings.Left(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) - 1)))

                KaTyouMoziretu = Mid(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) + 1)
                hairetu(a, 2) = Strings.Left(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) - 1)

                KaTyouMoziretu = Mid(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) + 1)
                hairetu(a, 3) = Strings.Left(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) - 1)

                KaTyouMoziretu = Mid(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) + 1)
                hairetu(a, 4) = KaTyouMoziretu

            Next


            ' Up to 51 rows can be filled, and Kacount is capped at 51.
            If ListBox4.Items.Count > 51 Then
                Kacount = 51
            Else
                Kacount = ListBox4.Items.Count
            End If

        End If
    End Sub

    Private Sub Button２階からの補正_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button２階からの補正.Click

        ' Only shows an information message; no data changes.
        MessageBox.Show(ml.lmz(), ml.lna(), MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub Button計算_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button計算.Click

        ' Toggles the zokuseihensyu1 form by mh.ZokuseiHensyu1FormChk. When that is False it
        ' stores 4 in mh.FromZokuseiHensyu1 before Show, so the value is in place as the form
        ' opens; otherwise it closes the form.
        If mh.ZokuseiHensyu1FormChk = False Then
            mh.FromZokuseiHensyu1 = 4
            My.Forms.zokuseihensyu1.Show()
        Else
            My.Forms.zokuseihensyu1.Close()
        End If

    End Sub

    ''' <summary>
    ''' Marks the floor and brace specifications used on the storey shown (mh.KaiHyoji), as the
    ''' printed specification table marks them, for the floor-ratio view drawn by KaBaiKekkaSiyo.
    ''' </summary>
    Private Sub YukaBairituSiyo()
        Dim i As Integer
        ' All 27 and 21 entries are cleared before the Santei calls. KaBaiKekkaSiyo later reads
        ' YukaSiyoBango 1 to 20 and 22 to 26 and HiutiSiyoBango 1 to 18, and a 1 in any of them
        ' draws the mark.
        For i = 0 To 26
            mh.YukaSiyoBango(i) = 0
        Next
        For i = 0 To 20
            mh.HiutiSiyoBango(i) = 0
        Next
        mh.YukaSiyoBangoSantei()
        mh.HiutiSiyoBangoSantei()
    End Sub

    ''' <summary>
    ''' Draws the floor-ratio view of the storey shown into a new bitmap on PictureBox1, in the
    ''' blocks the caller sized the box for: title (54 px), one row per X and per Y line of
    ''' YukaBairituKeisan (17 px, the ratio in column 27 in red above 3.0), the specification list
    ''' with the marks of YukaBairituSiyo, the special floors of TokuYukaSiyo when any is set, and
    ''' the supplementary rows of YukaBairituHojo.
    ''' </summary>
    Private Sub KaBaiKekkaSiyo()
        ' A failing statement is skipped and drawing goes on, so a bad cell or a short array
        ' leaves a gap in the picture instead of raising an error.
        On Error Resume Next
        Dim bm As Bitmap
        Dim g As Graphics
        Dim objFont As Font
        Dim sf As New StringFormat
        Dim sz As SizeF
        Dim y As Single
        Dim d, i, n, cnt, hojoCnt As Integer
        Dim keisan(,) As Object
        Dim hojo(,) As Object
        Dim txt As String
        Dim names() As String
        Dim values() As String
        ' col picks the eight result columns shown, and colX gives the centre x of each; a 30 px
        ' wide text under centre 100 starts at x = 85.
        Dim col() As Integer = {0, 1, 3, 4, 16, 20, 8, 27}
        Dim colX() As Integer = {30, 100, 170, 240, 310, 380, 450, 540}

        ' The width is fixed here while the height comes from ShowKabeBaiHyojiView, and each call
        ' replaces any previous image with a fresh bitmap.
        PictureBox1.Width = 654
        If PictureBox1.Width < 10 Or PictureBox1.Height < 10 Then Exit Sub
        bm = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        PictureBox1.Image = bm
        g = Graphics.FromImage(PictureBox1.Image)
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

        ' The storey chosen by ShowKabeBaiHyojiView picks the title and which supplementary array
        ' and count are drawn.
        If mh.KaiHyoji = 0 Then
            txt = ml.lhq
            hojo = mh.YukaBairituHojo1 : hojoCnt = mh.YukaBaiHojoCount1
        Else
            txt = ml.lhr
            hojo = mh.YukaBairituHojo2 : hojoCnt = mh.YukaBaiHojoCount2
        End If
        objFont = New Font(ml.Ό(), 14, FontStyle.Bold)
        sz = g.MeasureString(txt, objFont, 1000, sf)
        g.DrawString(txt, objFont, Brushes.Red, 44, 20 - Int(sz.Height / 2))
        objFont = New Font(ml.Ό(), 9, FontStyle.Regular)
        y = 40
        g.DrawLine(Pens.Black, 10, y, 620, y)
        y = 54

        ' X lines first, then Y lines, each after a ruled gap row.
        For d = 0 To 1
            If mh.KaiHyoji = 0 Then
                If d = 0 Then keisan = mh.YukaBairituKeisan1X : cnt = mh.YukaBairituCount1X Else keisan = mh.YukaBairituKeisan1Y : cnt = mh.YukaBairituCount1Y
            Else
                If d = 0 Then keisan = mh.YukaBairituKeisan2X : cnt = mh.YukaBairituCount2X Else keisan = mh.YukaBairituKeisan2Y : cnt = mh.YukaBairituCount2Y
            End If
            g.DrawLine(Pens.Black, 10, y, 620, y)
            y = y + 17
            g.DrawLine(Pens.Black, 10, y, 620, y)
            For i = 0 To cnt - 1
                For n = 0 To 7
                    ' Columns 0, 16 and 20 are shown as stored. The rest go through Val and the
                    ' ml.kfa format, so a blank cell prints as zero in that format.
                    If col(n) = 0 Or col(n) = 16 Or col(n) = 20 Then
                        txt = CStr(keisan(i, col(n)))
                    Else
                        txt = Format(Val(keisan(i, col(n))), ml.kfa)
                    End If
                    sz = g.MeasureString(txt, objFont, 1000, sf)
                    If col(n) = 27 And Val(keisan(i, 27)) > 3.0# Then
                        g.DrawString(txt, objFont, Brushes.Red, colX(n) - Int(sz.Width / 2), y + 8 - Int(sz.Height / 2))
                    Else
                        g.DrawString(txt, objFont, Brushes.Black, colX(n) - Int(sz.Width / 2), y + 8 - Int(sz.Height / 2))
                    End If
                Next
                y = y + 17
                g.DrawLine(Pens.Black, 10, y, 620, y)
            Next
        Next
        ' The gap after the result rows matches the 67 px allowed for it in ShowKabeBaiHyojiView.
        y = y + 67

        ' Specification list: mark, number, name and ratio, 17 px a row.
        If mh.YukaBairituChk = False Then
            ' YukaBairituChk picks one of two lists, 38 rows when False and 29 when True. names
            ' and values must stay the same length, since values(i) is read for each names index.
            names = New String() {ml.lvj, ml.lvk, ml.lvl, ml.lvm, ml.lvn, ml.lvo, ml.lvp, ml.lvq, ml.lvr, ml.lvs, ml.lvt, ml.lvu, ml.lvv, ml.lvw, ml.lvx, ml.lvy, ml.lvz, ml.lwa, ml.lwb, ml.lwc, ml.mjy, ml.mjz, ml.mka, ml.mkb, ml.mkc, ml.mkd, ml.mkf, ml.mkh, ml.mkj, ml.mkk, ml.mkl, ml.mkm, ml.mkn, ml.mko, ml.mkp, ml.mkq, ml.mkr, ml.mks}
            values = New String() {ml.lwd, ml.lwe, ml.lwf, ml.lwg, ml.lwh, ml.lwi, ml.lwj, ml.lwk, ml.lwl, ml.tpw, ml.Ы, ml.lwm, ml.Ф, ml.lwn, ml.lwi, ml.lwi, ml.Ъ, ml.lwn, ml.lwn, ml.lwo, ml.Т, ml.Ц, ml.Ъ, ml.У, ml.tpw, ml.Ы, ml.Ф, ml.Ш, ml.Ь, ml.Т, ml.Ц, ml.Ъ, ml.У, ml.tpw, ml.Ы, ml.Ф, ml.Ш, ml.Ь}
        Else
            names = New String() {ml.lvj, ml.lvk, ml.lvl, ml.lvm, ml.lvn, ml.lvo, ml.lvp, ml.lvq, ml.lvr, ml.lvs, ml.lvt, ml.lvu, ml.lvv, ml.lvw, ml.lwp, ml.lwq, ml.kly, ml.klz, ml.lwr, ml.lws, ml.lze, ml.lzf, ml.lzg, ml.lzh, ml.lzi, ml.lzj, ml.lzk, ml.lzl, ml.lzm}
            values = New String() {ml.lwd, ml.lwe, ml.lwf, ml.lwg, ml.lwh, ml.lwi, ml.lwt, ml.lwu, ml.lwl, ml.tpw, ml.Ы, ml.lwm, ml.Ф, ml.lwn, ml.lwi, ml.Ъ, ml.lwf, ml.lwi, ml.lwn, ml.lwo, ml.Т, ml.Ц, ml.Ъ, ml.У, ml.tpw, ml.Ы, ml.Ф, ml.Ш, ml.Ь}
        End If
        g.DrawLine(Pens.Black, 10, y, 620, y)
        For i = 0 To names.Length - 1
            ' The first 20 rows are floor specifications, the rest brace specifications.
            txt = ""
            ' Floor rows read YukaSiyoBango from index 1 and brace rows read HiutiSiyoBango from
            ' index 1, so row 21 (i = 20) reads HiutiSiyoBango(1).
            If i < 20 Then
                If mh.YukaSiyoBango(i + 1) = 1 Then txt = ml.lmc
            Else
                If mh.HiutiSiyoBango(i - 19) = 1 Then txt = ml.lmc
            End If
            sz = g.MeasureString(txt, objFont, 1000, sf)
            ' In each list row the mark is centred at x 20, the number at 45, the name starts at
            ' 70 and the value is centred at 590.
            g.DrawString(txt, objFont, Brushes.Black, 20 - Int(sz.Width / 2), y + 8 - Int(sz.Height / 2))
            sz = g.MeasureString(CStr(i + 1), objFont, 1000, sf)
            g.DrawString(CStr(i + 1), objFont, Brushes.Black, 45 - Int(sz.Width / 2), y + 8 - Int(sz.Height / 2))
            sz = g.MeasureString(names(i), objFont, 1000, sf)
            g.DrawString(names(i), objFont, Brushes.Black, 70, y + 8 - Int(sz.Height / 2))
            sz = g.MeasureString(values(i), objFont, 1000, sf)
            g.DrawString(values(i), objFont, Brushes.Black, 590 - Int(sz.Width / 2), y + 8 - Int(sz.Height / 2))
            y = y + 17
            g.DrawLine(Pens.Black, 10, y, 620, y)
        Next

        ' Special floors 41 to 45, shown when any of them has a ratio.
        If Val(mh.TokuYukaSiyo(0, 1)) > 0 Or Val(mh.TokuYukaSiyo(1, 1)) > 0 Or Val(mh.TokuYukaSiyo(2, 1)) > 0 Or Val(mh.TokuYukaSiyo(3, 1)) > 0 Or Val(mh.TokuYukaSiyo(4, 1)) > 0 Then
            y = y + 17
            g.DrawLine(Pens.Black, 10, y, 620, y)
            For i = 0 To 4
                txt = ""
                ' Marks for these five rows come from YukaSiyoBango 22 to 26, and their text sits
                ' 2 px below the line instead of being centred.
                If mh.YukaSiyoBango(i + 22) = 1 Then txt = ml.lmc
                g.DrawString(txt, objFont, Brushes.Black, 15, y + 2)
                g.DrawString(CStr(i + 41), objFont, Brushes.Black, 38, y + 2)
                g.DrawString(CStr(mh.TokuYukaSiyo(i, 0)), objFont, Brushes.Black, 70, y + 2)
                txt = Format(Val(mh.TokuYukaSiyo(i, 1)), ml.kfa)
                sz = g.MeasureString(txt, objFont, 1000, sf)
                g.DrawString(txt, objFont, Brushes.Black, 590 - Int(sz.Width / 2), y + 2)
                y = y + 17
                g.DrawLine(Pens.Black, 10, y, 620, y)
            Next
        End If

        ' Supplementary rows: number, text and value, 14 px a row.
        If hojoCnt > 0 Then
            y = y + 14
            ' hojo is read from row 1 to hojoCnt, with column 1 as the number, column 0 as the
            ' text and column 2 formatted as the value.
            For i = 1 To hojoCnt
                g.DrawString(CStr(hojo(i, 1)), objFont, Brushes.Black, 38, y)
                g.DrawString(CStr(hojo(i, 0)), objFont, Brushes.Black, 70, y)
                txt = Format(Val(hojo(i, 2)), ml.kfa)
                sz = g.MeasureString(txt, objFont, 1000, sf)
                g.DrawString(txt, objFont, Brushes.Black, 590 - Int(sz.Width / 2), y)
                y = y + 14
            Next
        End If
        ' Only the Graphics is disposed; the bitmap stays as PictureBox1.Image.
        g.Dispose()
    End Sub

End Class
