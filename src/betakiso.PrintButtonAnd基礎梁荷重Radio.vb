' Prints or previews the foundation calculation report from the betakiso form, and switches where
' the foundation-beam load inputs come from. The print button first runs a chain of guards over
' flags in ma.mh, the open file name, the nine report checkboxes and the project name on maincad.
' It then matches the typed printer and paper-source names against their combo boxes, picks a
' paper size by name, and converts its printable area to millimetres, which is copied into ma.mh.
' Only after that does it configure PrintDocument1 and either show the preview dialog or print.
' The three load-source radio buttons share one handler: it refills the roof, wall and floor load
' boxes from totals on maincad, or blanks them for direct entry, and then calls Clear基礎梁AllResults
' unless 基礎梁Filling is True.
Imports System.Drawing.Printing
Imports System.Math
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form
    '基礎印刷関連
    Dim BetaPrintSectionNo As Integer
    ''' <summary>
    ''' Offset and size of the printable area in whole millimetres, derived from PrintableArea of
    ''' the chosen paper size and then copied into ma.mh.
    ''' </summary>
    Dim PrintableXmm As Integer
    Dim PrintableYmm As Integer
    ''' <summary>
    ''' Declared without a type, so it holds an Object; it receives a Double from Val or the literal
    ''' 1 and is later assigned to PrinterSettings.Copies.
    ''' </summary>
    Dim PrintCopies
    Dim PrintableWidthMm As Integer
    Dim PrintableHeightMm As Integer
    ''' <summary>
    ''' Reset to 0 at the start of every run, so a second print or preview starts numbering from
    ''' scratch rather than continuing the previous count.
    ''' </summary>
    Dim BetaPrintPageNo As Integer

    Private Sub 基礎印刷Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button印刷.Click
        Dim i As Integer
        Dim PSNAME As String
        ' Used only as the loop variable while filling 用紙選択List with the printer's paper sizes.
        Dim PS As Printing.PaperSize = Nothing
        PSNAME = ""
        ' From here on, any runtime error, for example an invalid printer name or a failed
        ' conversion, jumps to ERRJUMP, shows one warning and leaves without printing.
        On Error GoTo ERRJUMP

        ' Each guard below shows a warning and returns before any print setting is touched, so the
        ' order of the checks decides which message the user sees first.
        If ma.mh.HozonCHK = True Then
            MessageBox.Show(ma.ml.pbw(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If ma.mh.ベタ基礎登録Chk = True Then
            MessageBox.Show(ma.ml.pbw(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The file name must equal one of thirteen values supplied by ma.ml; Or evaluates every
        ' comparison, and the whole test is False only when none matches.
        If (ma.mh.FileName = ma.ml.npf() Or ma.mh.FileName = ma.ml.npg() Or ma.mh.FileName = ma.ml.tqu() Or ma.mh.FileName = ma.ml.nph() Or ma.mh.FileName = ma.ml.npi() _
           Or ma.mh.FileName = ma.ml.npj() Or ma.mh.FileName = ma.ml.npk() Or ma.mh.FileName = ma.ml.npl() Or ma.mh.FileName = ma.ml.npm() _
           Or ma.mh.FileName = ma.ml.npn() Or ma.mh.FileName = ma.ml.npo() Or ma.mh.FileName = ma.ml.npp() Or ma.mh.FileName = ma.ml.npq()) = False Then
            MessageBox.Show(ma.ml.pbu(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' When 体験版Chk is False, printing is refused outright.
        If ma.mh.体験版Chk = False Then
            MessageBox.Show(ma.ml.pbv(), ma.ml.µр(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' At least one of the nine report sections must be ticked, otherwise there would be
        ' nothing to print.
        If Checkベタ基礎表紙.Checked = False And Checkベタ基礎面積長さ.Checked = False And Checkベタ基礎建物重量.Checked = False And Checkベタ基礎層せん断力.Checked = False And
           Checkベタ基礎水平荷重算定.Checked = False And Checkベタ基礎接地圧算定.Checked = False And Checkベタ基礎基礎スラブ算定.Checked = False And Checkベタ基礎基礎梁算定.Checked = False And
           Checkベタ基礎人通口算定.Checked = False Then
            MessageBox.Show(ma.ml.Σδ(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If maincad.Text工事名称.Text = "" Then
            MessageBox.Show(ma.ml.pbx(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' These section, sheet, row and page counters are form or shared state, so they are zeroed
        ' before each run; note that the sheet number starts at 1 while the rest start at 0.
        BetaPrintSectionNo = 0
        BetaPrintSheetNo = 1
        BetaPrintPageNo = 0
        biy = 0 '計算書基礎１３行目
        PrintスラブRow = 0 '計算書基礎２９行目
        bja = 0 '帳票壁量集計表　１行目
        Print人通口Row = 0 '帳票壁量集計表　１２行目
        ma.mh.ベタ基礎印刷NO = 0
        ma.mh.ベタ基礎印刷頁 = 0
        ' Val ignores trailing text and gives 0 for an empty box. A blank or zero count is
        ' therefore forced to 1 and written back to the control, while "3" gives 3 copies.
        If Val(Numeric部数.Text) < 1 Then
            Numeric部数.Text = 1
            PrintCopies = 1
        Else
            PrintCopies = Val(Numeric部数.Text)
        End If
        ma.mh.Pinsatu = Trim(プリンター選択Combo.Text)
        ma.mh.Pinsatu2 = 給紙選択Combo.Text
        If ma.mh.Pinsatu = "" Then
            MessageBox.Show(ma.ml.obe(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' InStr does a substring match that returns a 1-based position, or 0 when not found.
        ' Typing part of a printer name therefore accepts the first combo item that contains it.
        If プリンター選択Combo.Items.Count > 0 Then
            For i = 0 To プリンター選択Combo.Items.Count - 1
                If InStr(プリンター選択Combo.Items(i).ToString, ma.mh.Pinsatu) > 0 Then Exit For
            Next
            ' A For loop that finishes without Exit For leaves i equal to Count. That is the
            ' not-found signal here, and it also covers the later loops.
            If i = プリンター選択Combo.Items.Count Then
                MessageBox.Show(ma.ml.obf(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else
            MessageBox.Show(ma.ml.obf(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' A paper source is optional: an empty combo text skips this lookup and later leaves
        ' PaperSource at the printer default.
        If ma.mh.Pinsatu2 <> "" Then
            If 給紙選択Combo.Items.Count > 0 Then
                For i = 0 To 給紙選択Combo.Items.Count - 1
                    If InStr(給紙選択Combo.Items(i).ToString, ma.mh.Pinsatu2) > 0 Then
                        給紙SUBList.SelectedIndex = i
                        Exit For
                    End If
                Next
                If i = 給紙選択Combo.Items.Count Then
                    MessageBox.Show(ma.ml.obg(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Else
                MessageBox.Show(ma.ml.obg(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
        ' The printer name is set before PaperSizes is read, because that collection reflects the
        ' currently selected printer.
        PrintDocument1.PrinterSettings.PrinterName = ma.mh.Pinsatu
        用紙選択List.Items.Clear()
        For Each PS In PrintDocument1.PrinterSettings.PaperSizes  '用紙の一覧を表示
            用紙選択List.Items.Add(PS)
        Next

        ' The A3 option searches the paper list for the name from ma.ml.obh(); otherwise the name
        ' from ma.ml.obj() is used. Both branches fail with the same message when nothing matches.
        If RadioＡ３版印刷.Checked = True Then
            If 用紙選択List.Items.Count > 0 Then
                For i = 0 To 用紙選択List.Items.Count - 1
                    If InStr(用紙選択List.Items(i).ToString, ma.ml.obh()) > 0 Then
                        用紙選択List.SelectedIndex = i
                        Exit For
                    End If
                Next
                If i = 用紙選択List.Items.Count Then
                    MessageBox.Show(ma.ml.obi(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Else
                MessageBox.Show(ma.ml.obi(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' The paper size is assigned before PrintableArea is read, so the margins below belong
            ' to this size and not to the printer default.
            PrintDocument1.DefaultPageSettings.PaperSize = 用紙選択List.SelectedItem
            PrintableXmm = 0
            PrintableYmm = 0
            ' PrintableArea is in hundredths of an inch, and multiplying by 0.254 gives
            ' millimetres. For example, 827 gives 210.058, which rounds to 210. Math.Round rounds
            ' half to even, so 210.5 becomes 210.
            PrintableXmm = Round(PrintDocument1.DefaultPageSettings.PrintableArea.X * 0.254, 0)
            PrintableYmm = Round(PrintDocument1.DefaultPageSettings.PrintableArea.Y * 0.254, 0)
            PrintableWidthMm = Round(PrintDocument1.DefaultPageSettings.PrintableArea.Width * 0.254, 0)
            PrintableHeightMm = Round(PrintDocument1.DefaultPageSettings.PrintableArea.Height * 0.254, 0)
        Else
            If 用紙選択List.Items.Count > 0 Then
                For i = 0 To 用紙選択List.Items.Count - 1
                    If InStr(用紙選択List.Items(i).ToString, ma.ml.obj()) > 0 Then
                        用紙選択List.SelectedIndex = i
                        Exit For
                    End If
                Next
                If i = 用紙選択List.Items.Count Then
                    MessageBox.Show(ma.ml.obi(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Else
                MessageBox.Show(ma.ml.obi(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            PrintDocument1.DefaultPageSettings.PaperSize = 用紙選択List.SelectedItem
            PrintableXmm = 0
            PrintableYmm = 0
            PrintableXmm = Round(PrintDocument1.DefaultPageSettings.PrintableArea.X * 0.254, 0)
            PrintableYmm = Round(PrintDocument1.DefaultPageSettings.PrintableArea.Y * 0.254, 0)
            PrintableWidthMm = Round(PrintDocument1.DefaultPageSettings.PrintableArea.Width * 0.254, 0)
            PrintableHeightMm = Round(PrintDocument1.DefaultPageSettings.PrintableArea.Height * 0.254, 0)
        End If
        ' The millimetre values are published through ma.mh so that code outside this form can
        ' read the printable size and offsets for this run.
        ma.mh.ベタ基礎印刷PrWidth = PrintableWidthMm
        ma.mh.ベタ基礎印刷PrHeight = PrintableHeightMm
        ma.mh.ベタ基礎印刷PrOffsetX = PrintableXmm
        ma.mh.ベタ基礎印刷PrOffsetY = PrintableYmm
        PrintDocument1.PrinterSettings.Copies = PrintCopies
        ' This paper size comes from the entry the name search selected in 用紙選択List. The margins
        ' above were read after the same size was set.
        PrintDocument1.DefaultPageSettings.PaperSize = 用紙選択List.SelectedItem
        ' The layout is always portrait, whatever the printer default is.
        PrintDocument1.DefaultPageSettings.Landscape = False
        ' Duplex is only touched when the printer reports duplex support; Default leaves the
        ' choice to the printer.
        If PrintDocument1.PrinterSettings.CanDuplex = True Then PrintDocument1.PrinterSettings.Duplex = Printing.Duplex.Default
        If ma.mh.Pinsatu2 <> "" Then
            ' SelectedItem from 給紙SUBList is assigned as the PaperSource; this relies on the index
            ' chosen in the paper-source loop above.
            PrintDocument1.DefaultPageSettings.PaperSource = 給紙SUBList.SelectedItem
        End If
        PrintDocument1.DocumentName = ma.ml.Σε()
        PrintMarginsSet = True
        ' The chosen printer and paper-source text are saved into slots 60 and 401 of
        ' KankyoSettei, so the same names can be offered again.
        ma.mh.KankyoSettei(60) = Trim(プリンター選択Combo.Text)
        ma.mh.KankyoSettei(401) = 給紙選択Combo.Text
        ' Preview renders the pages inside PrintPreviewDialog1 and shows it modally from the first
        ' page; otherwise Print sends the document straight to the printer.
        If Radio表示プレビュー.Checked = True Then
            PrintPreviewDialog1.PrintPreviewControl.StartPage = 0 '最初のページ
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.UseAntiAlias = True '文字を滑らかにする
            PrintPreviewDialog1.ShowInTaskbar = True
            PrintPreviewDialog1.ShowDialog() 'ダイアログボックスとして表示する
        Else
            PrintDocument1.Print()
        End If
        ' Returning here keeps the normal path from falling through into the error message below.
        Return

' Reached only through On Error, so any failure during setup, preview or printing shows this
' single warning.
ERRJUMP:
        MessageBox.Show(ma.ml.obm(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the radio that loses its check and for the one that gains it,
    ''' so this handler runs twice on each switch. Every pass recomputes the whole state from
    ''' whichever radio is currently checked.
    ''' </summary>
    Private Sub Radio基礎梁荷重選択_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio基礎外壁複写.CheckedChanged, Radio基礎内壁複写.CheckedChanged, Radio基礎直接入力.CheckedChanged
        ' All three backgrounds are reset first so that only the checked radio ends up
        ' highlighted.
        Radio基礎外壁複写.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio基礎内壁複写.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio基礎直接入力.BackColor = Color.FromKnownColor(KnownColor.Control)

        If Radio基礎外壁複写.Checked = True Then
            Radio基礎外壁複写.BackColor = Color.FromArgb(192, 255, 255)
            ' The load totals are read from the detailed weight boxes on maincad only when
            ' KeisanHoho is 11 and 建物重量選択Chk is True; any other combination uses the summary 簡
            ' boxes in the Else branch.
            If ma.mh.KeisanHoho = 11 And ma.mh.建物重量選択Chk = True Then '許容応力度計算より建物重量選択

                ' Kaidate 0 fills only the first set of wall and floor boxes. Kaidate 1 fills set
                ' 1 from the 2x-numbered inputs and set 2 from the 1x-numbered inputs. Any other
                ' value leaves the boxes unchanged.
                If ma.mh.Kaidate = 0 Then
                    Text基礎梁屋根荷重.Text = Format(Val(maincad.Text屋根単位重量1.Text), ma.ml.kfa())
                    ' Val turns an empty or non-numeric box into 0, so a missing input adds
                    ' nothing to the sum instead of raising an error.
                    Text基礎梁壁荷重1.Text = Format(Val(maincad.Text外壁仕上重量11.Text) + Val(maincad.Text外壁仕上重量12.Text) + Val(maincad.Text外壁仕上重量13.Text) + Val(maincad.Text外壁仕上重量14.Text), ma.ml.kfa())
                    Text基礎梁床荷重1.Text = Format(Val(maincad.Text床仕上重量11.Text) + Val(maincad.Text床仕上重量12.Text) + Val(maincad.Text床積載荷重1.Text), ma.ml.kfa())
                    Label基礎梁検討荷重1.Text = ""
                ElseIf ma.mh.Kaidate = 1 Then
                    Text基礎梁屋根荷重.Text = Format(Val(maincad.Text屋根単位重量1.Text), ma.ml.kfa())
                    Text基礎梁壁荷重1.Text = Format(Val(maincad.Text外壁仕上重量21.Text) + Val(maincad.Text外壁仕上重量22.Text) + Val(maincad.Text外壁仕上重量23.Text) + Val(maincad.Text外壁仕上重量24.Text), ma.ml.kfa())
                    Text基礎梁床荷重1.Text = Format(Val(maincad.Text床仕上重量21.Text) + Val(maincad.Text床仕上重量22.Text) + Val(maincad.Text床積載荷重2.Text), ma.ml.kfa())
                    Label基礎梁検討荷重1.Text = ""

                    Text基礎梁壁荷重2.Text = Format(Val(maincad.Text外壁仕上重量11.Text) + Val(maincad.Text外壁仕上重量12.Text) + Val(maincad.Text外壁仕上重量13.Text) + Val(maincad.Text外壁仕上重量14.Text), ma.ml.kfa())
                    Text基礎梁床荷重2.Text = Format(Val(maincad.Text床仕上重量11.Text) + Val(maincad.Text床仕上重量12.Text) + Val(maincad.Text床仕上重量13.Text) + Val(maincad.Text床積載荷重1.Text), ma.ml.kfa())
                    Label基礎梁検討荷重2.Text = ""
                End If
            Else '理論式、略算法より建物重量選択
                If ma.mh.Kaidate = 0 Then
                    Text基礎梁屋根荷重.Text = Format(Val(maincad.Text簡Ｒ荷重合計.Text), ma.ml.kfa())
                    Text基礎梁壁荷重1.Text = Format(Val(maincad.Text簡２壁外壁単位.Text), ma.ml.kfa())
                    Text基礎梁床荷重1.Text = Format(Val(maincad.Text簡２床長荷重計.Text), ma.ml.kfa())
                    Label基礎梁検討荷重1.Text = ""
                ElseIf ma.mh.Kaidate = 1 Then
                    Text基礎梁屋根荷重.Text = Format(Val(maincad.Text簡Ｒ荷重合計.Text), ma.ml.kfa())
                    Text基礎梁壁荷重1.Text = Format(Val(maincad.Text簡１壁外壁単位.Text), ma.ml.kfa())
                    Text基礎梁床荷重1.Text = Format(Val(maincad.Text簡１床長荷重計.Text), ma.ml.kfa())
                    Label基礎梁検討荷重1.Text = ""

                    Text基礎梁壁荷重2.Text = Format(Val(maincad.Text簡２壁外壁単位.Text), ma.ml.kfa())
                    Text基礎梁床荷重2.Text = Format(Val(maincad.Text簡２床長荷重計.Text), ma.ml.kfa())
                    Label基礎梁検討荷重2.Text = ""
                End If
            End If
            ' In copy mode the boxes are shown white. This also resets the light-green shade that
            ' the direct-input branch applies.
            Text基礎梁屋根荷重.BackColor = Color.White
            Text基礎梁壁荷重1.BackColor = Color.White
            Text基礎梁床荷重1.BackColor = Color.White
            Text基礎梁壁荷重2.BackColor = Color.White
            Text基礎梁床荷重2.BackColor = Color.White
        ElseIf Radio基礎内壁複写.Checked = True Then
            Radio基礎内壁複写.BackColor = Color.FromArgb(192, 255, 255)
            If ma.mh.KeisanHoho = 11 And ma.mh.建物重量選択Chk = True Then '許容応力度計算より建物重量選択

                If ma.mh.Kaidate = 0 Then
                    Text基礎梁屋根荷重.Text = Format(Val(maincad.Text屋根単位重量1.Text), ma.ml.kfa())
                    ' The interior-wall mode sums three finish weights per floor, while the
                    ' exterior-wall mode sums four; the floor sums match those of the exterior
                    ' mode.
                    Text基礎梁壁荷重1.Text = Format(Val(maincad.Text内壁仕上重量11.Text) + Val(maincad.Text内壁仕上重量12.Text) + Val(maincad.Text内壁仕上重量13.Text), ma.ml.kfa())
                    Text基礎梁床荷重1.Text = Format(Val(maincad.Text床仕上重量11.Text) + Val(maincad.Text床仕上重量12.Text) + Val(maincad.Text床積載荷重1.Text), ma.ml.kfa())
                    Label基礎梁検討荷重1.Text = ""
                ElseIf ma.mh.Kaidate = 1 Then
                    Text基礎梁屋根荷重.Text = Format(Val(maincad.Text屋根単位重量1.Text), ma.ml.kfa())
                    Text基礎梁壁荷重1.Text = Format(Val(maincad.Text内壁仕上重量21.Text) + Val(maincad.Text内壁仕上重量22.Text) + Val(maincad.Text内壁仕上重量23.Text), ma.ml.kfa())
                    Text基礎梁床荷重1.Text = Format(Val(maincad.Text床仕上重量21.Text) + Val(maincad.Text床仕上重量22.Text) + Val(maincad.Text床積載荷重2.Text), ma.ml.kfa())
                    Label基礎梁検討荷重1.Text = ""

                    Text基礎梁壁荷重2.Text = Format(Val(maincad.Text内壁仕上重量11.Text) + Val(maincad.Text内壁仕上重量12.Text) + Val(maincad.Text内壁仕上重量13.Text), ma.ml.kfa())
                    Text基礎梁床荷重2.Text = Format(Val(maincad.Text床仕上重量11.Text) + Val(maincad.Text床仕上重量12.Text) + Val(maincad.Text床仕上重量13.Text) + Val(maincad.Text床積載荷重1.Text), ma.ml.kfa())
                    Label基礎梁検討荷重2.Text = ""
                End If
            Else '理論式、略算法より建物重量選択
                If ma.mh.Kaidate = 0 Then
                    Text基礎梁屋根荷重.Text = Format(Val(maincad.Text簡Ｒ荷重合計.Text), ma.ml.kfa())
                    Text基礎梁壁荷重1.Text = Format(Val(maincad.Text簡２壁内壁単位.Text), ma.ml.kfa())
                    Text基礎梁床荷重1.Text = Format(Val(maincad.Text簡２床長荷重計.Text), ma.ml.kfa())
                    Label基礎梁検討荷重1.Text = ""
                ElseIf ma.mh.Kaidate = 1 Then
                    Text基礎梁屋根荷重.Text = Format(Val(maincad.Text簡Ｒ荷重合計.Text), ma.ml.kfa())
                    Text基礎梁壁荷重1.Text = Format(Val(maincad.Text簡１壁内壁単位.Text), ma.ml.kfa())
                    Text基礎梁床荷重1.Text = Format(Val(maincad.Text簡１床長荷重計.Text), ma.ml.kfa())
                    Label基礎梁検討荷重1.Text = ""

                    Text基礎梁壁荷重2.Text = Format(Val(maincad.Text簡２壁内壁単位.Text), ma.ml.kfa())
                    Text基礎梁床荷重2.Text = Format(Val(maincad.Text簡２床長荷重計.Text), ma.ml.kfa())
                    Label基礎梁検討荷重2.Text = ""
                End If
            End If
            Text基礎梁屋根荷重.BackColor = Color.White
            Text基礎梁壁荷重1.BackColor = Color.White
            Text基礎梁床荷重1.BackColor = Color.White
            Text基礎梁壁荷重2.BackColor = Color.White
            Text基礎梁床荷重2.BackColor = Color.White
        ElseIf Radio基礎直接入力.Checked = True Then
            ' Direct input blanks every load box and its check label and tints the boxes light
            ' green, marking them as the ones the user is expected to fill in.
            Radio基礎直接入力.BackColor = Color.FromArgb(192, 255, 255)

            Text基礎梁屋根荷重.Text = ""
            Text基礎梁壁荷重1.Text = ""
            Text基礎梁床荷重1.Text = ""
            Label基礎梁検討荷重1.Text = ""
            Text基礎梁壁荷重2.Text = ""
            Text基礎梁床荷重2.Text = ""
            Label基礎梁検討荷重2.Text = ""
            Text基礎梁屋根荷重.BackColor = Color.FromArgb(192, 255, 192)
            Text基礎梁壁荷重1.BackColor = Color.FromArgb(192, 255, 192)
            Text基礎梁床荷重1.BackColor = Color.FromArgb(192, 255, 192)
            Text基礎梁壁荷重2.BackColor = Color.FromArgb(192, 255, 192)
            Text基礎梁床荷重2.BackColor = Color.FromArgb(192, 255, 192)
        End If

        ' While 基礎梁Filling is True, the fields are set without calling Clear基礎梁AllResults().
        If 基礎梁Filling = True Then Exit Sub
        ' Because the handler fires twice on each switch, this call also runs twice whenever the
        ' user changes the selection.
        Clear基礎梁AllResults()
    End Sub

End Class
