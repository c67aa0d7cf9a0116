Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    Dim mouseIsDown As Boolean        '移動中かを示す
    Dim fpos As Point                 'マウスの位置
    Dim hairetu(,) As String
    Dim Kacount As Integer

    ''' <summary>
    ''' Shows the result view picked by mh.KabeBaiHyoji (0 to 3), but only when its matching radio
    ''' button is checked; otherwise nothing changes.
    ''' </summary>
    Private Sub 建具表詳細()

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

            ' Scroll goes back to the top-left before the height changes, so the new drawing
            ' starts in view.
            Panel1.VerticalScroll.Value = 0
            Panel1.HorizontalScroll.Value = 0

            If Radio１階.Checked = True Then
                mh.KaiHyoji = 0

                ' Each wall line takes 17 px, on top of 110 px and 100 px margins. Example: 4
                ' X-lines and 3 Y-lines give 110 + 5 * 17 + 100 = 295.
                PictureBox1.Height = 110 + ((mh.KabeSenCount1X + mh.KabeSenCount1Y - 2) * 17) + 100
                Call jjo()

            Else
                mh.KaiHyoji = 1
                PictureBox1.Height = 110 + ((mh.KabeSenCount2X + mh.KabeSenCount2Y - 2) * 17) + 100
                Call jjo()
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

                ' Same row sizing as the wall-line view, plus a fixed 520 px block.
                PictureBox1.Height = 110 + ((mh.YukaBairituCount1X + mh.YukaBairituCount1Y - 2) * 17) + 100 + 520
                Call jjp()

            Else
                mh.KaiHyoji = 1
                PictureBox1.Height = 110 + ((mh.YukaBairituCount2X + mh.YukaBairituCount2Y - 2) * 17) + 100 + 520
                Call jjp()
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

                If mh.YukaBaiHojoCount1 > 0 Then

                    ' Any of the five rows of TokuYukaSiyo with a positive value adds a 122 px
                    ' block.
                    If Val(mh.TokuYukaSiyo(0, 1)) > 0 Or Val(mh.TokuYukaSiyo(1, 1)) > 0 Or Val(mh.TokuYukaSiyo(2, 1)) > 0 Or Val(mh.TokuYukaSiyo(3, 1)) > 0 Or Val(mh.TokuYukaSiyo(4, 1)) > 0 Then
                        ' Example: 4 X-lines, 3 Y-lines and 2 supplementary rows give 54 + 9 * 17
                        ' + 67 + 709 + 122 + 2 * 14 + 98 = 1231.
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

            ' Rows 0 to 20 of both storeys are checked whatever storey is shown, so the warnings
            ' can name a floor that is not on screen.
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

            ' Each flag gives one message box, so up to four can appear one after another.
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

            Call jjr()


        End If
    End Sub

    Private Sub PictureBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseEnter

        If PictureBox1.Width > Panel1.Width Or PictureBox1.Height > Panel1.Height Then
        End If
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        PictureBox1.Cursor = Cursors.Default
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove


        If (PictureBox1.Width > Panel1.Width Or PictureBox1.Height > Panel1.Height) AndAlso mouseIsDown = True Then
            Dim myX As Integer
            Dim myY As Integer

            ' Limits myX to between Panel1.Width - PictureBox1.Width and 0, so no blank area shows
            ' past either edge. Example: a 800 px picture in a 500 px panel moves between -300 and
            ' 0.
            If PictureBox1.Width > Panel1.Width Then
                myX = PictureBox1.Location.X + e.X - fpos.X
                If myX > 0 Then myX = 0
                If PictureBox1.Width + myX < Panel1.Width Then
                    myX = Panel1.Width - PictureBox1.Width
                End If
            Else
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
            ' The scroll position takes the offset as positive numbers, hence the sign change.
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
        ' The drag flag is only cleared when the picture is bigger than the panel and the left
        ' button is released.
        If (PictureBox1.Width > Panel1.Width Or PictureBox1.Height > Panel1.Height) AndAlso e.Button = System.Windows.Forms.MouseButtons.Left Then
            mouseIsDown = False
            PictureBox1.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub 建具表呼出()

        Dim a, b As Integer

        Dim KaTyouMoziretu As String

        KaTyouMoziretu = ""

        ' Rows 0 to 50 are cleared, and the copy loop below stops at 51 to stay within them.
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

                    ' The X value is stored as CadData(a, 2) + 500000, and the Y value as 400000 -
                    ' (CadData(a, 1) + 200000), which equals 200000 - CadData(a, 1). The parsing
                    ' below undoes both.
                    ListBox4.Items.Add((mh.CadData(a, 2) + 500000) & ml.lnb() & (400000 - (mh.CadData(a, 1) + 200000)) & ml.lnb() & Val(mh.CadData(a, 9)) & ml.lnb() & Val(mh.CadData(a, 10)) & ml.lnb() & Val(mh.CadData(a, 11)))

                End If
            Next a
        End If

        If ListBox4.Items.Count > 0 Then

            For a = 0 To ListBox4.Items.Count - 1
                If a = 51 Then
                    Exit For
                End If
                KaTyouMoziretu = ListBox4.Items.Item(a).ToString

                ' Every item needs four ml.lnb() separators. With one missing, InStr returns 0 and
                ' Left is given -1.
                hairetu(a, 0) = CStr(Val(Strings.Left(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) - 1)) - 500000)

                ' Mid skips just one character past InStr, so ml.lnb() must be a single character.
                KaTyouMoziretu = Mid(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) + 1)
                ' Example: CadData(a, 1) = 1000 is listed as 199000 and read back as 200000 -
                ' 199000 = 1000.
                hairetu(a, 1) = CStr(200000 - Val(Strings.Left(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) - 1)))

                KaTyouMoziretu = Mid(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) + 1)
                hairetu(a, 2) = Strings.Left(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) - 1)

                KaTyouMoziretu = Mid(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) + 1)
                hairetu(a, 3) = Strings.Left(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) - 1)

                KaTyouMoziretu = Mid(KaTyouMoziretu, InStr(KaTyouMoziretu, ml.lnb()) + 1)
                hairetu(a, 4) = KaTyouMoziretu

            Next


            ' Up to 51 rows can be filled, but Kacount never goes above 32.
            If ListBox4.Items.Count > 32 Then
                Kacount = 32
            Else
                Kacount = ListBox4.Items.Count
            End If

        End If
    End Sub

    Private Sub Button２階からの補正_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button２階からの補正.Click

        MessageBox.Show(ml.lmz(), ml.lna(), MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub Button計算_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button計算.Click

        ' Opens the property form, tagged with FromZokuseiHensyu1 = 4, when it is not marked open;
        ' otherwise closes it.
        If mh.ZokuseiHensyu1FormChk = False Then
            mh.FromZokuseiHensyu1 = 4
            My.Forms.zokuseihensyu1.Show()
        Else
            My.Forms.zokuseihensyu1.Close()
        End If

    End Sub

End Class
