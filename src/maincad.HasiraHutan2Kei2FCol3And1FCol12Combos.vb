' Drives three chains of column picker combos, two for the 柱負担２径１階 set (numbers 1 and 2) and one
' for the 柱負担２径２階 set (number 3), where each chain runs in the order 規格, then 樹種, then 等級.
' Choosing a 規格 fills the 樹種 and 等級 lists with slices of the HasiraKyodo table that lie between
' marker entries. Choosing a 樹種 blanks the grade and every result label. Choosing a 等級 joins the
' three texts into a key, finds the first HasiraKyodo entry containing it, and shows the text
' after that entry's fourth separator in the 強度 label. The handlers only read HasiraKyodo, so it
' must be filled and indexable from 0 to 380 before any of them fires.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the species and grade lists for chain 3 from the chosen 規格, and wipes everything
    ''' that depended on the previous choice.
    ''' </summary>
    Private Sub Combo柱負担２径２階規格3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担２径２階規格3.SelectedIndexChanged


        '柱の樹種等級の選択肢


        Dim i, j, Saisyo, Saidai, Count As Integer


        ' Both lists are cleared first because the branches below only Add, so without this, items
        ' from an earlier 規格 would pile up.
        Combo柱負担２径２階樹種3.Items.Clear()

        Combo柱負担２径２階等級3.Items.Clear()

        Combo柱負担２径２階樹種3.Text = ""

        Combo柱負担２径２階等級3.Text = ""

        Label柱負担２径２階強度3.Text = ""

        Label柱負担２径２階小径3.Text = ""

        Label柱負担２径２階l52703.Text = ""

        Label柱負担２径２階l8663.Text = ""

        Label柱負担２径２階WdAe3.Text = ""

        Label柱負担２径２階座屈3.Text = ""

        Label柱負担２径２階細長比3.Text = ""

        Label柱負担２径２階小径3.BackColor = Color.FromKnownColor(KnownColor.Window)

        ' An empty 規格, or one that matches none of the five branches, leaves both lists empty
        ' after the clears above.
        If Combo柱負担２径２階規格3.Text = "" Then

        ElseIf Combo柱負担２径２階規格3.Text = ma.ml.ndo() Then


            ' Finds the three marker rows by a full scan with no early exit, so a marker that
            ' occurs twice takes its last index, and a missing one leaves its variable at the
            ' Integer default of 0.
            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.ndp() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.ndq() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.ndr() Then
                    Count = i
                End If
            Next

            ' The bounds are exclusive, so the marker rows themselves are never offered; with
            ' Saisyo = 10 and Saidai = 20, rows 11 to 19 become nine species items, and if Saidai
            ' is not above Saisyo + 1 the loop adds nothing.
            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径２階樹種3.Items.Add(HasiraKyodo(j))
            Next

            ' The trailing blank item lets the user pick an empty value, which the 等級 handler
            ' treats as a reason to stop with its results cleared.
            Combo柱負担２径２階樹種3.Items.Add("")

            ' Grades come from the rows strictly between the second and third markers; with Saidai
            ' = 20 and Count = 30, rows 21 to 29 are added.
            For j = Saidai + 1 To Count - 1

                Combo柱負担２径２階等級3.Items.Add(HasiraKyodo(j))
            Next
            Combo柱負担２径２階等級3.Items.Add("")


        ElseIf Combo柱負担２径２階規格3.Text = ma.ml.nds() Then

            ' Same slicing as the branch above, but bounded by this 規格's own marker triple, so
            ' each 規格 draws on a separate region of HasiraKyodo.
            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.ndt() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.ndu() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.ndv() Then
                    Count = i
                End If
            Next

            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径２階樹種3.Items.Add(HasiraKyodo(j))
            Next

            Combo柱負担２径２階樹種3.Items.Add("")

            For j = Saidai + 1 To Count - 1

                Combo柱負担２径２階等級3.Items.Add(HasiraKyodo(j))
            Next
            Combo柱負担２径２階等級3.Items.Add("")

        ElseIf Combo柱負担２径２階規格3.Text = ma.ml.nay() Then


            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.ndw() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.ndx() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.ndy() Then
                    Count = i
                End If
            Next

            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径２階樹種3.Items.Add(HasiraKyodo(j))
            Next

            Combo柱負担２径２階樹種3.Items.Add("")

            For j = Saidai + 1 To Count - 1

                Combo柱負担２径２階等級3.Items.Add(HasiraKyodo(j))
            Next
            Combo柱負担２径２階等級3.Items.Add("")


        ElseIf Combo柱負担２径２階規格3.Text = ma.ml.ndz() Then


            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.nea() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.neb() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.nec() Then
                    Count = i
                End If
            Next

            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径２階樹種3.Items.Add(HasiraKyodo(j))
            Next

            Combo柱負担２径２階樹種3.Items.Add("")

            For j = Saidai + 1 To Count - 1

                Combo柱負担２径２階等級3.Items.Add(HasiraKyodo(j))
            Next
            Combo柱負担２径２階等級3.Items.Add("")

        ElseIf Combo柱負担２径２階規格3.Text = ma.ml.ned() Then

            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.nee() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.nef() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.neg() Then
                    Count = i
                End If
            Next

            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径２階樹種3.Items.Add(HasiraKyodo(j))
            Next

            Combo柱負担２径２階樹種3.Items.Add("")

            For j = Saidai + 1 To Count - 1

                Combo柱負担２径２階等級3.Items.Add(HasiraKyodo(j))
            Next
            Combo柱負担２径２階等級3.Items.Add("")

        End If

    End Sub


    ''' <summary>
    ''' A new species makes any shown strength stale, so the grade text and all result labels are
    ''' blanked; the grade list is kept because it depends only on 規格.
    ''' </summary>
    Private Sub Combo柱負担２径２階樹種3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担２径２階樹種3.SelectedIndexChanged


        Combo柱負担２径２階等級3.Text = ""
        Label柱負担２径２階強度3.Text = ""
        Label柱負担２径２階小径3.Text = ""
        Label柱負担２径２階l52703.Text = ""
        Label柱負担２径２階l8663.Text = ""
        Label柱負担２径２階WdAe3.Text = ""
        Label柱負担２径２階座屈3.Text = ""
        Label柱負担２径２階細長比3.Text = ""
        Label柱負担２径２階小径3.BackColor = Color.FromKnownColor(KnownColor.Window)
    End Sub


    ''' <summary>
    ''' Looks up the strength for chain 3's 規格 + 樹種 + 等級 combination and writes it to 強度3, or writes
    ''' ml.nasi4 when no row matches.
    ''' </summary>
    Private Sub Combo柱負担２径２階等級3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担２径２階等級3.SelectedIndexChanged

        Dim i, j As Integer
        Dim Sikibetu As String = ""

        Dim BunkaiString As String = ""

        i = 0
        j = 0



        ' Results are cleared before the guards, so an early exit still leaves no old value on
        ' screen.
        Label柱負担２径２階強度3.Text = ""
        Label柱負担２径２階小径3.Text = ""

        Label柱負担２径２階小径3.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担２径２階l52703.Text = ""
        Label柱負担２径２階l8663.Text = ""
        Label柱負担２径２階WdAe3.Text = ""
        Label柱負担２径２階座屈3.Text = ""
        Label柱負担２径２階細長比3.Text = ""

        ' A blank grade, such as the trailing empty item, ends the lookup with all results
        ' cleared.
        If Combo柱負担２径２階等級3.Text = "" Then
            Exit Sub
        End If

        ' The key is built from all three texts, so a lookup with any of them blank is skipped.
        If Combo柱負担２径２階規格3.Text = "" Or Combo柱負担２径２階樹種3.Text = "" Then
            Exit Sub
        End If

        ' The parts are joined with no separator, so 規格 "A", 樹種 "B" and 等級 "C" give the key "ABC".
        Sikibetu = Combo柱負担２径２階規格3.Text + Combo柱負担２径２階樹種3.Text + Combo柱負担２径２階等級3.Text

        ' InStr is 1-based and returns 0 when the key is absent, so > 0 means the key appears
        ' anywhere in the row, and Exit Sub below makes the first such row in index order win.
        For i = 0 To 380
            If InStr(HasiraKyodo(i), Sikibetu) > 0 Then
                BunkaiString = HasiraKyodo(i)
                ' Each pass keeps the text from one character after the first separator onward, so
                ' a row laid out as f1 s f2 s f3 s f4 s f5 is reduced to f5 after four passes. If
                ' no separator is left, InStr gives 0, Mid starts at 1, and the string is
                ' unchanged.
                For j = 1 To 4
                    BunkaiString = Mid(BunkaiString, InStr(BunkaiString, ml.Kt5Setteikoumoku7) + 1)
                Next

                ' Trim removes spaces around the extracted field before it is shown.
                Label柱負担２径２階強度3.Text = Trim(BunkaiString)

                Exit Sub
            End If
        Next


        ' Reached only when no row contains the key, because a match exits the method above.
        Label柱負担２径２階強度3.Text = ml.nasi4


    End Sub


    ''' <summary>
    ''' Chain 1 counterpart of the chain 3 規格 handler. It uses the same five 規格 branches and marker
    ''' triples, and fills 樹種1 and 等級1 instead.
    ''' </summary>
    Private Sub Combo柱負担２径１階規格1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担２径１階規格1.SelectedIndexChanged

        '柱の樹種等級の選択肢


        Dim i, j, Saisyo, Saidai, Count As Integer


        ' The lists must be cleared before the Adds below, or choices from the previous 規格 would
        ' remain.
        Combo柱負担２径１階樹種1.Items.Clear()

        Combo柱負担２径１階等級1.Items.Clear()

        Combo柱負担２径１階樹種1.Text = ""

        Combo柱負担２径１階等級1.Text = ""
        Label柱負担２径１階強度1.Text = ""
        Label柱負担２径１階小径1.Text = ""

        Label柱負担２径１階l52701.Text = ""
        Label柱負担２径１階l8661.Text = ""
        Label柱負担２径１階WdAe1.Text = ""
        Label柱負担２径１階座屈1.Text = ""
        Label柱負担２径１階細長比1.Text = ""

        Label柱負担２径１階小径1.BackColor = Color.FromKnownColor(KnownColor.Window)

        If Combo柱負担２径１階規格1.Text = "" Then

        ElseIf Combo柱負担２径１階規格1.Text = ma.ml.ndo() Then


            ' Full scan with the last occurrence winning. An absent marker stays 0, which changes
            ' the slice bounds computed below.
            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.ndp() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.ndq() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.ndr() Then
                    Count = i
                End If
            Next

            ' Species rows lie strictly between the first two markers; with Saisyo = 5 and Saidai
            ' = 8, rows 6 and 7 are added.
            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径１階樹種1.Items.Add(HasiraKyodo(j))
            Next

            ' The blank entry lets the user return the species to empty.
            Combo柱負担２径１階樹種1.Items.Add("")

            ' Grades lie strictly between the second and third markers, with the markers
            ' themselves excluded.
            For j = Saidai + 1 To Count - 1

                Combo柱負担２径１階等級1.Items.Add(HasiraKyodo(j))
            Next
            Combo柱負担２径１階等級1.Items.Add("")


        ElseIf Combo柱負担２径１階規格1.Text = ma.ml.nds() Then

            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.ndt() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.ndu() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.ndv() Then
                    Count = i
                End If
            Next

            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径１階樹種1.Items.Add(HasiraKyodo(j))
            Next

            Combo柱負担２径１階樹種1.Items.Add("")

            For j = Saidai + 1 To Count - 1

                Combo柱負担２径１階等級1.Items.Add(HasiraKyodo(j))
            Next
            Combo柱負担２径１階等級1.Items.Add("")

        ElseIf Combo柱負担２径１階規格1.Text = ma.ml.nay() Then


            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.ndw() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.ndx() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.ndy() Then
                    Count = i
                End If
            Next

            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径１階樹種1.Items.Add(HasiraKyodo(j))
            Next

            Combo柱負担２径１階樹種1.Items.Add("")

            For j = Saidai + 1 To Count - 1

                Combo柱負担２径１階等級1.Items.Add(HasiraKyodo(j))
            Next
            Combo柱負担２径１階等級1.Items.Add("")


        ElseIf Combo柱負担２径１階規格1.Text = ma.ml.ndz() Then


            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.nea() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.neb() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.nec() Then
                    Count = i
                End If
            Next

            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径１階樹種1.Items.Add(HasiraKyodo(j))
            Next

            Combo柱負担２径１階樹種1.Items.Add("")

            For j = Saidai + 1 To Count - 1

                Combo柱負担２径１階等級1.Items.Add(HasiraKyodo(j))
            Next
            Combo柱負担２径１階等級1.Items.Add("")

        ElseIf Combo柱負担２径１階規格1.Text = ma.ml.ned() Then

            ' The last branch follows the same pattern with the fifth marker triple. A 規格 matching
            ' none of the branches leaves both lists empty.
            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.nee() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.nef() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.neg() Then
                    Count = i
                End If
            Next

            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径１階樹種1.Items.Add(HasiraKyodo(j))
            Next

            Combo柱負担２径１階樹種1.Items.Add("")

            For j = Saidai + 1 To Count - 1

                Combo柱負担２径１階等級1.Items.Add(HasiraKyodo(j))
            Next
            Combo柱負担２径１階等級1.Items.Add("")
        End If

    End Sub

    ''' <summary>
    ''' Clears chain 1's grade text and all results when the species changes. The grade list stays
    ''' as the 規格 handler loaded it.
    ''' </summary>
    Private Sub Combo柱負担２径１階樹種1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担２径１階樹種1.SelectedIndexChanged


        Combo柱負担２径１階等級1.Text = ""
        Label柱負担２径１階強度1.Text = ""
        Label柱負担２径１階小径1.Text = ""
        Label柱負担２径１階l52701.Text = ""
        Label柱負担２径１階l8661.Text = ""
        Label柱負担２径１階WdAe1.Text = ""
        Label柱負担２径１階座屈1.Text = ""
        Label柱負担２径１階細長比1.Text = ""

        Label柱負担２径１階小径1.BackColor = Color.FromKnownColor(KnownColor.Window)



    End Sub

    ''' <summary>
    ''' Chain 1 strength lookup, working the same way as the chain 3 lookup but on 規格1, 樹種1 and 等級1.
    ''' </summary>
    Private Sub Combo柱負担２径１階等級1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担２径１階等級1.SelectedIndexChanged

        Dim i, j As Integer
        Dim Sikibetu As String = ""

        Dim BunkaiString As String = ""

        i = 0
        j = 0

        ' Clearing first means every exit path below leaves stale results hidden.
        Label柱負担２径１階強度1.Text = ""
        Label柱負担２径１階小径1.Text = ""

        Label柱負担２径１階小径1.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担２径１階l52701.Text = ""
        Label柱負担２径１階l8661.Text = ""
        Label柱負担２径１階WdAe1.Text = ""
        Label柱負担２径１階座屈1.Text = ""
        Label柱負担２径１階細長比1.Text = ""

        ' The trailing blank grade item takes this path.
        If Combo柱負担２径１階等級1.Text = "" Then
            Exit Sub
        End If

        ' All three parts are needed to form the lookup key.
        If Combo柱負担２径１階規格1.Text = "" Or Combo柱負担２径１階樹種1.Text = "" Then
            Exit Sub
        End If

        Sikibetu = Combo柱負担２径１階規格1.Text + Combo柱負担２径１階樹種1.Text + Combo柱負担２径１階等級1.Text

        ' Substring match over rows 0 to 380, where the first row containing the key is the one
        ' used.
        For i = 0 To 380
            If InStr(HasiraKyodo(i), Sikibetu) > 0 Then
                BunkaiString = HasiraKyodo(i)
                ' Four cuts remove everything up to and including the fourth separator, so the
                ' fifth field and anything after it remain.
                For j = 1 To 4
                    BunkaiString = Mid(BunkaiString, InStr(BunkaiString, ml.Kt5Setteikoumoku7) + 1)
                Next

                Label柱負担２径１階強度1.Text = Trim(BunkaiString)

                Exit Sub
            End If
        Next


        ' Shown only when no row contains the key.
        Label柱負担２径１階強度1.Text = ml.nasi4

    End Sub

    ''' <summary>
    ''' Chain 2 counterpart of the 規格 handler, filling 樹種2 and 等級2 from the same HasiraKyodo slices.
    ''' </summary>
    Private Sub Combo柱負担２径１階規格2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担２径１階規格2.SelectedIndexChanged


        '柱の樹種等級の選択肢


        Dim i, j, Saisyo, Saidai, Count As Integer


        ' Clearing before Add stops the lists from keeping items from an earlier 規格.
        Combo柱負担２径１階樹種2.Items.Clear()

        Combo柱負担２径１階等級2.Items.Clear()

        Combo柱負担２径１階樹種2.Text = ""

        Combo柱負担２径１階等級2.Text = ""

        Label柱負担２径１階強度2.Text = ""

        Label柱負担２径１階小径2.Text = ""

        Label柱負担２径１階l52702.Text = ""
        Label柱負担２径１階l8662.Text = ""
        Label柱負担２径１階WdAe2.Text = ""
        Label柱負担２径１階座屈2.Text = ""
        Label柱負担２径１階細長比2.Text = ""

        Label柱負担２径１階小径2.BackColor = Color.FromKnownColor(KnownColor.Window)

        If Combo柱負担２径１階規格2.Text = "" Then

        ElseIf Combo柱負担２径１階規格2.Text = ma.ml.ndo() Then


            ' Marker positions come from a full scan, so duplicates resolve to the last index and
            ' missing markers to 0.
            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.ndp() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.ndq() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.ndr() Then
                    Count = i
                End If
            Next

            ' Exclusive bounds mean only the rows between the markers become species items.
            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径１階樹種2.Items.Add(HasiraKyodo(j))
            Next

            ' The trailing blank item allows clearing the species choice.
            Combo柱負担２径１階樹種2.Items.Add("")

            ' Grade rows sit between the second and third markers, so Saidai = 40 and Count = 43
            ' add rows 41 and 42.
            For j = Saidai + 1 To Count - 1

                Combo柱負担２径１階等級2.Items.Add(HasiraKyodo(j))
            Next
            Combo柱負担２径１階等級2.Items.Add("")


        ElseIf Combo柱負担２径１階規格2.Text = ma.ml.nds() Then

            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.ndt() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.ndu() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.ndv() Then
                    Count = i
                End If
            Next

            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径１階樹種2.Items.Add(HasiraKyodo(j))
            Next

            Combo柱負担２径１階樹種2.Items.Add("")

            For j = Saidai + 1 To Count - 1

                Combo柱負担２径１階等級2.Items.Add(HasiraKyodo(j))
            Next
            Combo柱負担２径１階等級2.Items.Add("")

        ElseIf Combo柱負担２径１階規格2.Text = ma.ml.nay() Then


            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.ndw() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.ndx() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.ndy() Then
                    Count = i
                End If
            Next

            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径１階樹種2.Items.Add(HasiraKyodo(j))
            Next

            Combo柱負担２径１階樹種2.Items.Add("")

            For j = Saidai + 1 To Count - 1

                Combo柱負担２径１階等級2.Items.Add(HasiraKyodo(j))
            Next
            Combo柱負担２径１階等級2.Items.Add("")


        ElseIf Combo柱負担２径１階規格2.Text = ma.ml.ndz() Then


            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.nea() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.neb() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.nec() Then
                    Count = i
                End If
            Next

            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径１階樹種2.Items.Add(HasiraKyodo(j))
            Next

            Combo柱負担２径１階樹種2.Items.Add("")

            For j = Saidai + 1 To Count - 1

                Combo柱負担２径１階等級2.Items.Add(HasiraKyodo(j))
            Next
            Combo柱負担２径１階等級2.Items.Add("")

        ElseIf Combo柱負担２径１階規格2.Text = ma.ml.ned() Then

            ' The fifth 規格 branch uses its own marker triple. Any other 規格 text adds nothing.
            For i = 0 To 380
                If HasiraKyodo(i) = ma.ml.nee() Then
                    Saisyo = i
                ElseIf HasiraKyodo(i) = ma.ml.nef() Then
                    Saidai = i
                ElseIf HasiraKyodo(i) = ma.ml.neg() Then
                    Count = i
                End If
            Next

            For j = Saisyo + 1 To Saidai - 1

                Combo柱負担２径１階樹種2.Items.Add(HasiraKyodo(j))
            Next

            Combo柱負担２径１階樹種2.Items.Add("")

            For j = Saidai + 1 To Count - 1

                Combo柱負担２径１階等級2.Items.Add(HasiraKyodo(j))
            Next
            ' The blank grade item lets a later grade handler for this chain stop with cleared
            ' results.
            Combo柱負担２径１階等級2.Items.Add("")

        End If

    End Sub

End Class
