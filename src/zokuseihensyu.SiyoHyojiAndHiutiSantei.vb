' Fills ListBox8 with the specification text for the chosen wall or floor material, computes a
' table index and coefficient from a kind index and yw, and sets arrow-key navigation among the
' area and zone text boxes. KabeSiyoHyoji looks up a KabeYoso row from the code in
' SutiNyurokuData(5), WakuKabeSiyoHyoji takes a WakuKabeSiyoList entry chosen by the checked wall
' radio button, and MenZaiSeinoHyoji reads MenZaiSeino using the code in SutiNyurokuData(6). All
' three clear ListBox8 first, so each call replaces what the last one showed. HiutiSanteiSub reads
' HiutiKindIndex and yw, which the caller must set first, and leaves HiutiTableIndex and
' HiutiCoefficient in fields for later reads. The KeyDown handlers link ten text boxes into a ring
' for Up and Down and consume Left and Right.
Imports VB = Microsoft.VisualBasic
Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' HiutiKindIndex and yw are the inputs to HiutiSanteiSub; HiutiTableIndex and HiutiCoefficient hold its results.
    ''' </summary>
    Dim HiutiKindIndex As Integer
    ''' <summary>
    ''' Both results keep their last values between calls and are only overwritten when
    ''' HiutiSanteiSub runs again.
    ''' </summary>
    Dim HiutiTableIndex As Integer
    Dim HiutiCoefficient As Single
    ''' <summary>
    ''' Each band limit includes its upper bound, so yw of exactly 3.3 falls in the middle band, and
    ''' any yw of 2.5 or below, including negative values, falls in the first.
    ''' </summary>
    Dim yw As Single

    ''' <summary>
    ''' Lists the strength and part quantities of the wall specification coded in
    ''' SutiNyurokuData(5), and enables the brace-direction group only when a listed line starts
    ''' with ml.筋かい検索文字列.
    ''' </summary>
    Private Sub KabeSiyoHyoji()
        ' k1 is the strength from column 6 of the looked-up row, which heads the list.
        Dim k1 As Single
        Dim k2 As Integer
        ' -1 is also the value FindString returns when nothing matches, so the enable test below
        ' treats both cases alike.
        Dim k3 As Integer = -1

        ' タイトル(見出し)
        ListBox8.Items.Clear()
        ListBox8.Visible = True

        ' The code minus 11 gives the KabeYoso row, so codes 11 to 30 reach rows 0 to 19. Example:
        ' code 14 gives row 3. Text Val cannot read gives 0, which becomes -11 and leaves early.
        k2 = Val(SutiNyurokuData(5)) - 11

        '工法に誤りがあるためそのk3は見せない
        If k2 < 0 Then
            ' Leaving here keeps ListBox8 empty but visible and does not change Group筋かい方向, so it
            ' keeps whatever state the last call gave it.
            Exit Sub
        End If

        If k2 > 19 Then
            Exit Sub
        End If

        ' Val returns a Double, which is narrowed to Single here.
        k1 = Val(KabeYoso(k2, 6))
        ' wOshikiri starts at 0 on every call and stays 0 when neither condition below holds. That
        ' choice selects the one-value line.
        Dim wOshikiri As Single
        If Val(KabeYoso(k2, 6)) > 0 Then
            ' The first case needs TokusyuKabeNkeisanChk set, column 8 above 5 and column 9 equal
            ' to 0, and then shows column 8 as the second value.
            If (TokusyuKabeNkeisanChk = True) And Val(KabeYoso(k2, 8)) > 5 And Val(KabeYoso(k2, 9)) = 0 Then
                wOshikiri = Val(KabeYoso(k2, 8))
            ElseIf (Val(KabeYoso(k2, 9)) = 1) And (Val(KabeYoso(k2, 6)) < Val(KabeYoso(k2, 13))) Then
                wOshikiri = Val(KabeYoso(k2, 13))
            End If
            ' When Radio軸組工法 is not checked, both branches add the same line, so wOshikiri only
            ' changes the text when it is checked.
            If wOshikiri = 0 Then
                If (maincad.Radio軸組工法.Checked = True) Then
                    ListBox8.Items.Add(ml.ф & Format(k1, ml.kfa) & ml.pjn)
                Else
                    ListBox8.Items.Add(ml.ф & Format(k1, ml.kfa))
                End If
            Else
                If (maincad.Radio軸組工法.Checked = True) Then
                    ListBox8.Items.Add(ml.ф & Format(k1, ml.kfa) & ml.pjn & Format(wOshikiri, ml.kfa))
                Else
                    ListBox8.Items.Add(ml.ф & Format(k1, ml.kfa))
                End If
            End If

            ' Columns 0 to 2 each add a line prefixed with ml.ц, and empty columns are skipped.
            ' These lines only appear when column 6 is above 0.
            If Not KabeYoso(k2, 0) = "" Then
                ListBox8.Items.Add(ml.ц & KabeYoso(k2, 0))
            End If
            If Not KabeYoso(k2, 1) = "" Then
                ListBox8.Items.Add(ml.ц & KabeYoso(k2, 1))
            End If
            If Not KabeYoso(k2, 2) = "" Then
                ListBox8.Items.Add(ml.ц & KabeYoso(k2, 2))
            End If

        End If
        ' FindString matches the start of an item, ignoring case, and returns the first match's
        ' index. An empty list returns -1, so a row whose column 6 is 0 or less disables the
        ' group.
        k3 = ListBox8.FindString(ml.筋かい検索文字列)

        If k3 = -1 Then
            Group筋かい方向.Enabled = False
        Else
            Group筋かい方向.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each of the ten wall radio buttons pairs its own ml heading with WakuKabeSiyoList entries 0
    ''' to 9 in order. If none is checked, the list is left cleared with nothing added.
    ''' </summary>
    Private Sub WakuKabeSiyoHyoji()
        ' タイトル(見出し)
        ListBox8.Items.Clear()
        If RadioButton壁05.Checked = True Then
            ListBox8.Items.Add(ml.к)
            ListBox8.Items.Add(WakuKabeSiyoList(0))
        ElseIf RadioButton壁10.Checked = True Then
            ListBox8.Items.Add(ml.л)
            ListBox8.Items.Add(WakuKabeSiyoList(1))
        ElseIf RadioButton壁15.Checked = True Then
            ListBox8.Items.Add(ml.м)
            ListBox8.Items.Add(WakuKabeSiyoList(2))
        ElseIf RadioButton壁20.Checked = True Then
            ListBox8.Items.Add(ml.н)
            ListBox8.Items.Add(WakuKabeSiyoList(3))
        ElseIf RadioButton壁25.Checked = True Then
            ListBox8.Items.Add(ml.о)
            ListBox8.Items.Add(WakuKabeSiyoList(4))
        ElseIf RadioButton壁30.Checked = True Then
            ListBox8.Items.Add(ml.п)
            ListBox8.Items.Add(WakuKabeSiyoList(5))
        ElseIf RadioButton壁35.Checked = True Then
            ListBox8.Items.Add(ml.р)
            ListBox8.Items.Add(WakuKabeSiyoList(6))
        ElseIf RadioButton壁40.Checked = True Then
            ListBox8.Items.Add(ml.с)
            ListBox8.Items.Add(WakuKabeSiyoList(7))
        ElseIf RadioButton壁45.Checked = True Then
            ListBox8.Items.Add(ml.т)
            ListBox8.Items.Add(WakuKabeSiyoList(8))
        ElseIf RadioButton壁50.Checked = True Then
            ListBox8.Items.Add(ml.у)
            ListBox8.Items.Add(WakuKabeSiyoList(9))
        End If
        ListBox8.Visible = True
    End Sub

    ''' <summary>
    ''' Lists the strength and names of the floor material coded in SutiNyurokuData(6). Codes below
    ''' 5 describe one MenZaiSeino row directly. Codes 5 and 53 are combinations: the name in column
    ''' 0 of row 5 or row 6 picks which pair of rows 0 to 4 to list. Any other code adds no lines.
    ''' </summary>
    Private Sub MenZaiSeinoHyoji()
        Dim k2 As Integer
        Dim k4 As Single
        Dim wSo As Single = 0

        ' タイトル(見出し)
        ListBox8.Items.Clear()
        ListBox8.Visible = True

        k2 = Val(SutiNyurokuData(6))

        ' Code 53 reads its strength from row 6, so that code is stored in row 6, not row 53.
        If k2 = 53 Then
            k4 = Val(MenZaiSeino(6, 1))
        Else
            k4 = Val(MenZaiSeino(k2, 1))
        End If

        ' Example: code 2 lists the strength from MenZaiSeino(2, 1), then the name in
        ' MenZaiSeino(2, 0), or ml.F25 when that name is empty.
        If k2 < 5 Then
            ListBox8.Items.Add(ml.F24 & Format(k4, ml.kfa))
            If MenZaiSeino(k2, 0) = "" Then
                ListBox8.Items.Add(ml.F25)
            Else
                ListBox8.Items.Add(ml.F26 & MenZaiSeino(k2, 0))
            End If
        ElseIf k2 = 5 Then
            ListBox8.Items.Add(ml.F24 & Format(k4, ml.kfa))

            ' Pairings, as in zokuseihensyu.FormLoad.vb: з uses rows 0 and 2, и rows 0 and 3, й rows 0
            ' and 4, Ќ rows 1 and 2, Њ rows 1 and 3, Ј rows 1 and 4. An empty entry shows F25 so
            ' the list keeps two lines, and a name matching none lists the strength alone.
            If MenZaiSeino(5, 0) = ml.з Then
                If MenZaiSeino(0, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(0, 0))
                End If
                If MenZaiSeino(2, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(2, 0))
                End If
            ElseIf MenZaiSeino(5, 0) = ml.и Then
                If MenZaiSeino(0, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(0, 0))
                End If
                If MenZaiSeino(3, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(3, 0))
                End If
            ElseIf MenZaiSeino(5, 0) = ml.й Then
                If MenZaiSeino(0, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(0, 0))
                End If
                If MenZaiSeino(4, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(4, 0))
                End If
            ElseIf MenZaiSeino(5, 0) = ml.Ќ Then
                If MenZaiSeino(1, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(1, 0))
                End If
                If MenZaiSeino(2, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(2, 0))
                End If
            ElseIf MenZaiSeino(5, 0) = ml.Њ Then
                If MenZaiSeino(1, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(1, 0))

                End If
                If MenZaiSeino(3, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(3, 0))

                End If
            ElseIf MenZaiSeino(5, 0) = ml.Ј Then
                If MenZaiSeino(1, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(1, 0))
                End If
                If MenZaiSeino(4, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(4, 0))
                End If
            End If
        ElseIf k2 = 53 Then
            ' Code 53 lists the same pairs as code 5, but it tests the name stored in row 6
            ' against the same ml values.
            ListBox8.Items.Add(ml.F24 & Format(k4, ml.kfa))

            If MenZaiSeino(6, 0) = ml.з Then
                If MenZaiSeino(0, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(0, 0))
                End If
                If MenZaiSeino(2, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(2, 0))
                End If
            ElseIf MenZaiSeino(6, 0) = ml.и Then
                If MenZaiSeino(0, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(0, 0))
                End If
                If MenZaiSeino(3, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(3, 0))
                End If
            ElseIf MenZaiSeino(6, 0) = ml.й Then
                If MenZaiSeino(0, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(0, 0))
                End If
                If MenZaiSeino(4, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(4, 0))
                End If
            ElseIf MenZaiSeino(6, 0) = ml.Ќ Then
                If MenZaiSeino(1, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(1, 0))
                End If
                If MenZaiSeino(2, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(2, 0))
                End If
            ElseIf MenZaiSeino(6, 0) = ml.Њ Then
                If MenZaiSeino(1, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(1, 0))

                End If
                If MenZaiSeino(3, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(3, 0))

                End If
            ElseIf MenZaiSeino(6, 0) = ml.Ј Then
                If MenZaiSeino(1, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(1, 0))
                End If
                If MenZaiSeino(4, 0) = "" Then
                    ListBox8.Items.Add(ml.F25)
                Else
                    ListBox8.Items.Add(ml.F26 & MenZaiSeino(4, 0))
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Maps HiutiKindIndex and yw to a table index HiutiTableIndex and a coefficient HiutiCoefficient, then writes the matching info
    ''' text. HiutiKindIndex 0 to 2 and 3 to 5 form two groups that share the same coefficients but use
    ''' separate index ranges, 21 to 29 and 30 to 38.
    ''' </summary>
    Public Sub HiutiSanteiSub()

        ' Hs has four slots, 0 to 3, and all four are placed in the label text.
        Dim Hs(3) As Object

        ' In this group yw picks the band (up to 2.5, up to 3.3, up to 5.0) and HiutiKindIndex the column, so
        ' HiutiTableIndex is 21 + 3 × band + HiutiKindIndex. Example: HiutiKindIndex 1 and yw 3.0 give band 1, HiutiTableIndex 25, HiutiCoefficient 0.36.
        If (HiutiKindIndex < 3) Then
            ' A negative HiutiKindIndex also enters this group, reaches each final Else, and takes
            ' the third column. Example: -1 with yw 2.0 gives 23 and 0.5.
            If yw <= 2.5 Then
                If HiutiKindIndex = 0 Then
                    HiutiTableIndex = 21
                    HiutiCoefficient = 0.8
                ElseIf HiutiKindIndex = 1 Then
                    HiutiTableIndex = 22
                    HiutiCoefficient = 0.6
                Else
                    HiutiTableIndex = 23
                    HiutiCoefficient = 0.5
                End If
            ElseIf yw <= 3.3 Then
                If HiutiKindIndex = 0 Then
                    HiutiTableIndex = 24
                    HiutiCoefficient = 0.48
                ElseIf HiutiKindIndex = 1 Then
                    HiutiTableIndex = 25
                    HiutiCoefficient = 0.36
                Else
                    HiutiTableIndex = 26
                    HiutiCoefficient = 0.3
                End If
            ElseIf yw <= 5.0 Then
                If HiutiKindIndex = 0 Then
                    HiutiTableIndex = 27
                    HiutiCoefficient = 0.24
                ElseIf HiutiKindIndex = 1 Then
                    HiutiTableIndex = 28
                    HiutiCoefficient = 0.18
                Else
                    HiutiTableIndex = 29
                    HiutiCoefficient = 0.15
                End If
            Else
                ' yw above 5.0 is outside the table, and HiutiTableIndex 0 with HiutiCoefficient 0 marks no coefficient.
                HiutiTableIndex = 0
                HiutiCoefficient = 0.0
            End If
        Else
            ' Here HiutiTableIndex is 30 + 3 × band + (HiutiKindIndex − 3). Example: HiutiKindIndex 4 and yw 4.0 give band 2, HiutiTableIndex
            ' 37, HiutiCoefficient 0.18.
            If yw <= 2.5 Then
                ' HiutiKindIndex of 6 or more reaches each final Else here, just as 5 does.
                ' Example: 7 with yw 3.0 gives 35 and 0.3.
                If HiutiKindIndex = 3 Then
                    HiutiTableIndex = 30
                    HiutiCoefficient = 0.8
                ElseIf HiutiKindIndex = 4 Then
                    HiutiTableIndex = 31
                    HiutiCoefficient = 0.6
                Else
                    HiutiTableIndex = 32
                    HiutiCoefficient = 0.5
                End If
            ElseIf yw <= 3.3 Then
                If HiutiKindIndex = 3 Then
                    HiutiTableIndex = 33
                    HiutiCoefficient = 0.48
                ElseIf HiutiKindIndex = 4 Then
                    HiutiTableIndex = 34
                    HiutiCoefficient = 0.36
                Else
                    HiutiTableIndex = 35
                    HiutiCoefficient = 0.3
                End If
            ElseIf yw <= 5.0 Then
                If HiutiKindIndex = 3 Then
                    HiutiTableIndex = 36
                    HiutiCoefficient = 0.24
                ElseIf HiutiKindIndex = 4 Then
                    HiutiTableIndex = 37
                    HiutiCoefficient = 0.18
                Else
                    HiutiTableIndex = 38
                    HiutiCoefficient = 0.15
                End If
            Else
                HiutiTableIndex = 0
                HiutiCoefficient = 0.0
            End If
        End If

        ' For a HiutiKindIndex outside 0 to 5 no branch matches and Hs stays Nothing, which the & operator
        ' joins as empty text.
        If HiutiKindIndex = 0 Or HiutiKindIndex = 3 Then
            ' Kinds 0 and 3 share one set of four texts, matching their shared coefficient column.
            ' The same holds for 1 and 4, and for 2 and 5.
            Hs(0) = ml.甲 : Hs(1) = ml.夫 : Hs(2) = ml.梁 : Hs(3) = ml.雨
        ElseIf HiutiKindIndex = 1 Or HiutiKindIndex = 4 Then
            Hs(0) = ml.注 : Hs(1) = ml.防 : Hs(2) = ml.鉄 : Hs(3) = ml.火
        ElseIf HiutiKindIndex = 2 Or HiutiKindIndex = 5 Then
            Hs(0) = ml.外 : Hs(1) = ml.屋 : Hs(2) = ml.区 : Hs(3) = ml.そ
        End If

        ' Hs(3) leads, followed by ml.H01. Then ml.H02 to ml.H04 are each followed by Hs(0) to
        ' Hs(2), and ml.H05 closes the text, with ml.HSep between segments. The text depends only
        ' on HiutiKindIndex, never on yw.
        Label情報.Text = Hs(3) & ml.HSep & ml.H01 & ml.HSep & ml.H02 & Hs(0) & ml.HSep & ml.H03 & Hs(1) & ml.HSep & ml.H04 & Hs(2) & ml.HSep & ml.H05

    End Sub


    ''' <summary>
    ''' Flips the floor-stiffness menu item's check state on the main window, then redraws through
    ''' maincad.GamenSaihyoji so the display follows the new state. The two branches together flip
    ''' the state exactly once per click.
    ''' </summary>
    Private Sub Button床剛性表示_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button床剛性表示.Click
        If maincad.床区画床剛性表示ToolStripMenuItem.Checked = False Then
            maincad.床区画床剛性表示ToolStripMenuItem.Checked = True
        ElseIf maincad.床区画床剛性表示ToolStripMenuItem.Checked = True Then
            maincad.床区画床剛性表示ToolStripMenuItem.Checked = False
        End If

        maincad.GamenSaihyoji()

    End Sub
    ''' <summary>
    ''' Setting e.Handled marks each arrow key as consumed here, so Left and Right do nothing else
    ''' in these boxes and only Up and Down move focus.
    ''' </summary>
    Private Sub Text区画名称_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text区画名称.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                ' Up from the first box in the ring wraps to the last box, Textゾーン２補正距離.
                Textゾーン２補正距離.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                Text区画面積.Focus()
                e.Handled = True
        End Select


    End Sub
    ''' <summary>
    ''' Second box in the ring: Up returns to Text区画名称 and Down moves to Text最短距離１.
    ''' </summary>
    Private Sub Text区画面積_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text区画面積.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text区画名称.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                Text最短距離１.Focus()
                e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' Third box: its neighbours are Text区画面積 above and Text最短距離２ below.
    ''' </summary>
    Private Sub Text最短距離１_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text最短距離１.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text区画面積.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                Text最短距離２.Focus()
                e.Handled = True
        End Select

    End Sub


    ''' <summary>
    ''' Fourth box: Down leaves the distance boxes for the first zone-1 box.
    ''' </summary>
    Private Sub Text最短距離２_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text最短距離２.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text最短距離１.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                Textゾーン１補正種類.Focus()
                e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' Fifth box: it begins the zone-1 group of kind, multiplier and distance.
    ''' </summary>
    Private Sub Textゾーン１補正種類_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Textゾーン１補正種類.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text最短距離２.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                Textゾーン１補正床倍.Focus()
                e.Handled = True
        End Select

    End Sub


    ''' <summary>
    ''' Sixth box: it sits between the zone-1 kind and distance boxes.
    ''' </summary>
    Private Sub Textゾーン１補正床倍_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Textゾーン１補正床倍.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Textゾーン１補正種類.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                Textゾーン１補正距離.Focus()
                e.Handled = True
        End Select

    End Sub


    ''' <summary>
    ''' Seventh box: Down crosses from the zone-1 group to the zone-2 group.
    ''' </summary>
    Private Sub Textゾーン１補正距離_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Textゾーン１補正距離.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Textゾーン１補正床倍.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                Textゾーン２補正種類.Focus()
                e.Handled = True
        End Select

    End Sub


    ''' <summary>
    ''' Eighth box: it begins the zone-2 group, in the same order as zone 1.
    ''' </summary>
    Private Sub Textゾーン２補正種類_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Textゾーン２補正種類.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Textゾーン１補正距離.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                Textゾーン２補正床倍.Focus()
                e.Handled = True
        End Select

    End Sub


    ''' <summary>
    ''' Ninth box: it sits between the zone-2 kind and distance boxes.
    ''' </summary>
    Private Sub Textゾーン２補正床倍_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Textゾーン２補正床倍.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Textゾーン２補正種類.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                Textゾーン２補正距離.Focus()
                e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' Last box in the ring: Up goes to Textゾーン２補正床倍.
    ''' </summary>
    Private Sub Textゾーン２補正距離_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Textゾーン２補正距離.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Textゾーン２補正床倍.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                ' Down from the last box wraps to the first, closing the ring with the Up handler
                ' of Text区画名称.
                Text区画名称.Focus()
                e.Handled = True
        End Select

    End Sub
End Class
