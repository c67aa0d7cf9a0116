' Checks the printer, paper feed and page options chosen in the print dialog, sets up three
' PrintDocument objects and opens a print preview of one of them, choosing the path by the clicked
' button's Tag. Tags 1 to 3 run the checks and copy the resolved frame axes and other settings
' into fields of mh. They also convert the printer's printable area to millimetres in
' PrintableOffsetX/Y and PrintableWidth/Height, then preview PrintDocument1, PrintDocument2 or
' PrintDocument3 in turn. Tag 10 closes the form. Each failed check shows a message and leaves the
' handler before any preview opens.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class insatu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to 1 when Check縮小印刷 is ticked and 0 otherwise, but only on the Tag 1 to 3 path with
    ''' Check直下率 unticked; on other paths it keeps the value from an earlier click, since it is a
    ''' form field rather than a local.
    ''' </summary>
    Private bt縮小印刷 As Integer

    ''' <summary>
    ''' One handler serves four buttons and branches only on sender.Tag, read late-bound under
    ''' Option Strict Off, so each button's Tag value decides what happens. Tags 1, 2 and 3 preview
    ''' PrintDocument1, 2 and 3, and Tag 10 closes the form; tags of 0 or less, or above 3 other
    ''' than 10, do nothing.
    ''' </summary>
    Private Sub Buttonプレビュー_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonキャンセル.Click, Buttonプレビュー.Click, ButtonプレビューＡ３.Click, Buttonプレビュー床.Click
        ' Holds the Val of whichever axis text box is being checked; the X, Y and diagonal checks
        ' all reuse it.
        Dim st軸組Ｘ方向Ｙ名 As Double
        ' Declared Object, so its equality test against the Double axis number is late-bound.
        Dim st通芯名 As Object
        Dim bt軸組整合性 As Boolean
        Dim st軸組Ｘ方向番号 As Integer
        Dim bt軸組 As Boolean
        Dim bt建築士Ver As Integer
        Dim st日付印字 As String
        Dim bt画面延長 As Boolean
        Dim bt印刷部数 As Double
        Dim bt立面改行1 As Integer
        Dim bt立面改行2 As Integer
        Dim bt立面改行3 As Integer
        Dim bt立面改行4 As Integer
        Dim bt印刷参照通芯 As Integer
        Dim st参照通芯 As Integer
        Dim st立面根太隠し As Boolean
        Dim bt壁量計算書整合性 As Integer
        Dim bt伏図割付寸法注意(30) As Integer
        Dim sin As Integer
        Dim Paper As System.Drawing.Printing.PaperSize
        Dim q As Integer
        Dim yori As Integer = 0
        Dim xori As Integer = 0
        Dim nori As Integer = 1

        ' Errors raised before the On Error Resume Next inside the Tag 1 to 3 branch, or on the
        ' close path, jump to PreviewError; once that statement runs, later errors in this call
        ' resume at the next statement instead.
        On Error GoTo PreviewError

        ' Cleared first; each preview path sets it to mh.Komoku(0) just before showing the dialog.
        PrintDocument1.DocumentName = ""

        ' The printer name is trimmed but the feed text is kept as typed; both are read again
        ' before the documents are set up.
        mh.Pinsatu = Trim(Comboプリンター.Text)
        mh.Pinsatu2 = Combo給紙.Text

        ' A blank printer box shows ml.obe and stops here.
        If mh.Pinsatu = "" Then
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
            MessageBox.Show(ml.obe, ml.ª, _
                                     MessageBoxButtons.OK, _
                                     MessageBoxIcon.Warning)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
            Exit Sub
        End If

        ' The typed name only has to appear inside one list entry, because InStr returns its
        ' 1-based position or 0; for example, "Laser" matches an entry "Office Laser 2". If no
        ' entry contains it, ml.obf is shown and nothing is previewed.
        For sin = 0 To Comboプリンター.Items.Count - 1
            If InStr(Comboプリンター.Items(sin).ToString, mh.Pinsatu) > 0 Then GoTo hh110
        Next sin
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
        MessageBox.Show(ml.obf, ml.ª, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
        Exit Sub
hh110:

        ' When a feed method is wanted, a feed must be selected in Combo給紙: with no selection
        ' SelectedIndex is -1, no index matches and ml.snj is shown. A match selects the same
        ' index in 給紙SUBList, so the two lists are paired by position, and 給紙SUBList.SelectedItem
        ' is later used as the PaperSource.
        If Check給紙方法.Checked = True And mh.Pinsatu2 <> "" Then
            For sin = 0 To Combo給紙.Items.Count - 1
                If sin = Combo給紙.SelectedIndex Then
                    給紙SUBList.SelectedIndex = sin
                    GoTo hh111
                End If
            Next sin
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
            MessageBox.Show(ml.snj, ml.ª, _
                                       MessageBoxButtons.OK, _
                                       MessageBoxIcon.Warning)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
            Exit Sub
        End If
hh111:

        bt壁量計算書整合性 = 1
        '印刷時の注意事項

        If (sender.Tag > 0) And (sender.Tag <= 1) Then
            For sin = 0 To 30
                bt伏図割付寸法注意(sin) = 0
            Next sin
        End If
        ' Only on Tag 1: when the elevation page is ticked, maincad's Radio精算面積 is on and either
        ' DxfDataXcount or DxfDataYcount is 0, the user is asked, and any answer but Yes ends the
        ' handler.
        If (sender.Tag > 0) And (sender.Tag <= 1) Then
            If (Check立面図.Checked = True) And (My.Forms.maincad.Radio精算面積.Checked = True) And (mh.DxfDataXcount = 0 Or mh.DxfDataYcount = 0) Then
                If MessageBox.Show(ml.snk, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> System.Windows.Forms.DialogResult.Yes Then Exit Sub
            End If
        End If

        ' Tags above 0 up to 3 build and preview a document; every other tag goes to the Else at
        ' the end.
        If (sender.Tag > 0) And (sender.Tag <= 3) Then
            ' From here a runtime error no longer shows ml.obm; the failing statement is skipped
            ' and the method carries on, so a setting that failed keeps its previous value.
            On Error Resume Next

            ' The axis, reduced-print, architect-name and date checks run only with Check直下率
            ' unticked; with it ticked none run, so yori, xori and nori keep their defaults.
            If Check直下率.Checked = False Then

                '軸組
                If Check軸組Ｘ方向.Checked = True Then
                    If Text軸組Ｘ方向Ｙ名.Text <> "" Then
                        ' Names longer than two characters are rejected with ml.snl; otherwise the
                        ' GoTo just lands on the next statement.
                        If Len(Text軸組Ｘ方向Ｙ名.Text) > 2 Then
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                            MessageBox.Show(ml.snl, ml.kfm, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Information)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                            Exit Sub
                        Else
                            GoTo hh170
                        End If
hh170:
                        ' Val reads the leading number, so "3" gives 3 and text with no leading
                        ' digits gives 0. The loop accepts the first SinData row from 1 to
                        ' SinCount with column 0 = 2, column 7 = 2 and column 9 equal to that
                        ' number; if none matches, ml.snm is shown with the number and the handler
                        ' ends.
                        st軸組Ｘ方向Ｙ名 = Val(Text軸組Ｘ方向Ｙ名.Text)
                        For sin = 1 To mh.SinCount
                            st通芯名 = mh.SinData(sin, 9)
                            If mh.SinData(sin, 0) = 2 And mh.SinData(sin, 7) = 2 And st通芯名 = st軸組Ｘ方向Ｙ名 Then
                                mh.YTori = st軸組Ｘ方向Ｙ名
                                yori = st軸組Ｘ方向Ｙ名
                                bt軸組整合性 = True
                                st軸組Ｘ方向番号 = 0
                                bt軸組 = False
                                GoTo hh180
                            End If
                        Next sin
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                        MessageBox.Show(ml.snm & (st軸組Ｘ方向Ｙ名) & ml.Μª & ml.pdw & "" & ml.pdw & ml.snn, ml.kfm, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Information)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                        Exit Sub
                    Else
                        ' A blank box picks the smallest column 9 value among rows with column 0 =
                        ' 2 and column 7 = 2. YTori = 0 also means nothing found yet, so for
                        ' values 3, 1, 2 it becomes 3, then 1, and stays 1; if no row qualifies it
                        ' stays 0.
                        mh.YTori = 0
                        For sin = 1 To mh.SinCount
                            If mh.SinData(sin, 0) = 2 And mh.SinData(sin, 7) = 2 Then
                                If mh.YTori = 0 Then
                                    mh.YTori = mh.SinData(sin, 9)
                                ElseIf mh.YTori > mh.SinData(sin, 9) Then
                                    mh.YTori = mh.SinData(sin, 9)
                                End If
                            End If
                        Next sin
                        ' Only a positive minimum is copied into yori.
                        If mh.YTori > 0 Then
                            yori = mh.YTori
                            bt軸組整合性 = True
                            st軸組Ｘ方向番号 = 0
                            bt軸組 = False
                        End If
                    End If
                End If
hh180:

                ' The same check for the Y-direction frame matches rows with column 0 = 1 instead
                ' of 2, stores into XTori and xori, and shows ml.sno on failure.
                If Check軸組Ｙ方向.Checked = True Then
                    If Text軸組Ｙ方向Ｘ名.Text <> "" Then
                        If Len(Text軸組Ｙ方向Ｘ名.Text) > 2 Then
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                            MessageBox.Show(ml.snl, ml.kfm, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Information)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                            Exit Sub
                        Else
                            GoTo hh171
                        End If
hh171:
                        st軸組Ｘ方向Ｙ名 = Val(Text軸組Ｙ方向Ｘ名.Text)
                        For sin = 1 To mh.SinCount
                            st通芯名 = mh.SinData(sin, 9)
                            If mh.SinData(sin, 0) = 1 And mh.SinData(sin, 7) = 2 And st通芯名 = st軸組Ｘ方向Ｙ名 Then
                                mh.XTori = st軸組Ｘ方向Ｙ名
                                xori = st軸組Ｘ方向Ｙ名

                                st軸組Ｘ方向番号 = 0
                                bt軸組 = False
                                GoTo hh181
                            End If
                        Next sin
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                        MessageBox.Show(ml.sno & st軸組Ｘ方向Ｙ名 & ml.Μª & ml.pdw & "" & ml.pdw & ml.snn, ml.kfm, _
                                                     MessageBoxButtons.OK, _
                                                     MessageBoxIcon.Information)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                        Exit Sub
                    Else
                        ' A blank box takes the smallest column 9 among rows with column 0 = 1 and
                        ' column 7 = 2, traced as for YTori above.
                        mh.XTori = 0
                        For sin = 1 To mh.SinCount
                            If mh.SinData(sin, 0) = 1 And mh.SinData(sin, 7) = 2 Then
                                If mh.XTori = 0 Then
                                    mh.XTori = mh.SinData(sin, 9)
                                ElseIf mh.XTori > mh.SinData(sin, 9) Then
                                    mh.XTori = mh.SinData(sin, 9)
                                End If
                            End If
                        Next sin
                        If mh.XTori > 0 Then
                            xori = mh.XTori

                            st軸組Ｘ方向番号 = 0
                            bt軸組 = False
                        End If
                    End If

                End If
hh181:

                ' The diagonal frame takes a 1-based number that is range-checked rather than
                ' looked up in SinData.
                If Check軸組斜め方向.Checked = True Then
                    If Text軸組斜め軸.Text <> "" Then
                        If Len(Text軸組斜め軸.Text) > 2 Then
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                            MessageBox.Show(ml.snl, ml.kfm, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Information)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                            Exit Sub
                        End If
                        st軸組Ｘ方向Ｙ名 = Val(Text軸組斜め軸.Text)
                        ' It must lie from 1 to NanameSinCount; with NanameSinCount = 3, "3" is
                        ' accepted, while "4" or "0" shows ml.snp and ends the handler. A blank
                        ' box leaves nori at 1.
                        If (st軸組Ｘ方向Ｙ名 > 0) And (st軸組Ｘ方向Ｙ名 <= (mh.NanameSinCount)) Then
                            mh.NTori = st軸組Ｘ方向Ｙ名
                            nori = st軸組Ｘ方向Ｙ名
                            st軸組Ｘ方向番号 = 0
                            bt軸組 = False
                        Else
                            MsgBox(ml.snp & st軸組Ｘ方向Ｙ名 & ml.Μª & ml.Ю & ml.Ю & ml.snn, _
                                           MsgBoxStyle.Information, ml.kfm)
                            Exit Sub
                        End If

                    End If
                End If

                If Check縮小印刷.Checked = True Then
                    bt縮小印刷 = 1
                Else
                    bt縮小印刷 = 0
                End If

                '伏図'ユーザー設定で伏図サイズ変更
                If bt縮小印刷 = 1 And sender.Tag < 2 Then
                    If (Check軸組Ｘ方向.Checked = True Or Check軸組Ｙ方向.Checked = True Or Check軸組斜め方向.Checked = True) And Check性能水平構面.Checked = True And Check性能床区画.Checked = True Then
                        If MessageBox.Show(ml.snq, ml.snr, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> System.Windows.Forms.DialogResult.Yes Then
                            Exit Sub
                        End If
                    ElseIf (Check軸組Ｘ方向.Checked = True Or Check軸組Ｙ方向.Checked = True Or Check軸組斜め方向.Checked = True) And Check性能水平構面.Checked = True Then
                        If MessageBox.Show(ml.sns, ml.snr, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    ElseIf Check性能床区画.Checked = True And (Check軸組Ｘ方向.Checked = True Or Check軸組Ｙ方向.Checked = True Or Check軸組斜め方向.Checked = True) Then
                        If MessageBox.Show(ml.snt, ml.snr, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    ElseIf Check軸組Ｘ方向.Checked = True Or Check軸組Ｙ方向.Checked = True Or Check軸組斜め方向.Checked = True Then
                        If MessageBox.Show(ml.Μµ, ml.snr, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    ElseIf Check性能水平構面.Checked = True And Check性能床区画.Checked = True Then
                        If MessageBox.Show(ml.snu, ml.snr, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    ElseIf Check性能水平構面.Checked = True Then
                        If MessageBox.Show(ml.snv, ml.snr, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    ElseIf Check性能床区画.Checked = True Then
                        If MessageBox.Show(ml.snw, ml.snr, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    End If

                End If
                ' Asked on every tag from 1 to 3 when the plan and wall-ratio pages are ticked
                ' without Check14床面積; answering No ends the handler.
                If Check平面図.Checked = True And Check壁率比.Checked = True And Check14床面積.Checked <> True Then
                    If MessageBox.Show(ml.snx, ml.snr, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If

                If Check建築士名印刷.Checked = True Then
                    bt建築士Ver = 1
                Else
                    bt建築士Ver = 0
                End If


                ' When mh.DATEinsatuCHK = 1, DATEinsatu = 0 gives Now (date and time) and any
                ' other value gives Today (date only), each converted to text; otherwise the stamp
                ' is empty.
                If mh.DATEinsatuCHK = 1 Then
                    If mh.DATEinsatu = 0 Then
                        st日付印字 = Now()
                    Else
                        st日付印字 = Today()
                    End If
                Else
                    st日付印字 = ""
                End If
            End If

            mh.Pinsatu = Trim(Comboプリンター.Text)
            mh.Pinsatu2 = Combo給紙.Text

            ' The scale is reset to 1 on every run; only the Tag 3 paths raise it to 1.4 before
            ' their preview.
            YousiBairitu = 1

            bt画面延長 = False

            ' All three documents use the printer chosen above, so the paper sizes listed next
            ' come from that printer.
            PrintDocument1.PrinterSettings.PrinterName = mh.Pinsatu
            PrintDocument2.PrinterSettings.PrinterName = mh.Pinsatu
            PrintDocument3.PrinterSettings.PrinterName = mh.Pinsatu

            用紙選択List.Items.Clear()

            ' The list is rebuilt on each run from PrintDocument1's printer and holds PaperSize
            ' objects, whose text is matched below.
            For Each Paper In PrintDocument1.PrinterSettings.PaperSizes
                用紙選択List.Items.Add(Paper)
            Next

            ' The first size whose text contains ml.obj is selected; if none does, ml.Μº is shown
            ' but the run continues with nothing selected.
            For sin = 0 To 用紙選択List.Items.Count - 1
                If InStr(用紙選択List.Items(sin).ToString, ml.obj) > 0 Then
                    用紙選択List.SelectedIndex = sin
                    GoTo hh114
                End If
            Next sin
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
            MessageBox.Show(ml.Μº, ml.ғ, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
hh114:
            PrintableOffsetX = 0
            PrintableOffsetY = 0

            ' PrintableArea is in hundredths of an inch, and 0.254 converts it to millimetres: a
            ' width of 827 gives 827 × 0.254 = 210.058 mm.
            PrintableOffsetX = ((PrintDocument1.DefaultPageSettings.PrintableArea.X) * 0.254)
            PrintableOffsetY = ((PrintDocument1.DefaultPageSettings.PrintableArea.Y) * 0.254)
            PrintableWidth = ((PrintDocument1.DefaultPageSettings.PrintableArea.Width) * 0.254)
            PrintableHeight = ((PrintDocument1.DefaultPageSettings.PrintableArea.Height) * 0.254)


            ' With Checkズレ修正 ticked, fixed millimetre values replace the measured area. Printers
            ' whose name contains ml.sny or ml.snz get 210 × 297 with no offset; others get a 5 mm
            ' offset and 200 × 287, which is 10 mm less each way.
            If Checkズレ修正.Checked = True Then
                If InStr(mh.Pinsatu, ml.sny) > 0 Or InStr(mh.Pinsatu, ml.snz) > 0 Then
                    PrintableOffsetX = 0
                    PrintableOffsetY = 0
                    PrintableWidth = 210
                    PrintableHeight = 297
                Else
                    PrintableOffsetX = 5
                    PrintableOffsetY = 5
                    PrintableWidth = 200
                    PrintableHeight = 287
                End If
            End If

            ' A Val below 1 covers blank, zero, negative and non-numeric text; the box is then
            ' reset to ml.Γ, and the next line reads the box again, so the count always comes from
            ' its text.
            If Val(Text印刷部数.Text) < 1 Then
                Text印刷部数.Text = ml.Γ
                bt印刷部数 = 1
            End If
            bt印刷部数 = Val(Text印刷部数.Text)

            ' Copies is a Short, so the Double is rounded on assignment; for example "2.6" gives 3
            ' copies.
            PrintDocument1.PrinterSettings.Copies = bt印刷部数
            PrintDocument2.PrinterSettings.Copies = bt印刷部数
            PrintDocument3.PrinterSettings.Copies = bt印刷部数

            ' All three documents get the selected size; PrintDocument1 is portrait and the other
            ' two are landscape.
            PrintDocument1.DefaultPageSettings.PaperSize = 用紙選択List.SelectedItem
            PrintDocument2.DefaultPageSettings.PaperSize = 用紙選択List.SelectedItem
            PrintDocument3.DefaultPageSettings.PaperSize = 用紙選択List.SelectedItem
            PrintDocument1.DefaultPageSettings.Landscape = False
            PrintDocument2.DefaultPageSettings.Landscape = True
            PrintDocument3.DefaultPageSettings.Landscape = True

            ' Uses the same condition as the feed check at the start, so the index selected there
            ' is the one applied.
            If Check給紙方法.Checked = True And mh.Pinsatu2 <> "" Then
                PrintDocument1.DefaultPageSettings.PaperSource = 給紙SUBList.SelectedItem
                PrintDocument2.DefaultPageSettings.PaperSource = 給紙SUBList.SelectedItem
                PrintDocument3.DefaultPageSettings.PaperSource = 給紙SUBList.SelectedItem
            End If

            If Check直下率.Checked = False Then
                ' When any of the four performance pages is ticked, the drawing is first checked
                ' for the data those pages use.
                If Check性能水平構面仕様.Checked = True Or Check性能耐力壁線.Checked = True Or Check性能火打構面.Checked = True Or Check性能床倍率.Checked = True Then                '27-01-04

                    ' Indices 0 to 2 are cleared; the loops below fill only indices 1 and 2.
                    For sin = 0 To 2
                        mh.TairyokuSenUMU(sin) = 0
                        mh.YukaGoseiUMU(sin) = 0
                        mh.YukaKukakuUMU(sin) = 0
                    Next sin

                    If mh.SinCount > 0 Then
                        ' A 1 in SinData column 10 marks TairyokuSenUMU(1), and a 1 in column 11
                        ' marks TairyokuSenUMU(2); one such row is enough.
                        For sin = 1 To mh.SinCount
                            If mh.SinData(sin, 10) = 1 Then
                                mh.TairyokuSenUMU(1) = 1
                                '13-08-30
                            End If
                            If mh.SinData(sin, 11) = 1 Then
                                '13-08-30
                                mh.TairyokuSenUMU(2) = 1
                            End If
                        Next sin
                    End If

                    If mh.LineCount > 0 Then
                        ' CadData rows whose column 0 is 12, 13 or 14 and whose column 8 is 1 or 2
                        ' set HiutiUMU, YukaGoseiUMU or YukaKukakuUMU at the index given in column
                        ' 8; rows with any other column 8 value are ignored.
                        For sin = 1 To mh.LineCount
                            '22-08-07 階指定処理追加
                            If mh.CadData(sin, 0) = 12 And (mh.CadData(sin, 8) = 1 Or mh.CadData(sin, 8) = 2) Then
                                mh.HiutiUMU(mh.CadData(sin, 8)) = 1
                            End If
                            If mh.CadData(sin, 0) = 13 And (mh.CadData(sin, 8) = 1 Or mh.CadData(sin, 8) = 2) Then
                                mh.YukaGoseiUMU(mh.CadData(sin, 8)) = 1
                            End If
                            If mh.CadData(sin, 0) = 14 And (mh.CadData(sin, 8) = 1 Or mh.CadData(sin, 8) = 2) Then
                                mh.YukaKukakuUMU(mh.CadData(sin, 8)) = 1
                                '13-08-30
                            End If
                        Next sin
                    End If

                    ' q becomes 1 when TairyokuSenUMU, YukaGoseiUMU or YukaKukakuUMU is 0 at index
                    ' 1, or at index 2 unless Kaidate = 0 stops the loop after index 1. Example:
                    ' Kaidate = 0 with all three set at index 1 gives q = 0 even though index 2 is
                    ' empty.
                    q = 0
                    For sin = 1 To 2
                        If mh.TairyokuSenUMU(sin) = 0 Then q = 1
                        If mh.YukaGoseiUMU(sin) = 0 Then q = 1
                        If mh.YukaKukakuUMU(sin) = 0 Then q = 1
                        If mh.Kaidate = 0 And sin = 1 Then Exit For
                    Next sin

                    ' Missing data shows ml.soa and unticks the four performance boxes, and the
                    ' run goes on to the preview with them unticked.
                    If q = 1 Then
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                        MessageBox.Show(ml.soa, ml.ғ, _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Information)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                        Check性能水平構面仕様.Checked = False
                        Check性能耐力壁線.Checked = False
                        Check性能火打構面.Checked = False
                        Check性能床倍率.Checked = False
                    Else
                        ' Otherwise the calculation routines run in this fixed order, with
                        ' NanameKabeTairyoku called only when NanameSinCount > 0.
                        If mh.NanameSinCount > 0 Then mh.NanameKabeTairyoku()
                        mh.TairyokukabeSantei()
                        mh.YukaBairituSantei()
                        mh.YukaBairituHojoSantei()                                                       '04-08-20
                        mh.YukaBairituHojoChk()
                    End If

                End If
            End If
            bt立面改行1 = 1
            bt立面改行2 = 1
            bt立面改行3 = 1
            bt立面改行4 = 1
            bt印刷参照通芯 = 1
            st参照通芯 = 1
            ' Reset to 1 on every run before any preview.
            mh.YukaKukakuHoko = 1                        '05-05-27

            ' NTori, YTori and XTori get nori, yori and xori: the axes resolved above, or 1 for the
            ' diagonal and 0 for a direction left unticked or not resolved.
            mh.NTori = nori
            mh.YTori = yori
            mh.XTori = xori

            st立面根太隠し = False

            ' Tag 1 previews PrintDocument1 in portrait on the paper picked above; with Check直下率
            ' ticked, no page box needs to be ticked.
            If sender.Tag = 1 Then
                If Check直下率.Checked = True Then
                    bt印刷参照通芯 = 2
                    PrintPreviewDialog1.PrintPreviewControl.StartPage = 0
                    YousiBairitu = 1
                    PrintPreviewDialog1.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    PrintDocument1.DefaultPageSettings.Landscape = False
                    PrintDocument1.DocumentName = mh.Komoku(0)
                    PrintPreviewDialog1.Document = PrintDocument1
                    PrintPreviewDialog1.UseAntiAlias = True
                    PrintPreviewDialog1.ShowDialog()
                Else
                    ' With Check直下率 unticked, at least one of the listed page boxes must be
                    ' ticked, or ml.sob is shown.
                    If Check表紙.Checked = False And Check設計概要.Checked = False And Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                        MessageBox.Show(ml.sob, ml.ғ, _
                                                   MessageBoxButtons.OK, _
                                                   MessageBoxIcon.Information)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                        Exit Sub
                    Else
                        ' Check平面図 is left out of this list, so this fires only when Check平面図Ａ３ is
                        ' ticked and Check平面図 is the only ticked page of the list above; it shows
                        ' ml.soc.
                        If Check平面図Ａ３.Checked = True And Check表紙.Checked = False And Check設計概要.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                            MessageBox.Show(ml.soc, ml.ғ, _
                                                       MessageBoxButtons.OK, _
                                                       MessageBoxIcon.Information)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                            Exit Sub
                        Else
                            ' ShowDialog blocks until the user closes the preview.
                            PrintPreviewDialog1.PrintPreviewControl.StartPage = 0
                            YousiBairitu = 1
                            PrintPreviewDialog1.WindowState = System.Windows.Forms.FormWindowState.Maximized
                            PrintDocument1.DefaultPageSettings.Landscape = False
                            PrintDocument1.DocumentName = mh.Komoku(0)
                            PrintPreviewDialog1.Document = PrintDocument1
                            PrintPreviewDialog1.UseAntiAlias = True
                            PrintPreviewDialog1.ShowInTaskbar = True
                            PrintPreviewDialog1.ShowDialog()

                        End If
                    End If
                End If
            ElseIf sender.Tag = 2 Then
                ' Tag 2 without Check床倍率印刷 selects the first paper whose text contains ml.obh and
                ' sets it in landscape on PrintDocument2; if none exists, it keeps the paper set
                ' above and shows no message.
                If Check床倍率印刷.Checked = False Then
                    For sin = 0 To 用紙選択List.Items.Count - 1
                        If InStr(用紙選択List.Items(sin).ToString, ml.obh) > 0 Then
                            用紙選択List.SelectedIndex = sin
                            GoTo hh116
                        End If
                    Next sin
                    GoTo hh117
hh116:
                    PrintDocument2.DefaultPageSettings.PaperSize = 用紙選択List.SelectedItem
                    PrintDocument2.DefaultPageSettings.Landscape = True
                End If
hh117:
                ' Height and Width are assigned crosswise here, so PrintableWidth comes from the
                ' area's height for the landscape sheet.
                PrintableOffsetX = ((PrintDocument2.DefaultPageSettings.PrintableArea.X) * 0.254)
                PrintableOffsetY = ((PrintDocument2.DefaultPageSettings.PrintableArea.Y) * 0.254)
                PrintableWidth = ((PrintDocument2.DefaultPageSettings.PrintableArea.Height) * 0.254)
                PrintableHeight = ((PrintDocument2.DefaultPageSettings.PrintableArea.Width) * 0.254)

                ' The fixed values for Checkズレ修正 are 420 × 297, or 410 × 287 with 5 mm offsets,
                ' without Check床倍率印刷, and 297 × 210, or 287 × 200, with it.
                If Check床倍率印刷.Checked = False Then
                    If Checkズレ修正.Checked = True Then
                        If InStr(mh.Pinsatu, ml.sny) > 0 Or InStr(mh.Pinsatu, ml.snz) > 0 Then
                            PrintableOffsetX = 0
                            PrintableOffsetY = 0
                            PrintableWidth = 420
                            PrintableHeight = 297
                        Else
                            PrintableOffsetX = 5
                            PrintableOffsetY = 5
                            PrintableWidth = 410
                            PrintableHeight = 287
                        End If
                    End If
                Else
                    If Checkズレ修正.Checked = True Then
                        If InStr(mh.Pinsatu, ml.sny) > 0 Or InStr(mh.Pinsatu, ml.snz) > 0 Then
                            PrintableOffsetX = 0
                            PrintableOffsetY = 0
                            PrintableWidth = 297
                            PrintableHeight = 210
                        Else
                            PrintableOffsetX = 5
                            PrintableOffsetY = 5
                            PrintableWidth = 287
                            PrintableHeight = 200
                        End If
                    End If
                End If

                ' Shows PrintDocument2 maximized, starting at the first page.
                PrintPreviewDialog1.PrintPreviewControl.StartPage = 0
                PrintPreviewDialog1.WindowState = System.Windows.Forms.FormWindowState.Maximized
                PrintDocument2.DocumentName = mh.Komoku(0)
                PrintPreviewDialog1.Document = PrintDocument2
                PrintPreviewDialog1.UseAntiAlias = True
                PrintPreviewDialog1.ShowInTaskbar = True
                PrintPreviewDialog1.ShowDialog()

            ElseIf sender.Tag = 3 Then


                ' Tag 3 with Check直下率 needs a paper containing ml.obh; unlike Tag 2, finding none
                ' shows ml.ΜΈ and ends the handler. bt印刷参照通芯 is 2 here but 1 in the other Tag 3
                ' branch.
                If Check直下率.Checked = True Then

                    bt立面改行1 = 1
                    bt立面改行3 = 1
                    bt立面改行4 = 1
                    bt印刷参照通芯 = 2
                    st参照通芯 = 1
                    mh.YukaKukakuHoko = 1
                    bt立面改行2 = 31
                    For sin = 0 To 用紙選択List.Items.Count - 1
                        If InStr(用紙選択List.Items(sin).ToString, ml.obh) > 0 Then
                            用紙選択List.SelectedIndex = sin
                            GoTo hh118
                        End If
                    Next sin
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                    MessageBox.Show(ml.ΜΈ, ml.ғ, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Warning)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                    Exit Sub
hh118:
                    PrintPreviewDialog1.PrintPreviewControl.StartPage = 0
                    ' Tag 3 sets YousiBairitu to 1.4, while the other previews use 1.
                    YousiBairitu = 1.4
                    PrintDocument3.DefaultPageSettings.PaperSize = 用紙選択List.SelectedItem
                    PrintDocument3.DefaultPageSettings.Landscape = True
                    ' The area is converted as for Tag 2, after the landscape paper has been set,
                    ' with the same crosswise width and height.
                    PrintableOffsetX = ((PrintDocument3.DefaultPageSettings.PrintableArea.X) * 0.254)
                    PrintableOffsetY = ((PrintDocument3.DefaultPageSettings.PrintableArea.Y) * 0.254)
                    PrintableWidth = ((PrintDocument3.DefaultPageSettings.PrintableArea.Height) * 0.254)
                    PrintableHeight = ((PrintDocument3.DefaultPageSettings.PrintableArea.Width) * 0.254)

                    If Checkズレ修正.Checked = True Then
                        If InStr(mh.Pinsatu, ml.sny) > 0 Or InStr(mh.Pinsatu, ml.snz) > 0 Then
                            PrintableOffsetX = 0
                            PrintableOffsetY = 0
                            PrintableWidth = 420
                            PrintableHeight = 297
                        Else
                            PrintableOffsetX = 5
                            PrintableOffsetY = 5
                            PrintableWidth = 410
                            PrintableHeight = 287
                        End If
                    End If

                    PrintPreviewDialog1.WindowState = System.Windows.Forms.FormWindowState.Maximized
                    PrintDocument3.DocumentName = mh.Komoku(0)
                    PrintPreviewDialog1.Document = PrintDocument3
                    PrintPreviewDialog1.UseAntiAlias = True
                    PrintPreviewDialog1.ShowDialog()
                Else
                    ' Without Check直下率, either the plan page must be ticked, or the N-value list
                    ' together with Check平面図金物. For example, CheckＮ値一覧 alone shows ml.sob, while
                    ' CheckＮ値一覧 with Check平面図金物 goes on.
                    If Check平面図.Checked = False And (CheckＮ値一覧.Checked = False Or (CheckＮ値一覧.Checked = True And Check平面図金物.Checked = False)) Then
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                        MessageBox.Show(ml.sob, ml.ғ, _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Information)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                        Exit Sub
                    Else
                        bt立面改行1 = 1
                        bt立面改行3 = 1
                        bt立面改行4 = 1
                        bt印刷参照通芯 = 1
                        st参照通芯 = 1
                        mh.YukaKukakuHoko = 1
                        bt立面改行2 = 31
                        ' This is the same paper search as the other Tag 3 branch; no match shows
                        ' ml.ΜΉ and ends the handler.
                        For sin = 0 To 用紙選択List.Items.Count - 1
                            If InStr(用紙選択List.Items(sin).ToString, ml.obh) > 0 Then
                                用紙選択List.SelectedIndex = sin
                                GoTo hh119
                            End If
                        Next sin
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                        MessageBox.Show(ml.ΜΉ, ml.ғ, _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Warning)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
                        Exit Sub
hh119:
                        ' The setup matches the Check直下率 branch: scale 1.4, the landscape ml.obh
                        ' paper, the printable area in millimetres, then a maximized modal preview
                        ' of PrintDocument3.
                        PrintPreviewDialog1.PrintPreviewControl.StartPage = 0
                        YousiBairitu = 1.4
                        PrintDocument3.DefaultPageSettings.PaperSize = 用紙選択List.SelectedItem
                        PrintDocument3.DefaultPageSettings.Landscape = True
                        PrintableOffsetX = ((PrintDocument3.DefaultPageSettings.PrintableArea.X) * 0.254)
                        PrintableOffsetY = ((PrintDocument3.DefaultPageSettings.PrintableArea.Y) * 0.254)
                        PrintableWidth = ((PrintDocument3.DefaultPageSettings.PrintableArea.Height) * 0.254)
                        PrintableHeight = ((PrintDocument3.DefaultPageSettings.PrintableArea.Width) * 0.254)

                        If Checkズレ修正.Checked = True Then
                            If InStr(mh.Pinsatu, ml.sny) > 0 Or InStr(mh.Pinsatu, ml.snz) > 0 Then
                                PrintableOffsetX = 0
                                PrintableOffsetY = 0
                                PrintableWidth = 420
                                PrintableHeight = 297
                            Else
                                PrintableOffsetX = 5
                                PrintableOffsetY = 5
                                PrintableWidth = 410
                                PrintableHeight = 287
                            End If
                        End If

                        PrintPreviewDialog1.WindowState = System.Windows.Forms.FormWindowState.Maximized
                        PrintDocument3.DocumentName = mh.Komoku(0)
                        PrintPreviewDialog1.Document = PrintDocument3
                        PrintPreviewDialog1.UseAntiAlias = True
                        PrintPreviewDialog1.ShowInTaskbar = True
                        PrintPreviewDialog1.ShowDialog()
                    End If

                End If


            End If

        Else

            ' Tag 10 closes the form; any other value outside the 1 to 3 range returns without
            ' doing anything.
            If sender.Tag = 10 Then

                Me.Close()
            End If

        End If
        Exit Sub


' Reached only for errors raised before Resume Next took effect, or on the close path; it shows
' ml.obm and ends the handler.
PreviewError:
#Disable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
        MessageBox.Show(ml.obm, ml.ª, _
                                     MessageBoxButtons.OK, _
                                     MessageBoxIcon.Warning, _
                                     MessageBoxDefaultButton.Button1)
#Enable Warning BC42016 ' 暗黙的な型変換 'System.Windows.Forms.DialogResult' から 'String' への変換です。
    End Sub

End Class
