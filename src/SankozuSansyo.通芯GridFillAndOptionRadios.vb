' Fills the form's X and Y grids from the line table ma.mh.SinData and turns the form's check box,
' list views and radio groups into settings on ma.mh. Fill通芯Grids makes two passes: one for rows
' whose column 0 is 1, with the position in column 1, into DataGridView任意Ｘ and ListBox1, and one
' for rows whose column 0 is 2, with the position in column 2, into DataGridView任意Ｙ and ListBox2.
' Both passes use maincad.ListBox2 as scratch storage and clear it first. The label of each grid
' row depends on maincad's menu check states and on ma.mh.XJikumei or YJikumei. The radio handlers
' read every button of their group, highlight the checked one and store its index in a ma.mh
' field, while the ListView3 handler maps a row index to ma.mh.SuiheiyukaNo and SuiheiyukaNo2 and
' shows matching text.
Partial Public Class SankozuSansyo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are appended to the two grids, not replacing them, so earlier rows stay; only the list
    ''' boxes and the scratch list are cleared here. An empty table (SinCount 0) returns before
    ''' anything is touched, so the list boxes keep their old items.
    ''' </summary>
    Private Sub Fill通芯Grids()
        If ma.mh.SinCount = 0 Then Exit Sub
        ' maincad.ListBox2 belongs to the main form, so whatever it held before this call is lost.
        maincad.ListBox2.Items.Clear()
        ListBox1.Items.Clear()
        '通芯
        For ii = 1 To ma.mh.SinCount
            If ma.mh.SinData(ii, 0) = 1 Then
                ' maincad.ListBox2 is used as a scratch list of encoded positions, stored as
                ' position * 10 + 500000. The matching loop below decodes them with (value -
                ' 500000) / 10, so both formulas must change together. For example, 910 is stored
                ' as 509100 and read back as 910. A position is stored once, however many lines
                ' share it.
                If Not maincad.ListBox2.Items.Contains(CDbl(ma.mh.SinData(ii, 1) * 10 + 500000)) Then
                    maincad.ListBox2.Items.Add(CDbl(ma.mh.SinData(ii, 1) * 10 + 500000))
                End If
            End If
        Next
        ' With no X lines the scratch list is empty and the X grid gets no rows, but the Y pass
        ' below still runs.
        If maincad.ListBox2.Items.Count <> 0 Then
            ' Rows are added in the order the positions sit in the scratch list, and for each
            ' position in SinData order.
            For kk = 0 To maincad.ListBox2.Items.Count - 1
                For ii = 1 To ma.mh.SinCount
                    ' Each stored position matches every X line within plus or minus SakuzuGosa of
                    ' it. Lines closer together than that tolerance, but not at one position, are
                    ' therefore added more than once, both to the grid and to ListBox1.
                    If ma.mh.SinData(ii, 0) = 1 And ma.mh.SinData(ii, 1) - ma.mh.SakuzuGosa <= (Val(maincad.ListBox2.Items(kk).ToString) - 500000) / 10 And ma.mh.SinData(ii, 1) + ma.mh.SakuzuGosa >= (Val(maincad.ListBox2.Items(kk).ToString) - 500000) / 10 Then
                        '座標判定
                        If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                            ' With the free-name menu item checked, the label is column 18 of the
                            ' line, or an empty cell when that text equals ma.ml.kfb.
                            Dim gg As String
                            gg = ""
                            gg = ma.mh.SinData(ii, 18)
                            If gg = ma.ml.kfb Then
                                DataGridView任意Ｘ.Rows.Add("", ma.mh.SinData(ii, 1))
                            Else
                                DataGridView任意Ｘ.Rows.Add(ma.mh.SinData(ii, 18), ma.mh.SinData(ii, 1))
                            End If
                        Else
                            ' Otherwise the default menu item, or XJikumei 0, puts ma.ml.kjh()
                            ' before column 9; XJikumei 3 uses column 9 as it is; any other
                            ' XJikumei value asks ma.mh.JikumeiHenko for the name.
                            If maincad.デフォルトToolStripMenuItem.Checked = True Then
                                DataGridView任意Ｘ.Rows.Add(ma.ml.kjh() & ma.mh.SinData(ii, 9), ma.mh.SinData(ii, 1))
                            Else
                                If ma.mh.XJikumei = 0 Then
                                    DataGridView任意Ｘ.Rows.Add(ma.ml.kjh() & ma.mh.SinData(ii, 9), ma.mh.SinData(ii, 1))
                                Else
                                    If ma.mh.XJikumei = 3 Then
                                        DataGridView任意Ｘ.Rows.Add(ma.mh.SinData(ii, 9), ma.mh.SinData(ii, 1))
                                    Else
                                        ' JikumeiHoko and JikumeiSuji are set on the shared ma.mh
                                        ' object before JikumeiHenko runs, and JikuNameHen is read
                                        ' right after; this pass uses 1 and the Y pass uses 2.
                                        ma.mh.JikumeiHoko = 1
                                        ma.mh.JikumeiSuji = ma.mh.SinData(ii, 9)
                                        ma.mh.JikumeiHenko()
                                        DataGridView任意Ｘ.Rows.Add(ma.mh.JikuNameHen, ma.mh.SinData(ii, 1))
                                    End If
                                End If
                            End If
                        End If
                        ' ListBox1 gets one entry for each row this pass adds to the X grid,
                        ' including the repeated ones.
                        ListBox1.Items.Add(ma.mh.SinData(ii, 1))
                    End If
                Next
            Next
        End If
        '通芯
        maincad.ListBox2.Items.Clear()
        ' The Y pass repeats the X pass with type code 2, column 2 as the position, ma.ml.kji() as
        ' prefix and YJikumei. It reuses the same scratch list after clearing it.
        ListBox2.Items.Clear()
        For ii = 1 To ma.mh.SinCount
            If ma.mh.SinData(ii, 0) = 2 Then
                If Not maincad.ListBox2.Items.Contains(CDbl(ma.mh.SinData(ii, 2) * 10 + 500000)) Then
                    maincad.ListBox2.Items.Add(CDbl(ma.mh.SinData(ii, 2) * 10 + 500000))
                End If
            End If
        Next
        ' Returning here skips only the Y matching, because the X results are already in place.
        If maincad.ListBox2.Items.Count = 0 Then Exit Sub
        For kk = 0 To maincad.ListBox2.Items.Count - 1
            For ii = 1 To ma.mh.SinCount
                ' Same tolerance window as the X pass: a line at 1000 with SakuzuGosa 5 matches
                ' every stored position from 995 to 1005.
                If ma.mh.SinData(ii, 0) = 2 And ma.mh.SinData(ii, 2) - ma.mh.SakuzuGosa <= (Val(maincad.ListBox2.Items(kk).ToString) - 500000) / 10 And ma.mh.SinData(ii, 2) + ma.mh.SakuzuGosa >= (Val(maincad.ListBox2.Items(kk).ToString) - 500000) / 10 Then
                    '座標判定
                    If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                        Dim gg As String
                        gg = ""
                        gg = ma.mh.SinData(ii, 18)
                        If gg = ma.ml.kfb Then
                            DataGridView任意Ｙ.Rows.Add("", ma.mh.SinData(ii, 2))
                        Else
                            DataGridView任意Ｙ.Rows.Add(ma.mh.SinData(ii, 18), ma.mh.SinData(ii, 2))
                        End If
                    Else
                        If maincad.デフォルトToolStripMenuItem.Checked = True Then
                            DataGridView任意Ｙ.Rows.Add(ma.ml.kji() & ma.mh.SinData(ii, 9), ma.mh.SinData(ii, 2))
                        Else
                            If ma.mh.YJikumei = 0 Then
                                DataGridView任意Ｙ.Rows.Add(ma.ml.kji() & ma.mh.SinData(ii, 9), ma.mh.SinData(ii, 2))
                            Else
                                If ma.mh.YJikumei = 3 Then
                                    DataGridView任意Ｙ.Rows.Add(ma.mh.SinData(ii, 9), ma.mh.SinData(ii, 2))
                                Else
                                    ' ma.mh state written here replaces what the X pass left, so
                                    ' JikumeiHenko sees only the current Y line.
                                    ma.mh.JikumeiHoko = 2
                                    ma.mh.JikumeiSuji = ma.mh.SinData(ii, 9)
                                    ma.mh.JikumeiHenko()
                                    DataGridView任意Ｙ.Rows.Add(ma.mh.JikuNameHen, ma.mh.SinData(ii, 2))
                                End If
                            End If
                        End If
                    End If
                    ' The Y positions go to this form's ListBox2, not to maincad.ListBox2, which
                    ' is the scratch list.
                    ListBox2.Items.Add(ma.mh.SinData(ii, 2))
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Keeps the form above other windows exactly while the check box is ticked.
    ''' </summary>
    Private Sub Check最前面_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check最前面.CheckedChanged
        If Check最前面.Checked = True Then
            Me.TopMost = True
        Else
            Me.TopMost = False
        End If
    End Sub
    'widthの変更を許可しない
    Private Sub ListView1_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles ListView1.ColumnWidthChanging
        'widthの変更を許可しない
        e.NewWidth = ListView1.Columns(e.ColumnIndex).Width
        ' Setting NewWidth to the current width and cancelling stops the column edge from moving
        ' while it is dragged.
        e.Cancel = True
    End Sub
    'widthの変更を許可しない
    Private Sub ListView3_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles ListView3.ColumnWidthChanging
        'widthの変更を許可しない
        e.NewWidth = ListView3.Columns(e.ColumnIndex).Width
        ' Same column locking as ListView1, applied to ListView3.
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Maps the selected ListView3 row to SuiheiyukaNo and SuiheiyukaNo2, then updates Label仕様番号
    ''' and Label12.
    ''' </summary>
    Private Sub ListView3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView3.SelectedIndexChanged
        Dim gg As Integer
        gg = 0
        ' If several rows are selected, the last selected index wins; the index is turned to text
        ' and back to Integer by the assignment.
        For ii = 0 To ListView3.SelectedItems.Count - 1
            gg = ListView3.SelectedIndices(ii).ToString
        Next
        ' Rows 0 to 19 give SuiheiyukaNo 1 to 20 with the value from sub-item 3, and rows 40 to 44
        ' give 22 to 26 (gg - 18) with the value from sub-item 2; for example, row 42 gives 24.
        ' Rows 20 to 39 and rows 45 and above set both values to 0.
        If gg < 20 Then
            ma.mh.SuiheiyukaNo = gg + 1
            ma.mh.SuiheiyukaNo2 = Val(ListView3.Items(gg).SubItems(3).Text)
        Else
            If gg > 20 And gg < 39 Then
                ma.mh.SuiheiyukaNo = 0
                ma.mh.SuiheiyukaNo2 = 0
            Else
                If gg > 39 And gg < 45 Then
                    ma.mh.SuiheiyukaNo = gg - 18
                    ma.mh.SuiheiyukaNo2 = Val(ListView3.Items(gg).SubItems(2).Text)
                Else
                    ma.mh.SuiheiyukaNo = 0
                    ma.mh.SuiheiyukaNo2 = 0
                End If
            End If
        End If
        ' The mapping above yields only 0, 1 to 20 or 22 to 26, so every non-zero value finds a
        ' text below.
        If ma.mh.SuiheiyukaNo < 1 Then
            Label仕様番号.Text = ""
        Else
            If ma.mh.SuiheiyukaNo <= 20 Then
                ' Each number from 1 to 20 picks its own string field of ma.ml; the tests are
                ' independent, so at most one matches.
                If ma.mh.SuiheiyukaNo = 1 Then
                    Label仕様番号.Text = ma.ml.liy
                End If
                If ma.mh.SuiheiyukaNo = 2 Then
                    Label仕様番号.Text = ma.ml.liw
                End If
                If ma.mh.SuiheiyukaNo = 3 Then
                    Label仕様番号.Text = ma.ml.liu
                End If
                If ma.mh.SuiheiyukaNo = 4 Then
                    Label仕様番号.Text = ma.ml.lis
                End If
                If ma.mh.SuiheiyukaNo = 5 Then
                    Label仕様番号.Text = ma.ml.liq
                End If
                If ma.mh.SuiheiyukaNo = 6 Then
                    Label仕様番号.Text = ma.ml.lio
                End If
                If ma.mh.SuiheiyukaNo = 7 Then
                    Label仕様番号.Text = ma.ml.lim
                End If
                If ma.mh.SuiheiyukaNo = 8 Then
                    Label仕様番号.Text = ma.ml.lik
                End If
                If ma.mh.SuiheiyukaNo = 9 Then
                    Label仕様番号.Text = ma.ml.miq
                End If
                If ma.mh.SuiheiyukaNo = 10 Then
                    Label仕様番号.Text = ma.ml.mir
                End If
                If ma.mh.SuiheiyukaNo = 11 Then
                    Label仕様番号.Text = ma.ml.mis
                End If
                If ma.mh.SuiheiyukaNo = 12 Then
                    Label仕様番号.Text = ma.ml.mit
                End If
                If ma.mh.SuiheiyukaNo = 13 Then
                    Label仕様番号.Text = ma.ml.miu
                End If
                If ma.mh.SuiheiyukaNo = 14 Then
                    Label仕様番号.Text = ma.ml.miv
                End If
                If ma.mh.SuiheiyukaNo = 15 Then
                    Label仕様番号.Text = ma.ml.miw
                End If
                If ma.mh.SuiheiyukaNo = 16 Then
                    Label仕様番号.Text = ma.ml.mix
                End If
                If ma.mh.SuiheiyukaNo = 17 Then
                    Label仕様番号.Text = ma.ml.miy
                End If
                If ma.mh.SuiheiyukaNo = 18 Then
                    Label仕様番号.Text = ma.ml.tql
                End If
                If ma.mh.SuiheiyukaNo = 19 Then
                    Label仕様番号.Text = ma.ml.miz
                End If
                If ma.mh.SuiheiyukaNo = 20 Then
                    Label仕様番号.Text = ma.ml.mja
                End If
            Else
                ' Numbers 22 to 26 come only from ListView3 rows 40 to 44.
                If ma.mh.SuiheiyukaNo >= 22 And ma.mh.SuiheiyukaNo <= 26 Then
                    If ma.mh.SuiheiyukaNo = 22 Then
                        Label仕様番号.Text = ma.ml.kpi
                    End If
                    If ma.mh.SuiheiyukaNo = 23 Then
                        Label仕様番号.Text = ma.ml.kpf
                    End If
                    If ma.mh.SuiheiyukaNo = 24 Then
                        Label仕様番号.Text = ma.ml.kpc
                    End If
                    If ma.mh.SuiheiyukaNo = 25 Then
                        Label仕様番号.Text = ma.ml.koz
                    End If
                    If ma.mh.SuiheiyukaNo = 26 Then
                        Label仕様番号.Text = ma.ml.kow
                    End If
                End If
            End If
        End If
        ' Label12 shows SuiheiyukaNo2 through the format string ma.ml.kfa, so a row that maps to
        ' nothing shows 0 in that format.
        Label12.Text = Format(ma.mh.SuiheiyukaNo2, ma.ml.kfa)

    End Sub


    ''' <summary>
    ''' Bound to both buttons and reads both, so the result is the same whichever button raised the
    ''' event, including the one being unchecked. The checked button gets the light cyan 192,255,255
    ''' and the other the system Control colour. Ｐ1 sets HayamiTaiyo False and Ｐ2 sets it True, and
    ''' with neither checked nothing changes.
    ''' </summary>
    Private Sub Radio太陽Ｐ1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio太陽Ｐ1.CheckedChanged, Radio太陽Ｐ2.CheckedChanged
        If Radio太陽Ｐ1.Checked = True Then
            Radio太陽Ｐ1.BackColor = Color.FromArgb(192, 255, 255)
            Radio太陽Ｐ2.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
            ma.mh.HayamiTaiyo = False
        Else
            If Radio太陽Ｐ2.Checked = True Then
                Radio太陽Ｐ1.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                Radio太陽Ｐ2.BackColor = Color.FromArgb(192, 255, 255)
                ma.mh.HayamiTaiyo = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for three buttons: HayamiKaidaka becomes 1, 2 or 3 for the checked button, and
    ''' if none is checked, colours and value stay as they were.
    ''' </summary>
    Private Sub Radio階高1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio階高1.CheckedChanged, Radio階高2.CheckedChanged, Radio階高3.CheckedChanged
        If Radio階高1.Checked = True Then
            Radio階高1.BackColor = Color.FromArgb(192, 255, 255)
            Radio階高2.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
            Radio階高3.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
            ma.mh.HayamiKaidaka = 1
        Else
            If Radio階高2.Checked = True Then
                Radio階高1.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                Radio階高2.BackColor = Color.FromArgb(192, 255, 255)
                Radio階高3.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                ma.mh.HayamiKaidaka = 2
            Else
                If Radio階高3.Checked = True Then
                    Radio階高1.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                    Radio階高2.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                    Radio階高3.BackColor = Color.FromArgb(192, 255, 255)
                    ma.mh.HayamiKaidaka = 3
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Seven buttons share this handler. HayamiMensekiHi is the button's place in the test order, 0
    ''' to 6, not the digits in its name, so Radio床面積比09 gives 4 and Radio床面積比12 gives 6. A new
    ''' button must be added to the Handles list and have its colour reset in every branch.
    ''' </summary>
    Private Sub Radio床面積比02_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio床面積比02.CheckedChanged, Radio床面積比04.CheckedChanged, Radio床面積比06.CheckedChanged, Radio床面積比08.CheckedChanged, Radio床面積比09.CheckedChanged, Radio床面積比10.CheckedChanged, Radio床面積比12.CheckedChanged

        If Radio床面積比02.Checked = True Then
            ma.mh.HayamiMensekiHi = 0
            Radio床面積比02.BackColor = Color.FromArgb(192, 255, 255)
            Radio床面積比04.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
            Radio床面積比06.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
            Radio床面積比08.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
            Radio床面積比09.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
            Radio床面積比10.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
            Radio床面積比12.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
        Else
            If Radio床面積比04.Checked = True Then
                ma.mh.HayamiMensekiHi = 1
                Radio床面積比02.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                Radio床面積比04.BackColor = Color.FromArgb(192, 255, 255)
                Radio床面積比06.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                Radio床面積比08.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                Radio床面積比09.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                Radio床面積比10.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                Radio床面積比12.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
            Else
                If Radio床面積比06.Checked = True Then
                    ma.mh.HayamiMensekiHi = 2
                    Radio床面積比02.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                    Radio床面積比04.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                    Radio床面積比06.BackColor = Color.FromArgb(192, 255, 255)
                    Radio床面積比08.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                    Radio床面積比09.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                    Radio床面積比10.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                    Radio床面積比12.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                Else
                    If Radio床面積比08.Checked = True Then
                        ma.mh.HayamiMensekiHi = 3
                        Radio床面積比02.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                        Radio床面積比04.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                        Radio床面積比06.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                        Radio床面積比08.BackColor = Color.FromArgb(192, 255, 255)
                        Radio床面積比09.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                        Radio床面積比10.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                        Radio床面積比12.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                    Else
                        If Radio床面積比09.Checked = True Then
                            ma.mh.HayamiMensekiHi = 4
                            Radio床面積比02.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                            Radio床面積比04.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                            Radio床面積比06.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                            Radio床面積比08.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                            Radio床面積比09.BackColor = Color.FromArgb(192, 255, 255)
                            Radio床面積比10.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                            Radio床面積比12.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                        Else
                            If Radio床面積比10.Checked = True Then
                                ma.mh.HayamiMensekiHi = 5
                                Radio床面積比02.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                                Radio床面積比04.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                                Radio床面積比06.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                                Radio床面積比08.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                                Radio床面積比09.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                                Radio床面積比10.BackColor = Color.FromArgb(192, 255, 255)
                                Radio床面積比12.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                            Else
                                ' The last button gives 6; if no button is checked,
                                ' HayamiMensekiHi and the colours keep their earlier values.
                                If Radio床面積比12.Checked = True Then
                                    ma.mh.HayamiMensekiHi = 6
                                    Radio床面積比02.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                                    Radio床面積比04.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                                    Radio床面積比06.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                                    Radio床面積比08.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                                    Radio床面積比09.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                                    Radio床面積比10.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
                                    Radio床面積比12.BackColor = Color.FromArgb(192, 255, 255)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
