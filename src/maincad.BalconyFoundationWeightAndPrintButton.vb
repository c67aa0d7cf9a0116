' Computes several weight totals from numbers typed into text boxes, rounds each result up to
' hundredths, writes it back as formatted text and, for most totals, then calls
' SumJitairyokuWeights. Later steps read their inputs back from the text written by earlier ones,
' so the rounded values are what carry forward. Group box colours show state: the length and
' unit-weight buttons tint the strip-weight group pale green and blank its weight fields, and the
' weight button restores the Control colour once its total is positive. A separate handler checks
' the printer, paper source and paper size, configures PrintDocument1, and then previews or
' prints.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private FFirst As Integer
    Private hsp As Integer
    Private hajimeP As Boolean
    ''' <summary>
    ''' Printable-area offsets and sizes in millimetres, filled by the print handler after the paper
    ''' size is chosen.
    ''' </summary>
    Private PrintableAreaXmm As Integer
    Private PrintableAreaYmm As Integer
    ''' <summary>
    ''' Copy count for the print job, held as Object and assigned to PrinterSettings.Copies.
    ''' </summary>
    Private FFNcopy As Object
    Private PrintableAreaWidthMm As Integer
    Private PrintableAreaHeightMm As Integer
    Private oyaSouhu As Integer

#Region "バルコニー重量"

    ''' <summary>
    ''' Fills two results from the same area: one from the ordinary load sum and one using the
    ''' Textバル地震時積載1 load instead of Textバル積載1.
    ''' </summary>
    Private Sub Buttonバル床重量計算1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonバル床重量計算1.Click
        Dim temp As Single = 0
        Dim temp2 As Single = 0

        ' AutoCalcRunning stays True while the load and foundation checks below run, and is cleared only after
        ' they return.
        AutoCalcRunning = True

        'バルコニー重量を計算　’15/5/21
        If Radio積雪無.Checked = True Then
            ' The Textバル積雪荷重1 load is added only when Radio積雪無 is unchecked; the summed loads are
            ' then multiplied by the area.
            temp = (Val(Textバル荷重1.Text) + Val(Textバル積載1.Text) + Val(Textバル断熱荷重1.Text)) * Val(Textバル面積1.Text)
        Else
            temp = (Val(Textバル荷重1.Text) + Val(Textバル積載1.Text) + Val(Textバル断熱荷重1.Text) + Val(Textバル積雪荷重1.Text)) * Val(Textバル面積1.Text)
        End If
        ' Rounds up to hundredths unless the part below a hundredth is under 0.1 of one: 12.341
        ' gives 1234.1 + 0.9 = 1235.0, so 12.35; 12.34 gives 1234.9, truncated to 1234, so 12.34.
        temp = Fix(temp * 100 + 0.9) / 10 ^ 2
        temp2 = Fix(temp2 * 100 + 0.9) / 10 ^ 2

        Textバル重量1.Text = Format(temp, ml.kfa)
        Textバル採用重量1.Text = Format(temp, ml.kfa)
        ' The colour is restored only for a positive result, so a zero or negative total leaves
        ' the group's current colour.
        If temp > 0 Then Groupバルコニー重量1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        If Radio積雪無.Checked = True Then
            temp = (Val(Textバル荷重1.Text) + Val(Textバル地震時積載1.Text) + Val(Textバル断熱荷重1.Text)) * Val(Textバル面積1.Text)
        Else
            temp = (Val(Textバル荷重1.Text) + Val(Textバル地震時積載1.Text) + Val(Textバル断熱荷重1.Text) + Val(Textバル積雪荷重1.Text)) * Val(Textバル面積1.Text)
        End If

        temp = Fix(temp * 100 + 0.9) / 10 ^ 2
        temp2 = Fix(temp2 * 100 + 0.9) / 10 ^ 2

        Textバル地震時重量1.Text = Format(temp, ml.kfa)

        ' ClearJisinResultsForRecalc runs before SumJitairyokuWeights, while AutoCalcRunning is
        ' still True.
        Call ClearJisinResultsForRecalc()

        Call SumJitairyokuWeights()

        AutoCalcRunning = False

        ' Unlike the group above, this colour is restored whatever the computed values are.
        GroupBox67.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

    End Sub

#End Region

#Region "ベタ基礎重量の計算"

    Private Sub Buttonベタ基礎重量計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonベタ基礎重量計算.Click

        Dim temp As Single = 0

        ' A zero outer or inner length only asks for confirmation; answering No cancels before any
        ' field changes, and Yes continues with that zero in the products.
        If Val(Textベタ基礎外立長.Text) <> 0 Then
        Else
            If MessageBox.Show(ml.obn, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            Else
                Exit Sub
            End If

        End If

        If Val(Textベタ基礎内立長.Text) <> 0 Then
        Else
            If MessageBox.Show(ml.obo, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            Else
                Exit Sub
            End If

        End If

        ' A zero area stops the calculation outright. This exit comes before AutoCalcRunning is
        ' set, so the flag is never left True.
        If Val(Textベタ基礎面.Text) = 0 Then
            MessageBox.Show(ml.obp, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        AutoCalcRunning = True

        ' Each part's weight is a product of its dimensions and the unit weight in Textベタ基礎コン重,
        ' rounded up to hundredths in the same way as the balcony result.
        temp = Val(Textベタ基礎外立厚.Text) * Val(Textベタ基礎外立高.Text) * Val(Textベタ基礎外立長.Text) * Val(Textベタ基礎コン重.Text)
        temp = Fix(temp * 100 + 0.9) / 10 ^ 2
        Textベタ基礎外立重.Text = Format(temp, ml.kfa)

        temp = Val(Textベタ基礎外立厚下.Text) * Val(Textベタ基礎外立高下.Text) * Val(Textベタ基礎外立長.Text) * Val(Textベタ基礎コン重.Text)
        temp = Fix(temp * 100 + 0.9) / 10 ^ 2
        Textベタ基礎外立重下.Text = Format(temp, ml.kfa)

        temp = Val(Textベタ基礎内立厚.Text) * Val(Textベタ基礎内立高.Text) * Val(Textベタ基礎内立長.Text) * Val(Textベタ基礎コン重.Text)
        temp = Fix(temp * 100 + 0.9) / 10 ^ 2
        Textベタ基礎内立重.Text = Format(temp, ml.kfa)

        temp = Val(Textベタ基礎厚.Text) * Val(Textベタ基礎面.Text) * Val(Textベタ基礎コン重.Text)
        temp = Fix(temp * 100 + 0.9) / 10 ^ 2
        Textベタ基礎重.Text = Format(temp, ml.kfa)

        ' Only the upper outer part and the inner part are summed here. The total below also adds
        ' the lower outer part and the slab, and it reads back the already-rounded text.
        Textベタ基礎立上り重量計.Text = Format(Val(Textベタ基礎外立重.Text) + Val(Textベタ基礎内立重.Text), ml.kfa)

        temp = Val(Textベタ基礎外立重.Text) + Val(Textベタ基礎外立重下.Text) + Val(Textベタ基礎内立重.Text) + Val(Textベタ基礎重.Text)
        Textベタ基礎合計重量.Text = Format(temp, ml.kfa)
        Textベタ基礎採用重量.Text = Format(temp, ml.kfa)

        If temp > 0 Then Groupベタ基礎.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        Call SumJitairyokuWeights()

        AutoCalcRunning = False

    End Sub

#End Region

#Region "布基礎単位重量"

    Private Sub Button布基礎単位重量_Click(sender As Object, e As EventArgs) Handles Button布基礎単位重量.Click
        Dim temp As Single = 0
        ' The unit weight is the first height times the thickness and Text布基礎コン重, plus the second
        ' height times the base width and Text布基礎土コン重.
        temp = Val(Text布基礎立壁厚.Text) * Val(Text布基礎立壁高1.Text) * Val(Text布基礎コン重.Text) + Val(Text布基礎立壁高2.Text) * Val(Text布基礎ベース巾.Text) * Val(Text布基礎土コン重.Text)
        temp = Fix(temp * 100 + 0.9) / 10 ^ 2
        Text布基礎単位重.Text = Format(temp, ml.kfa)

        If Check未計算.Checked = True Then Group布基礎重量.BackColor = System.Drawing.Color.FromArgb(230, 255, 230)

        ' Blanks the weights derived from the old unit weight; Button布基礎重量計算_Click refills them.
        Text布基礎平家重.Text = ""
        Text布基礎２階重.Text = ""
        Text布基礎無し重.Text = ""
        Text布基礎合計重.Text = ""

    End Sub
#End Region

#Region "布基礎長（壁心）"

    Private Sub Button布基礎壁長計算_Click(sender As Object, e As EventArgs) Handles Button布基礎壁長計算.Click
        Dim temp As Single = 0
        Dim temp2 As Single = 0
        Dim temp3 As Single = 0

        Dim i4 As Integer = 0
        ' Only rows whose column 0 is 1 are measured. Column 6 sends a row's length to temp (1),
        ' temp2 (2) or temp3 (anything else), and columns 1, 2 and 4, 5 are the two endpoints.
        For i4 = 0 To ma.mh.KabetyoCount - 1
            If ma.mh.KabetyoData(i4, 0) = 1 Then
                If Val(ma.mh.KabetyoData(i4, 6)) = 1 Then
                    ' Equal column 2 and 5 values, or equal column 1 and 4 values, take a plain
                    ' difference. Otherwise the straight-line distance is used, for example (0, 0)
                    ' to (3000, 4000) gives 5000.
                    If ma.mh.KabetyoData(i4, 2) = ma.mh.KabetyoData(i4, 5) Then
                        temp += Math.Abs(ma.mh.KabetyoData(i4, 1) - ma.mh.KabetyoData(i4, 4))
                    ElseIf ma.mh.KabetyoData(i4, 1) = ma.mh.KabetyoData(i4, 4) Then
                        temp += Math.Abs(ma.mh.KabetyoData(i4, 2) - ma.mh.KabetyoData(i4, 5))
                    Else
                        temp += Math.Sqrt(Math.Abs(ma.mh.KabetyoData(i4, 1) - ma.mh.KabetyoData(i4, 4)) ^ 2 + Math.Abs(ma.mh.KabetyoData(i4, 2) - ma.mh.KabetyoData(i4, 5)) ^ 2)
                    End If
                ElseIf Val(ma.mh.KabetyoData(i4, 6)) = 2 Then
                    If ma.mh.KabetyoData(i4, 2) = ma.mh.KabetyoData(i4, 5) Then
                        temp2 += Math.Abs(ma.mh.KabetyoData(i4, 1) - ma.mh.KabetyoData(i4, 4))
                    ElseIf ma.mh.KabetyoData(i4, 1) = ma.mh.KabetyoData(i4, 4) Then
                        temp2 += Math.Abs(ma.mh.KabetyoData(i4, 2) - ma.mh.KabetyoData(i4, 5))
                    Else
                        temp2 += Math.Sqrt(Math.Abs(ma.mh.KabetyoData(i4, 1) - ma.mh.KabetyoData(i4, 4)) ^ 2 + Math.Abs(ma.mh.KabetyoData(i4, 2) - ma.mh.KabetyoData(i4, 5)) ^ 2)
                    End If
                Else
                    If ma.mh.KabetyoData(i4, 2) = ma.mh.KabetyoData(i4, 5) Then
                        temp3 += Math.Abs(ma.mh.KabetyoData(i4, 1) - ma.mh.KabetyoData(i4, 4))
                    ElseIf ma.mh.KabetyoData(i4, 1) = ma.mh.KabetyoData(i4, 4) Then
                        temp3 += Math.Abs(ma.mh.KabetyoData(i4, 2) - ma.mh.KabetyoData(i4, 5))
                    Else
                        temp3 += Math.Sqrt(Math.Abs(ma.mh.KabetyoData(i4, 1) - ma.mh.KabetyoData(i4, 4)) ^ 2 + Math.Abs(ma.mh.KabetyoData(i4, 2) - ma.mh.KabetyoData(i4, 5)) ^ 2)
                    End If
                End If
            End If
        Next

        ' Divides by 1000 and rounds up to hundredths: 12345 gives 1234.5 + 0.9 = 1235.4,
        ' truncated to 1235, so 12.35.
        temp = Fix(temp / 10 + 0.9) / 10 ^ 2
        temp2 = Fix(temp2 / 10 + 0.9) / 10 ^ 2
        temp3 = Fix(temp3 / 10 + 0.9) / 10 ^ 2

        Text布基礎平家長.Text = Format(temp, ml.kfa)
        Text布基礎２階長.Text = Format(temp2, ml.kfa)
        Text布基礎無し長.Text = Format(temp3, ml.kfa)

        Text布基礎平家重.Text = ""
        Text布基礎２階重.Text = ""
        Text布基礎無し重.Text = ""
        Text布基礎合計重.Text = ""

        If Check未計算.Checked = True Then Group布基礎重量.BackColor = System.Drawing.Color.FromArgb(230, 255, 230)

    End Sub
#End Region

#Region "布基礎重量計算"

    Private Sub Button布基礎重量計算_Click(sender As Object, e As EventArgs) Handles Button布基礎重量計算.Click
        Dim temp As Single = 0

        ' Length times unit weight, rounded up to hundredths. The total below sums the three
        ' rounded texts, not the unrounded products.
        temp = Fix(Val(Text布基礎平家長.Text) * Val(Text布基礎単位重.Text) * 10 ^ 2 + 0.9) / 10 ^ 2
        Text布基礎平家重.Text = Format(temp, ml.kfa)

        temp = Fix(Val(Text布基礎２階長.Text) * Val(Text布基礎単位重.Text) * 10 ^ 2 + 0.9) / 10 ^ 2
        Text布基礎２階重.Text = Format(temp, ml.kfa)

        temp = Fix(Val(Text布基礎無し長.Text) * Val(Text布基礎単位重.Text) * 10 ^ 2 + 0.9) / 10 ^ 2
        Text布基礎無し重.Text = Format(temp, ml.kfa)

        temp = Val(Text布基礎平家重.Text) + Val(Text布基礎２階重.Text) + Val(Text布基礎無し重.Text)
        Text布基礎合計重.Text = Format(temp, ml.kfa)

        If temp > 0 Then Group布基礎重量.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        Call SumJitairyokuWeights()

    End Sub
#End Region

#Region "独自印刷へ"

    Private Sub Button印刷_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button印刷.Click
        Dim i1 As Integer
        Dim Pa2 As String = ""

        '布基礎概算スイッチチェック
        On Error GoTo err_lbl

        If Check布基礎概算.Checked = True Then
            MessageBox.Show(ml.obd, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If


        ' These fields are reset on every press, even when a later check exits before printing.
        hsp = 0
        oyaSouhu = 1
        FFirst = 0
        ' A count below 1, including text that Val reads as 0, is forced to 1 both in the control
        ' and in FFNcopy.
        If Val(Numeric部数.Text) < 1 Then
            Numeric部数.Text = 1
            FFNcopy = 1
        Else
            FFNcopy = Val(Numeric部数.Text)
        End If
        ma.mh.Pinsatu = Trim(プリンター選択Combo.Text)
        ma.mh.Pinsatu2 = 給紙選択Combo.Text
        Call ディレクトリ頭に()

        If ma.mh.Pinsatu = "" Then
            MessageBox.Show(ml.obe, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The printer name matches as a substring, so the first entry that contains it is taken.
        ' If none matches, the loop ends with i1 equal to Count, and the check below reports it.
        ' An empty list skips the loop and leaves i1 at 0, which also fails that check.
        If プリンター選択Combo.Items.Count > 0 Then
            For i1 = 0 To プリンター選択Combo.Items.Count - 1
                If InStr(プリンター選択Combo.Items(i1).ToString, ma.mh.Pinsatu) > 0 Then
                    Exit For
                End If
            Next
        End If

        If プリンター選択Combo.Items.Count <= i1 Then
            MessageBox.Show(ml.obf, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If ma.mh.Pinsatu2 <> "" Then
            If 給紙選択Combo.Items.Count > 0 Then
                For i1 = 0 To 給紙選択Combo.Items.Count - 1
                    ' The index found in 給紙選択Combo is used to select 給紙SUBList, and that list's
                    ' SelectedItem becomes the PaperSource. The two lists must therefore hold
                    ' matching entries in the same order.
                    If InStr(給紙選択Combo.Items(i1).ToString, ma.mh.Pinsatu2) > 0 Then
                        給紙SUBList.SelectedIndex = i1
                        Exit For
                    End If
                Next
            End If

            If 給紙選択Combo.Items.Count <= i1 Then
                MessageBox.Show(ml.obg, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

        End If

        PrintDocument1.PrinterSettings.PrinterName = ma.mh.Pinsatu

        Dim siz As Printing.PaperSize
        用紙選択List.Items.Clear()

        ' The paper-size list is rebuilt from the chosen printer's sizes before searching for
        ' ml.obh or ml.obj.
        For Each siz In PrintDocument1.PrinterSettings.PaperSizes
            用紙選択List.Items.Add(siz)
        Next

        If RadioＡ３版印刷.Checked = True Then
            For i1 = 0 To 用紙選択List.Items.Count - 1
                If InStr(用紙選択List.Items(i1).ToString, ml.obh) > 0 Then
                    用紙選択List.SelectedIndex = i1
                    Exit For
                End If
            Next

            If 用紙選択List.Items.Count <= i1 Then
                MessageBox.Show(ml.obi, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            PrintDocument1.DefaultPageSettings.PaperSize = 用紙選択List.SelectedItem
            PrintableAreaXmm = 0
            PrintableAreaYmm = 0
            ' PrintableArea is given in hundredths of an inch, so multiplying by 0.254 gives
            ' millimetres. For example, 25 becomes 6.35, which rounds to 6.
            PrintableAreaXmm = Math.Round(PrintDocument1.DefaultPageSettings.PrintableArea.X * 0.254, 0)
            PrintableAreaYmm = Math.Round(PrintDocument1.DefaultPageSettings.PrintableArea.Y * 0.254, 0)
            PrintableAreaWidthMm = Math.Round(PrintDocument1.DefaultPageSettings.PrintableArea.Width * 0.254, 0)
            PrintableAreaHeightMm = Math.Round(PrintDocument1.DefaultPageSettings.PrintableArea.Height * 0.254, 0)
        Else
            If 用紙選択List.Items.Count > 0 Then
                For i1 = 0 To 用紙選択List.Items.Count - 1
                    If InStr(用紙選択List.Items(i1).ToString, ml.obj) > 0 Then
                        用紙選択List.SelectedIndex = i1
                        Exit For
                    End If
                Next
            End If

            If 用紙選択List.Items.Count <= i1 Then
                MessageBox.Show(ml.obi, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            PrintDocument1.DefaultPageSettings.PaperSize = 用紙選択List.SelectedItem
            PrintableAreaXmm = 0
            PrintableAreaYmm = 0
            PrintableAreaXmm = Math.Round(PrintDocument1.DefaultPageSettings.PrintableArea.X * 0.254, 0)
            PrintableAreaYmm = Math.Round(PrintDocument1.DefaultPageSettings.PrintableArea.Y * 0.254, 0)
            PrintableAreaWidthMm = Math.Round(PrintDocument1.DefaultPageSettings.PrintableArea.Width * 0.254, 0)
            PrintableAreaHeightMm = Math.Round(PrintDocument1.DefaultPageSettings.PrintableArea.Height * 0.254, 0)
        End If

        ' The paper size is assigned again here, and portrait orientation is fixed, for both size
        ' branches.
        PrintDocument1.PrinterSettings.Copies = FFNcopy
        PrintDocument1.DefaultPageSettings.PaperSize = 用紙選択List.SelectedItem
        PrintDocument1.DefaultPageSettings.Landscape = False

        ' Duplex is set only on printers that report CanDuplex.
        If PrintDocument1.PrinterSettings.CanDuplex = True Then
            PrintDocument1.PrinterSettings.Duplex = Printing.Duplex.Default
        End If

        If ma.mh.Pinsatu2 <> "" Then
            PrintDocument1.DefaultPageSettings.PaperSource = 給紙SUBList.SelectedItem()
        End If

        '布基礎版・印刷物名を作る
        If Check布基礎概算.Checked = True Then
            PrintDocument1.DocumentName = ml.obk
        Else
            PrintDocument1.DocumentName = ml.obl
        End If


        ' The chosen printer name and paper-source text are stored into entries 60 and 401 of
        ' ma.mh.KankyoSettei, just before the job starts.
        hajimeP = True
        ma.mh.KankyoSettei(60) = Trim(プリンター選択Combo.Text)
        ma.mh.KankyoSettei(401) = 給紙選択Combo.Text
        ' Preview opens the modal PrintPreviewDialog maximised from page 0; otherwise the document
        ' is sent straight to the printer.
        If Radio表示プレビュー.Checked = True Then
            PrintPreviewDialog1.PrintPreviewControl.StartPage = 0
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.Document = PrintDocument1

            PrintPreviewDialog1.UseAntiAlias = True
            PrintPreviewDialog1.ShowInTaskbar = True

            PrintPreviewDialog1.ShowDialog()
        Else
            PrintDocument1.Print()
        End If

        Exit Sub
err_lbl:
        MessageBox.Show(ml.obm, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Puts the working directory back at the program's own folder before printing, since the
    ''' file dialogs leave it at the last folder browsed.
    ''' </summary>
    Private Sub ディレクトリ頭に()
        System.IO.Directory.SetCurrentDirectory(Application.StartupPath)
    End Sub
#End Region


End Class
