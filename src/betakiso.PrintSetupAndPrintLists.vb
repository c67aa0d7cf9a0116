' Prepares and opens the print panel. A toolbar click handler first checks the save state, the
' current FileName and 体験版Chk. It then asks the user to confirm wherever stored row values
' disagree with the bearing-capacity or horizontal-load inputs on maincad. Next it resets the
' print options and fills the printer choices. Along the way, betakisolist copies the four Beta
' tables wholesale into their Print lists, and each table with any non-empty row is then rewritten
' so those rows sit packed at the front. A successful run ends with MenuStrip1 and TabControl1
' disabled and Panel印刷 shown, and the error handler reverses that.
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each Exit Sub before the call to betakisolist leaves the Print lists, the menu, the tabs and
    ''' Panel印刷 as they were. An Exit Sub after that call has already overwritten the Print lists,
    ''' though Panel印刷 is still hidden.
    ''' </summary>
    Private Sub BasicCreaterToolButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' block部材No0 holds the index of the last row packed into a Print list; it is reset to -1
        ' before each table is packed.
        Dim i, p, block部材No0 As Integer
        Dim n As Integer
        Dim killDATE As String
        block部材No0 = 0
        n = 0
        p = 0
        killDATE = ""

        ' Any runtime error from here on jumps to ERR_SYORI, which hides Panel印刷 and re-enables
        ' the menu and tabs.
        On Error GoTo ERR_SYORI

        If (HozonCHK Or ベタ基礎登録Chk) Then
            MessageBox.Show(ml.pbw, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The Then branch is empty on purpose: a FileName equal to any listed ml value falls
        ' through, and any other name shows a warning and stops.
        If (FileName = ml.npf Or FileName = ml.npg) Or _
            (FileName = ml.tqu) Or _
            (FileName = ml.nph Or FileName = ml.npi Or FileName = ml.npj Or FileName = ml.npk) Or _
            (FileName = ml.npl Or FileName = ml.npm Or FileName = ml.npn Or FileName = ml.npo Or FileName = ml.npp Or FileName = ml.npq) Then

        Else
            MessageBox.Show(ml.pbu, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub

        End If

        ' Printing continues only when 体験版Chk is True.
        If 体験版Chk = False Then
            MessageBox.Show(ml.pbv, ml.µр, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' With KeisanHoho 11 and 建物重量選択Chk set, the 地耐力 text boxes are the reference. Otherwise
        ' the 簡地耐力 boxes are used.
        If KeisanHoho = 11 And 建物重量選択Chk = True Then
            ' With Kaidate 0 only column 3 is compared with the 平家 value. With Kaidate 1, column 3
            ' is compared with その他 and column 4 with 平家. Any other Kaidate skips the check.
            If Kaidate = 0 Then

                For i = 0 To 5
                    ' A row triggers the question only when both values are above zero and differ.
                    ' For example, a stored "30" against an input of "20" asks, while a blank
                    ' input gives Val 0 and never asks.
                    If (Val(Beta接地圧(i, 3)) > 0 And Val(maincad.Text地耐力上屋平家.Text) > 0) And Val(Beta接地圧(i, 3)) <> Val(maincad.Text地耐力上屋平家.Text) Then
                        ' OK moves on past this table, so the question appears at most once per
                        ' table. Cancel, or closing the box, ends the handler.
                        If MessageBox.Show(ml.msg接地圧地耐力確認, ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
                        Exit For
                    End If
                Next

            Else

                If Kaidate = 1 Then
                    For i = 0 To 5
                        If ((Val(Beta接地圧(i, 3)) > 0 And Val(maincad.Text地耐力上屋その他.Text) > 0) And Val(Beta接地圧(i, 3)) <> Val(maincad.Text地耐力上屋その他.Text)) Or _
                           ((Val(Beta接地圧(i, 4)) > 0 And Val(maincad.Text地耐力上屋平家.Text) > 0) And Val(Beta接地圧(i, 4)) <> Val(maincad.Text地耐力上屋平家.Text)) Then
                            If MessageBox.Show(ml.msg接地圧地耐力確認, ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
                            Exit For
                        End If
                    Next


                End If
            End If
        Else
            If Kaidate = 0 Then

                For i = 0 To 5
                    If (Val(Beta接地圧(i, 3)) > 0 And Val(maincad.Text簡地耐力上屋平家.Text) > 0) And Val(Beta接地圧(i, 3)) <> Val(maincad.Text簡地耐力上屋平家.Text) Then
                        If MessageBox.Show(ml.msg接地圧簡地耐力確認, ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
                        Exit For
                    End If
                Next

            Else

                If Kaidate = 1 Then
                    For i = 0 To 5
                        If ((Val(Beta接地圧(i, 3)) > 0 And Val(maincad.Text簡地耐力上屋その他.Text) > 0) And Val(Beta接地圧(i, 3)) <> Val(maincad.Text簡地耐力上屋その他.Text)) Or _
                           ((Val(Beta接地圧(i, 4)) > 0 And Val(maincad.Text簡地耐力上屋平家.Text) > 0) And Val(Beta接地圧(i, 4)) <> Val(maincad.Text簡地耐力上屋平家.Text)) Then
                            If MessageBox.Show(ml.msg接地圧簡地耐力確認, ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
                            Exit For
                        End If
                    Next


                End If
            End If
        End If

        For i = 0 To 5

            ' Only rows whose column 2 equals ml.mxc are compared against the horizontal load in
            ' Beta水平荷重(63).
            If Beta接地圧(i, 2) = ml.mxc And Val(Beta水平荷重(63)) > 0 And Val(Beta接地圧(i, 11)) > 0 And Val(Beta水平荷重(63)) <> Val(Beta接地圧(i, 11)) Then
                If MessageBox.Show(ml.msg接地圧水平荷重確認, ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
                Exit For
            End If

        Next

        ' The Print lists are filled here, before the slab and beam checks, so a Cancel further
        ' down leaves them already overwritten.
        Call betakisolist()

        ' The slab check is stricter than the 接地圧 check: a non-zero column 9 passes only if it
        ' equals one of the two non-zero inputs. With inputs 20 and 30, a slab value of 25 asks,
        ' and a value of 30 does not. When both inputs are 0, any non-zero slab value asks.
        If KeisanHoho = 11 And 建物重量選択Chk = True Then
            For i = 0 To 9
                If (Val(Betaスラブ(i, 9)) > 0) Then
                    If (Val(maincad.Text地耐力上屋その他.Text) > 0 And Val(Betaスラブ(i, 9)) = Val(maincad.Text地耐力上屋その他.Text)) Then

                    ElseIf (Val(maincad.Text地耐力上屋平家.Text) > 0 And Val(Betaスラブ(i, 9)) = Val(maincad.Text地耐力上屋平家.Text)) Then
                    Else
                        If MessageBox.Show(ml.msgスラブ地耐力確認, ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
                        Exit For
                    End If

                End If
            Next
        Else
            For i = 0 To 9
                If (Val(Betaスラブ(i, 9)) > 0) Then
                    If (Val(maincad.Text簡地耐力上屋その他.Text) > 0 And Val(Betaスラブ(i, 9)) = Val(maincad.Text簡地耐力上屋その他.Text)) Then

                    ElseIf (Val(maincad.Text簡地耐力上屋平家.Text) > 0 And Val(Betaスラブ(i, 9)) = Val(maincad.Text簡地耐力上屋平家.Text)) Then

                    Else
                        If MessageBox.Show(ml.msgスラブ地耐力確認, ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
                        Exit For
                    End If

                End If
            Next
        End If


        For i = 0 To 9

            ' Slab rows flagged with ml.mxc in column 8 have column 10 compared against
            ' Beta水平荷重(63).
            If Betaスラブ(i, 8) = ml.mxc And Val(Beta水平荷重(63)) > 0 And Val(Betaスラブ(i, 10)) > 0 And Val(Beta水平荷重(63)) <> Val(Betaスラブ(i, 10)) Then
                If MessageBox.Show(ml.msgスラブ水平荷重確認, ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
                Exit For
            End If

        Next


        If KeisanHoho = 11 And 建物重量選択Chk = True Then
            For i = 0 To 9
                ' Beam rows are checked only while Radio基礎梁状態A is unchecked, and the radio state
                ' is re-read for each row.
                If Radio基礎梁状態A.Checked = False Then
                    If (Val(Beta基礎梁(i, 7)) > 0) Then
                        ' Beam column 7 is matched against the 無 text boxes rather than the ones
                        ' used for slabs.
                        If (Val(maincad.Text地耐力上屋平家無.Text) > 0 And Val(Beta基礎梁(i, 7)) = Val(maincad.Text地耐力上屋平家無.Text)) Then

                        ElseIf (Val(maincad.Text地耐力上屋その他無.Text) > 0 And Val(Beta基礎梁(i, 7)) = Val(maincad.Text地耐力上屋その他無.Text)) Then

                        Else
                            If MessageBox.Show(ml.tty, ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
                            Exit For
                        End If

                    End If
                End If
            Next
        Else
            For i = 0 To 9
                If Radio基礎梁状態A.Checked = False Then
                    If (Val(Beta基礎梁(i, 7)) > 0) Then
                        If (Val(maincad.Text簡地耐力上屋平家無.Text) > 0 And Val(Beta基礎梁(i, 7)) = Val(maincad.Text簡地耐力上屋平家無.Text)) Then

                        ElseIf (Val(maincad.Text簡地耐力上屋その他無.Text) > 0 And Val(Beta基礎梁(i, 7)) = Val(maincad.Text簡地耐力上屋その他無.Text)) Then

                        Else
                            If MessageBox.Show(ml.tty, ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
                            Exit For
                        End If

                    End If
                End If
            Next
        End If


        For i = 0 To 9

            ' Beam rows flagged with ml.mxc in column 12 have column 14 compared against
            ' Beta水平荷重(63).
            If Beta基礎梁(i, 12) = ml.mxc And Val(Beta水平荷重(63)) > 0 And Val(Beta基礎梁(i, 14)) > 0 And Val(Beta水平荷重(63)) <> Val(Beta基礎梁(i, 14)) Then
                If MessageBox.Show(ml.msg基礎梁水平荷重確認, ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
                Exit For
            End If

        Next

        ' The print options are reset to the same defaults every time the panel is opened.
        Radio表示印刷.Checked = True
        PrintPreviewDialog1.Icon = Me.Icon
        Checkベタ基礎頁印刷.Checked = True
        ベタ基礎印刷頁有 = True
        Radio表示プレビュー.Checked = True
        Radio単頁印刷.Checked = True
        GroupBox103.Visible = False
        Numeric部数.Text = ml.部数初期値
        プリンター列挙List.Items.Clear()
        プリンター選択Combo.Items.Clear()

        Dim pkname, defPrinter As String
        Dim item As Object

        ' InstalledPrinters yields printer names as strings. They are gathered in the list, copied
        ' into the combo, and the list is cleared again once the selection is set.
        For Each pkname In Printing.PrinterSettings.InstalledPrinters
            プリンター列挙List.Items.Add(pkname)
        Next

        If プリンター列挙List.Items.Count > 0 Then

            For i = 0 To (プリンター列挙List.Items.Count - 1)
                item = プリンター列挙List.Items(i).ToString

                プリンター選択Combo.Items.Add(item)
            Next

        End If

        Call tag()

        ' A non-empty KankyoSettei(60) wins over the system default printer. 給紙選択Combo always
        ' takes KankyoSettei(401), even when that is empty.
        Pinsatu = KankyoSettei(60)
        Pinsatu2 = KankyoSettei(401)
        ' A new PrintDocument starts with the system default printer, so its PrinterName provides
        ' the fallback selection.
        Dim PDdocument As New PrintDocument()
        defPrinter = PDdocument.PrinterSettings.PrinterName
        If Pinsatu = "" Then
            If defPrinter <> "" Then プリンター選択Combo.Text = defPrinter
        Else
            プリンター選択Combo.Text = Pinsatu
        End If
        給紙選択Combo.Text = Pinsatu2

        プリンター列挙List.Items.Clear()

        ベタ基礎印刷Chk = True
        Checkベタ基礎表紙.Checked = True
        Checkベタ基礎面積長さ.Checked = True

        ' The checkbox is disabled when both weight inputs read as 0. This code only ever disables
        ' it and never re-enables it.
        If KeisanHoho = 11 And 建物重量選択Chk = True Then
            If Val(maincad.Text地耐力平家.Text) = 0 And Val(maincad.Text地耐力その他.Text) = 0 Then
                Checkベタ基礎建物重量.Checked = False
                Checkベタ基礎建物重量.Enabled = False
            Else
                Checkベタ基礎建物重量.Checked = True
            End If
        ElseIf KeisanHoho = 11 Or KeisanHoho = 12 Then
            If Val(maincad.Text簡地耐力平家.Text) = 0 And Val(maincad.Text簡地耐力その他.Text) = 0 Then
                Checkベタ基礎建物重量.Checked = False
                Checkベタ基礎建物重量.Enabled = False
            Else
                Checkベタ基礎建物重量.Checked = True
            End If
        Else
            Checkベタ基礎建物重量.Checked = False
            Checkベタ基礎建物重量.Enabled = False
        End If

        ' A non-positive or non-numeric LabelＰeR層 turns the 層せん断力 page off and disables its
        ' checkbox.
        If Val(maincad.LabelＰeR層.Text) > 0 Then
            Checkベタ基礎層せん断力.Checked = True
        Else
            Checkベタ基礎層せん断力.Checked = False
            Checkベタ基礎層せん断力.Enabled = False
        End If

        ' The loop exits early at the first row whose column 0 is non-empty. If all seven rows are
        ' empty, the checkbox is disabled at i = 6, and the finished For leaves i at 7.
        For i = 0 To 6
            If Beta接地圧(i, 0) <> "" Then
                Exit For
            End If
            If i = 6 Then
                Checkベタ基礎接地圧算定.Checked = False
                Checkベタ基礎接地圧算定.Enabled = False
            End If
        Next

        ' i <= 6 therefore means some row has data. For example, a first non-empty row 3 leaves i
        ' = 3.
        If i <= 6 Then
            Checkベタ基礎接地圧算定.Checked = True

            block部材No0 = -1


            ' Print接地圧List is blanked first, so rows left over from an earlier print cannot remain after
            ' the packed rows.
            For n = 0 To 6
                For p = 0 To 29
                    Print接地圧List(n, p) = ""
                Next
            Next

            ' Non-empty rows are packed to the front of Print接地圧List in their original order. block部材No0
            ' starts at -1, so the first copied row lands at 0: if only rows 1 and 4 have data,
            ' they become Print接地圧List(0, *) and Print接地圧List(1, *).
            For n = 0 To 6
                If Beta接地圧(n, 0) <> "" Then
                    block部材No0 = block部材No0 + 1
                    For p = 0 To 29
                        Print接地圧List(block部材No0, p) = Beta接地圧(n, p)
                    Next
                End If
            Next

        End If

        ' The horizontal-load page depends only on whether Beta水平荷重(63) is an empty string.
        If Beta水平荷重(63) = "" Then
            Checkベタ基礎水平荷重算定.Checked = False
            Checkベタ基礎水平荷重算定.Enabled = False
        Else
            Checkベタ基礎水平荷重算定.Checked = True
        End If

        ' The same detection runs over ten rows, so i ends at 10 when every slab row is empty.
        For i = 0 To 9
            If Betaスラブ(i, 0) <> "" Then
                Exit For
            End If
            If i = 9 Then
                Checkベタ基礎基礎スラブ算定.Checked = False
                Checkベタ基礎基礎スラブ算定.Enabled = False
            End If
        Next

        If i <= 9 Then
            Checkベタ基礎基礎スラブ算定.Checked = True

            block部材No0 = -1


            For n = 0 To 9
                For p = 0 To 69
                    PrintスラブList(n, p) = ""
                Next
            Next

            ' Slab rows are packed to the front of PrintスラブList the same way, 70 columns each.
            For n = 0 To 9
                If Betaスラブ(n, 0) <> "" Then
                    block部材No0 = block部材No0 + 1
                    For p = 0 To 69
                        PrintスラブList(block部材No0, p) = Betaスラブ(n, p)
                    Next
                End If
            Next

        End If

        ' The beam table uses the same detection, and i = 10 means it has no rows.
        For i = 0 To 9
            If Beta基礎梁(i, 0) <> "" Then
                Exit For
            End If
            If i = 9 Then
                Checkベタ基礎基礎梁算定.Checked = False
                Checkベタ基礎基礎梁算定.Enabled = False
            End If
        Next

        If i <= 9 Then
            Checkベタ基礎基礎梁算定.Checked = True

            block部材No0 = -1


            For n = 0 To 9
                For p = 0 To 89
                    Print基礎梁List(n, p) = ""
                Next
            Next

            ' Beam rows are packed to the front of Print基礎梁List, 90 columns each.
            For n = 0 To 9
                If Beta基礎梁(n, 0) <> "" Then
                    block部材No0 = block部材No0 + 1
                    For p = 0 To 89
                        Print基礎梁List(block部材No0, p) = Beta基礎梁(n, p)
                    Next
                End If
            Next

        End If

        ' The same detection is run over Beta人通口.
        For i = 0 To 9
            If Beta人通口(i, 0) <> "" Then
                Exit For
            End If
            If i = 9 Then
                Checkベタ基礎人通口算定.Checked = False
                Checkベタ基礎人通口算定.Enabled = False
            End If
        Next

        If i <= 9 Then
            Checkベタ基礎人通口算定.Checked = True

            block部材No0 = -1


            For n = 0 To 9
                For p = 0 To 69
                    Print人通口List(n, p) = ""
                Next
            Next

            ' Rows are packed to the front of Print人通口List, 70 columns each.
            For n = 0 To 9
                If Beta人通口(n, 0) <> "" Then
                    block部材No0 = block部材No0 + 1
                    For p = 0 To 69
                        Print人通口List(block部材No0, p) = Beta人通口(n, p)
                    Next
                End If
            Next

        End If

        ' The menu and tabs stay disabled while Panel印刷 is open. ERR_SYORI is the only place in
        ' this handler that re-enables them.
        Buttonベタ基礎印刷全選択.Text = ml.mzm
        MenuStrip1.Enabled = False
        TabControl1.Enabled = False
        Panel印刷.Visible = True

        Exit Sub

' The handler restores the menu and tabs and hides Panel印刷, whichever step failed.
ERR_SYORI:
        MessageBox.Show(ml.pby, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        Panel印刷.Visible = False
        MenuStrip1.Enabled = True
        TabControl1.Enabled = True
        Exit Sub

    End Sub

    ''' <summary>
    ''' Copies the four stored tables into the lists that the print pages read, which have the
    ''' same shapes: Beta接地圧 into Print接地圧List, Betaスラブ into PrintスラブList, Beta基礎梁 into Print基礎梁List and Beta人通口 into Print人通口List.
    ''' </summary>
    Private Sub betakisolist()
        ' Array.Copy on these multidimensional arrays copies the destination's total Length in
        ' row-major order. With equal shapes, each cell therefore lands at the same indexes.
        Array.Copy(Beta接地圧, Print接地圧List, Print接地圧List.Length)
        Array.Copy(Betaスラブ, PrintスラブList, PrintスラブList.Length)
        Array.Copy(Beta基礎梁, Print基礎梁List, Print基礎梁List.Length)
        Array.Copy(Beta人通口, Print人通口List, Print人通口List.Length)
    End Sub

End Class
