' Builds the table-of-contents data used for printing and keeps the print options consistent with
' it. The checkbox handler locks page printing and the start number while table-of-contents
' printing is on. mokuji_disp reads every CAD row of type 8 into ListBox4 as separator-joined
' text. It then parses that text back into the shared 目次表Data array and sets 目次表DataMax to the row
' count.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Dim 目次行文字 As String
    Dim 目次表Data(,) As String
    Dim 目次表DataMax As Integer


    Private Sub Check目次印刷_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check目次印刷.CheckedChanged   '2013/09/13 この1行追加

        '2015/12/09 ここから1グループ追加
        If Check目次印刷.Checked = True Then
            ' Table-of-contents printing forces page printing on and locks it, and it fixes the
            ' print start number at 1.
            Checkページ印刷.Checked = True
            Checkページ印刷.Enabled = False
            Label11.Enabled = False
            Text印刷開始番号.Enabled = False
            Text印刷開始番号.Text = 1
        Else
            ' Unchecking clears page printing instead of restoring its earlier state.
            Checkページ印刷.Checked = False
            Checkページ印刷.Enabled = True
            Label11.Enabled = True
            Text印刷開始番号.Enabled = True
        End If
        '2015/12/09 ここまで1グループ追加

    End Sub

    '関数 mokuji_disp　目次の一覧表示
    Private Sub mokuji_disp()

        Dim i As Integer
        Dim j As Integer

        ' Rows 0 to 50 are cleared, the same 51 rows the parse loop can fill, so no entries from
        ' an earlier call remain.
        For j = 0 To 50
            For i = 0 To 4
                目次表Data(j, i) = ""
            Next
        Next

        ListBox4.Items.Clear()

        目次表DataMax = 0

        If ma.mh.LineCount <= 0 Then Exit Sub
        For j = 1 To ma.mh.LineCount
            ' Each list entry holds five fields: column 2 plus 500000, then column 1 stored as
            ' 400000 minus (value plus 200000), so 30 becomes 199970, then columns 9 to 11.
            If ma.mh.CadData(j, 0) = 8 Then       'CAD図形データの種類ｱ が 8:'レイヤーならば
                '<'レイヤー名をリストボックス4に追加
                ListBox4.Items.Add(ma.mh.CadData(j, 2) + 500000 & ml.FieldSeparator() & (400000 - (ma.mh.CadData(j, 1) + 200000)) & ml.FieldSeparator() & Val(ma.mh.CadData(j, 9)) & ml.FieldSeparator() & Val(ma.mh.CadData(j, 10)) & ml.FieldSeparator() & Val(ma.mh.CadData(j, 11)))
            End If
        Next
        ' When no row has type 8, 目次表DataMax stays 0.
        If ListBox4.Items.Count <= 0 Then Exit Sub

        '<目次表Dataにデータを取込
        For j = 0 To ListBox4.Items.Count - 1
            ' Parsing reverses the offsets: column 0 is the field minus 500000, and column 1 is
            ' 200000 minus the field, so 199970 gives back 30. The last field goes to column 4,
            ' and entries after the 51st are dropped.
            If j = 51 Then Exit For
            目次行文字 = ListBox4.Items(j).ToString

            目次表Data(j, 0) = Val(Strings.Left(目次行文字, InStr(目次行文字, ml.FieldSeparator()) - 1)) - 500000
            目次行文字 = Mid(目次行文字, InStr(目次行文字, ml.FieldSeparator()) + 1)
            目次表Data(j, 1) = 200000 - Val(Strings.Left(目次行文字, InStr(目次行文字, ml.FieldSeparator()) - 1))
            目次行文字 = Mid(目次行文字, InStr(目次行文字, ml.FieldSeparator()) + 1)
            目次表Data(j, 2) = Strings.Left(目次行文字, InStr(目次行文字, ml.FieldSeparator()) - 1)
            目次行文字 = Mid(目次行文字, InStr(目次行文字, ml.FieldSeparator()) + 1)
            目次表Data(j, 3) = Strings.Left(目次行文字, InStr(目次行文字, ml.FieldSeparator()) - 1)
            目次行文字 = Mid(目次行文字, InStr(目次行文字, ml.FieldSeparator()) + 1)
            目次表Data(j, 4) = 目次行文字
        Next

        ' Up to 51 rows are filled, and the count is capped at 51.
        If ListBox4.Items.Count > 51 Then
            目次表DataMax = 51
        Else
            目次表DataMax = ListBox4.Items.Count
        End If

    End Sub

End Class
