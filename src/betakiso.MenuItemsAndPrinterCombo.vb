' Handles the form's menu and button events: refreshing paper sources when the printer name
' changes, opening a shared panel to reorder or copy rows of the table picked by ActiveTabKind,
' leaving the print panel, and prefilling the horizontal-load height boxes. Reorder and copy both
' use Panel並替, List並替 and Button並替登録, and 並替CopyMode records which mode opened the panel. Opening
' either panel disables MenuStrip1 and TabControl1, and they stay disabled until another handler
' re-enables them. In every table a row counts as in use only when its column 0 is not an empty
' string.
Imports KabeChk6.ma.ml
Imports KabeChk6.ma.mh

Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each text change of the printer combo, so every edit re-points PrintDocument1 at
    ''' that name and rebuilds both paper-source lists from scratch.
    ''' </summary>
    Private Sub プリンター選択Combo_TextChanged(ByVal sender As System.Object, ByVal ｅ As System.EventArgs) Handles プリンター選択Combo.TextChanged
        Dim I As Integer
        Dim Pk As System.Drawing.Printing.PaperSource
        Dim Pk2 As String

        ' Trim removes surrounding spaces typed or picked in the combo before the name is handed
        ' to the printer settings.
        PrintDocument1.PrinterSettings.PrinterName = Trim(プリンター選択Combo.Text)
        給紙SUBList.Items.Clear()
        給紙選択Combo.Items.Clear()
        給紙選択Combo.Text = ""
        ' The PaperSource objects are kept as they are in 給紙SUBList, so item i of 給紙SUBList and
        ' item i of 給紙選択Combo describe the same source because both are filled in the same order.
        For Each Pk In PrintDocument1.PrinterSettings.PaperSources    'プリンタに登録された用紙名取得
            給紙SUBList.Items.Add(Pk)
        Next
        For I = 0 To 給紙SUBList.Items.Count - 1
            ' The display name is cut out of each source's ToString text, between the marker
            ' returned by ml.Kamisa() and the marker returned by ml.Kaminama().
            Pk2 = 給紙SUBList.Items(I).ToString    '用紙名
            ' InStr is one-based and returns 0 when the marker is absent, so Mid then starts at 1
            ' and keeps the whole text; for "aXbcYd" with markers X and Y this gives "bcYd".
            Pk2 = Mid(Pk2, InStr(Pk2, ml.Kamisa()) + 1)
            ' Left takes everything before the second marker, so "bcYd" becomes "bc"; the text
            ' must contain that marker, since a missing one makes the length -1, which Left
            ' rejects with an exception.
            Pk2 = Microsoft.VisualBasic.Left(Pk2, InStr(Pk2, ml.Kaminama()) - 1)    '用紙名称
            Pk2 = Trim(Pk2)
            給紙選択Combo.Items.Add(Pk2)
        Next
    End Sub

    ''' <summary>
    ''' Closes the print panel and gives back the menu and tabs it disabled.
    ''' </summary>
    Private Sub Button戻る_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button戻る.Click
        MenuStrip1.Enabled = True
        TabControl1.Enabled = True
        Panel印刷.Visible = False

    End Sub

    ''' <summary>
    ''' Opens Panel並替 in reorder mode for the current table, refusing when the table has fewer than
    ''' two used rows.
    ''' </summary>
    Private Sub 並替ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 並替ToolStripMenuItem.Click
        ' Kz counts used rows of the active table.
        Dim I, Kz As Integer

        Kz = 0
        並替CopyMode = False
        ' Reorder mode shows the checkbox, the move buttons and the message label that copy mode
        ' hides.
        Check並替.Visible = True
        Button並替上移動.Visible = True  'データ並替
        Button並替下移動.Visible = True
        Label伝言.Visible = True
        Button並替登録.Text = ml.並替登録()
        Label伝言.Text = ml.Τр()
        Panel並替.Height = 210
        List並替.Items.Clear()
        ' ActiveTabKind 1 scans six rows of Beta接地圧; kinds 2, 3 and 5 scan ten rows of their
        ' tables; any other value skips all checks and opens the panel with an empty list.
        If ActiveTabKind = 1 Then
            For I = 0 To 5
                If Beta接地圧(I, 0) <> "" Then
                    Kz = Kz + 1
                End If
            Next I
            ' Zero used rows and exactly one used row each show a message and exit before the
            ' panel opens, so the menu and tabs stay enabled.
            If Kz = 0 Then
                MessageBox.Show(ml.データが登録されていません(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            ElseIf Kz = 1 Then
                MessageBox.Show(ml.下がりの段数０段です(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' The list always holds the first two rows here and the first three for the other
            ' tables, whatever Kz is, with placeholder text for empty rows; with Kz = 4 in Beta接地圧
            ' only rows 0 and 1 are still listed.
            If Beta接地圧(0, 0) <> "" Then
                List並替.Items.Add(ml.一段目下がり() & Beta接地圧(0, 0))
            Else
                List並替.Items.Add(ml.一段目下がり寸法())
            End If
            If Beta接地圧(1, 0) <> "" Then
                List並替.Items.Add(ml.二段目下がり() & Beta接地圧(1, 0))
            Else
                List並替.Items.Add(ml.二段目下がり寸法())
            End If

        ElseIf ActiveTabKind = 2 Then  'スラブ配筋表並替
            For I = 0 To 9
                If Betaスラブ(I, 0) <> "" Then
                    Kz = Kz + 1
                End If
            Next I
            If Kz = 0 Then
                MessageBox.Show(ml.データが登録されていません(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            ElseIf Kz = 1 Then
                MessageBox.Show(ml.下がりの段数０段です(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Betaスラブ(0, 0) <> "" Then
                List並替.Items.Add(ml.上１段目() & Betaスラブ(0, 0))
            Else
                List並替.Items.Add(ml.上１段目寸法())
            End If
            If Betaスラブ(1, 0) <> "" Then
                List並替.Items.Add(ml.上２段目() & Betaスラブ(1, 0))
            Else
                List並替.Items.Add(ml.上２段目寸法())
            End If
            If Betaスラブ(2, 0) <> "" Then
                List並替.Items.Add(ml.上３段目() & Betaスラブ(2, 0))
            Else
                List並替.Items.Add(ml.上３段目寸法())
            End If
        ElseIf ActiveTabKind = 3 Then  '基礎梁配筋表並替
            For I = 0 To 9
                If Beta基礎梁(I, 0) <> "" Then
                    Kz = Kz + 1
                End If
            Next I
            If Kz = 0 Then
                MessageBox.Show(ml.データが登録されていません(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            ElseIf Kz = 1 Then
                MessageBox.Show(ml.下がりの段数０段です(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Beta基礎梁(0, 0) <> "" Then
                List並替.Items.Add(ml.上１段目() & Beta基礎梁(0, 0))
            Else
                List並替.Items.Add(ml.上１段目寸法())
            End If
            If Beta基礎梁(1, 0) <> "" Then
                List並替.Items.Add(ml.上２段目() & Beta基礎梁(1, 0))
            Else
                List並替.Items.Add(ml.上２段目寸法())
            End If
            If Beta基礎梁(2, 0) <> "" Then
                List並替.Items.Add(ml.上３段目() & Beta基礎梁(2, 0))
            Else
                List並替.Items.Add(ml.上３段目寸法())
            End If
        ElseIf ActiveTabKind = 5 Then  '人通口部位表並替
            For I = 0 To 9
                If Beta人通口(I, 0) <> "" Then
                    Kz = Kz + 1
                End If
            Next I
            If Kz = 0 Then
                MessageBox.Show(ml.データが登録されていません(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            ElseIf Kz = 1 Then
                MessageBox.Show(ml.下がりの段数０段です(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Beta人通口(0, 0) <> "" Then
                List並替.Items.Add(ml.上１段目() & Beta人通口(0, 0))
            Else
                List並替.Items.Add(ml.上１段目寸法())
            End If
            If Beta人通口(1, 0) <> "" Then
                List並替.Items.Add(ml.上２段目() & Beta人通口(1, 0))
            Else
                List並替.Items.Add(ml.上２段目寸法())
            End If
            If Beta人通口(2, 0) <> "" Then
                List並替.Items.Add(ml.上３段目() & Beta人通口(2, 0))
            Else
                List並替.Items.Add(ml.上３段目寸法())
            End If
        End If
        ' The panel is shown only after the checks pass, and Button並替登録 starts disabled here,
        ' whereas copy mode enables it at once.
        Check並替.Checked = False
        MenuStrip1.Enabled = False
        TabControl1.Enabled = False
        Panel並替.Visible = True
        Button並替登録.Enabled = False
    End Sub


    ''' <summary>
    ''' Opens Panel並替 in copy mode after asking the user to confirm copying the current row of the
    ''' active table.
    ''' </summary>
    Private Sub 複写ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 複写ToolStripMenuItem.Click
        Dim I, Kz As Integer
        Dim Kzs As String

        Kz = 0
        ' Kzs builds the row description shown in the confirmation question.
        Kzs = ""
        並替CopyMode = True
        Check並替.Visible = False
        Button並替上移動.Visible = False
        Button並替下移動.Visible = False
        Label伝言2.Visible = False
        Button並替登録.Text = ml.複写登録()
        Label伝言.Text = ml.複写する行を選択してください()
        Button並替登録.Enabled = True
        Panel並替.Height = 210
        List並替.Items.Clear()
        If ActiveTabKind = 1 Then
            ' The current row index 接地圧Row is used directly as an array index, so it must lie
            ' within Beta接地圧's bounds.
            If Beta接地圧(接地圧Row, 0) <> "" Then
                ' The row number shown is one-based, so 接地圧Row = 2 is shown as "3" followed by the
                ' 下がり() text.
                Kzs = (接地圧Row + 1) & ml.下がり() & Beta接地圧(接地圧Row, 0)
            Else
                Kzs = (接地圧Row + 1) & ml.下がり寸法()
            End If
            ' Answering anything but Yes exits before the panel opens, although the mode flag and
            ' button text set above stay changed.
            If MessageBox.Show(ml.複写確認() & Kzs & ml.複写します(), ml.確認タイトル(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then
                Exit Sub
            End If

            ' Unlike reorder, only an empty table is refused; one used row is enough to copy.
            For I = 0 To 5
                If Beta接地圧(I, 0) <> "" Then
                    Kz = Kz + 1
                End If
            Next I
            If Kz = 0 Then
                MessageBox.Show(ml.データが登録されていません(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Beta接地圧(0, 0) <> "" Then
                List並替.Items.Add(ml.一段目下がり() & Beta接地圧(0, 0))
            Else
                List並替.Items.Add(ml.一段目下がり寸法())
            End If
            If Beta接地圧(1, 0) <> "" Then
                List並替.Items.Add(ml.二段目下がり() & Beta接地圧(1, 0))
            Else
                List並替.Items.Add(ml.二段目下がり寸法())
            End If
        ElseIf ActiveTabKind = 2 Then  'スラブ配筋表複写
            ' Same confirmation as tab kind 1, using スラブRow and Betaスラブ.
            If Betaスラブ(スラブRow, 0) <> "" Then
                Kzs = (スラブRow + 1) & ml.下がり() & Betaスラブ(スラブRow, 0)
            Else
                Kzs = (スラブRow + 1) & ml.下がり寸法()
            End If
            If MessageBox.Show(ml.複写確認() & Kzs & ml.複写します(), ml.確認タイトル(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then
                Exit Sub
            End If

            ' Counting runs after the confirmation, so the user may confirm and then still be told
            ' no data is registered.
            For I = 0 To 9  'スラブ配筋表並替
                If Betaスラブ(I, 0) <> "" Then
                    Kz = Kz + 1
                End If
            Next I
            If Kz = 0 Then
                MessageBox.Show(ml.データが登録されていません(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Betaスラブ(0, 0) <> "" Then
                List並替.Items.Add(ml.上１段目() & Betaスラブ(0, 0))
            Else
                List並替.Items.Add(ml.上１段目寸法())
            End If
            If Betaスラブ(1, 0) <> "" Then
                List並替.Items.Add(ml.上２段目() & Betaスラブ(1, 0))
            Else
                List並替.Items.Add(ml.上２段目寸法())
            End If
            If Betaスラブ(2, 0) <> "" Then
                List並替.Items.Add(ml.上３段目() & Betaスラブ(2, 0))
            Else
                List並替.Items.Add(ml.上３段目寸法())
            End If
        ElseIf ActiveTabKind = 3 Then  '基礎梁配筋表複写
            ' Same confirmation flow using 基礎梁Row and Beta基礎梁.
            If Beta基礎梁(基礎梁Row, 0) <> "" Then
                Kzs = (基礎梁Row + 1) & ml.下がり() & Beta基礎梁(基礎梁Row, 0)
            Else
                Kzs = (基礎梁Row + 1) & ml.下がり寸法()
            End If
            If MessageBox.Show(ml.複写確認() & Kzs & ml.複写します(), ml.確認タイトル(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then
                Exit Sub
            End If

            For I = 0 To 9  '基礎梁配筋表並替
                If Beta基礎梁(I, 0) <> "" Then
                    Kz = Kz + 1
                End If
            Next I
            If Kz = 0 Then
                MessageBox.Show(ml.データが登録されていません(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Beta基礎梁(0, 0) <> "" Then
                List並替.Items.Add(ml.上１段目() & Beta基礎梁(0, 0))
            Else
                List並替.Items.Add(ml.上１段目寸法())
            End If
            If Beta基礎梁(1, 0) <> "" Then
                List並替.Items.Add(ml.上２段目() & Beta基礎梁(1, 0))
            Else
                List並替.Items.Add(ml.上２段目寸法())
            End If
            If Beta基礎梁(2, 0) <> "" Then
                List並替.Items.Add(ml.上３段目() & Beta基礎梁(2, 0))
            Else
                List並替.Items.Add(ml.上３段目寸法())
            End If
        ElseIf ActiveTabKind = 5 Then  '人通口部位表複写

            ' Same confirmation flow using 人通口Row and Beta人通口.
            If Beta人通口(人通口Row, 0) <> "" Then
                Kzs = (人通口Row + 1) & ml.下がり() & Beta人通口(人通口Row, 0)
            Else
                Kzs = (人通口Row + 1) & ml.下がり寸法()
            End If
            If MessageBox.Show(ml.複写確認() & Kzs & ml.複写します(), ml.確認タイトル(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then
                Exit Sub
            End If

            For I = 0 To 9 '人通口部位表並替
                If Beta人通口(I, 0) <> "" Then
                    Kz = Kz + 1
                End If
            Next I
            If Kz = 0 Then
                MessageBox.Show(ml.データが登録されていません(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Beta人通口(0, 0) <> "" Then
                List並替.Items.Add(ml.上１段目() & Beta人通口(0, 0))
            Else
                List並替.Items.Add(ml.上１段目寸法())
            End If
            If Beta人通口(1, 0) <> "" Then
                List並替.Items.Add(ml.上２段目() & Beta人通口(1, 0))
            Else
                List並替.Items.Add(ml.上２段目寸法())
            End If
            If Beta人通口(2, 0) <> "" Then
                List並替.Items.Add(ml.上３段目() & Beta人通口(2, 0))
            Else
                List並替.Items.Add(ml.上３段目寸法())
            End If
        End If

        ' Button並替登録 was already enabled above, so a copy can be registered without any further
        ' step.
        MenuStrip1.Enabled = False
        TabControl1.Enabled = False
        Panel並替.Visible = True
    End Sub

    ''' <summary>
    ''' Shows only a caution message; this handler itself writes nothing.
    ''' </summary>
    Private Sub 上書き保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 上書き保存ToolStripMenuItem.Click
        MessageBox.Show(ml.Beta階高計算表に前回入力分がある場合は入力済みとなります(), ml.注意(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Sub

    Private Sub 戻るToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 戻るToolStripMenuItem.Click
        ' Closing the form is the only action of this menu item.
        Me.Close()
    End Sub

    Private Sub ヘルプToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ヘルプToolStripMenuItem.Click
        MessageBox.Show(ml.Beta階高計算表は操作手順のように操作してください(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub

    ''' <summary>
    ''' Always shows the information message first, then fills the h2 and h3 boxes from the floor
    ''' heights on maincad.
    ''' </summary>
    Private Sub Button水平スラブ高複写_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button水平スラブ高複写.Click
        MessageBox.Show(ml.水平スラブの項目が無いためXレベル戻し数を入力してください(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        ' With two or more storeys, h2 and h3 take the first- and second-floor heights; otherwise
        ' h2 takes the single-storey height and h3 is left as it was.
        If Radio水平階数2.Checked Then  '２階建以上選択
            ' Val returns 0 for empty or non-numeric text. The value is divided by 1000, so 2900
            ' becomes 2.9 before ml.lmt() is applied.
            Text水平建物h2.Text = Format(Val(maincad.Text階高１階.Text) / 1000, ml.lmt())
            Text水平建物h3.Text = Format(Val(maincad.Text階高２階.Text) / 1000, ml.lmt())
        Else
            Text水平建物h2.Text = Format(Val(maincad.Text階高平家.Text) / 1000, ml.lmt())
        End If
        ' A positive KankyoSettei(132) fills h0 only when the box is empty, so a value the user
        ' typed is kept; zero, empty or non-numeric settings show the notice instead.
        If Val(KankyoSettei(132)) > 0 Then
            If Text水平建物h0.Text = "" Then
                Text水平建物h0.Text = Format(Val(KankyoSettei(132)), ml.lmt())
            End If
        Else
            MessageBox.Show(ml.手摺壁天端高さH1と水平建物h0と水平建物h1は環境設定されます(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
        ' KankyoSettei(133) fills h1 by the same rule: only when positive and only into an empty
        ' box.
        If Val(KankyoSettei(133)) > 0 Then
            If Text水平建物h1.Text = "" Then
                Text水平建物h1.Text = Format(Val(KankyoSettei(133)), ml.lmt())
            End If
        Else
            MessageBox.Show(ml.上端筋下側二列目の段差は環境設定されます(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
        ' 風圧地震クリア runs only while 水平荷重Filling is False.
        If 水平荷重Filling = False Then
            Call 風圧地震クリア()
        End If

    End Sub


End Class
