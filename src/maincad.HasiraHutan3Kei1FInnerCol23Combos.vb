' Runs two parallel sets of cascading drop-downs, one with the suffix 2 and one with the suffix 3,
' that pick a strength string from the ma.mh.HasiraKyodo table. When a 規格 value is chosen, its
' handler finds three marker entries for that value in the table. It then fills the matching 樹種
' and 等級 lists with the entries lying between those markers. Choosing a 等級 joins the three
' selections into a key, finds the first table entry containing it, and shows the text after that
' entry's fourth separator in the 強度 label. Every handler first blanks the 強度 label and the result
' labels beside it, so no value from an earlier choice survives an upstream change. The selections
' must be made in the order 規格, 樹種, 等級, because the lookup does nothing until all three hold text.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Rebuilds the 樹種2 and 等級2 lists whenever 規格2 changes. Five values are recognised, each with
    ''' its own three marker strings; any other value, including empty, leaves both lists empty.
    ''' </summary>
    Private Sub Combo柱負担３径１階内規格2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo柱負担３径１階内規格2.SelectedIndexChanged


        ' i is the scan index, and j1, j2 and j3 receive the table positions of the three markers.
        ' Starting them at 0 means a marker that is never found stays at position 0.
        Dim i As Integer = 0
        Dim ii As Integer = 0
        Dim j1 As Integer = 0
        Dim j2 As Integer = 0
        Dim j3 As Integer = 0


        ' The old items and text are removed first, so entries from the previous 規格2 choice never
        ' mix with the new ones.
        Combo柱負担３径１階内樹種2.Items.Clear()
        Combo柱負担３径１階内等級2.Items.Clear()
        Combo柱負担３径１階内樹種2.Text = ""
        Combo柱負担３径１階内等級2.Text = ""

        Label柱負担３径１階内強度2.Text = ""
        Label柱負担３径１階内1052.Text = ""
        Label柱負担３径１階内1202.Text = ""
        Label柱負担３径１階内任12.Text = ""
        Label柱負担３径１階内任22.Text = ""
        Label柱負担３径１階内105座背2.Text = ""
        Label柱負担３径１階内105細長2.Text = ""
        Label柱負担３径１階内105低減2.Text = ""
        Label柱負担３径１階内105有効2.Text = ""
        Label柱負担３径１階内105負担2.Text = ""
        Label柱負担３径１階内120座背2.Text = ""
        Label柱負担３径１階内120細長2.Text = ""
        Label柱負担３径１階内120低減2.Text = ""
        Label柱負担３径１階内120有効2.Text = ""
        Label柱負担３径１階内120負担2.Text = ""
        Label柱負担３径１階内任1座背2.Text = ""
        Label柱負担３径１階内任1細長2.Text = ""
        Label柱負担３径１階内任1低減2.Text = ""
        Label柱負担３径１階内任1有効2.Text = ""
        Label柱負担３径１階内任1負担2.Text = ""
        Label柱負担３径１階内任2座背2.Text = ""
        Label柱負担３径１階内任2細長2.Text = ""
        Label柱負担３径１階内任2低減2.Text = ""
        Label柱負担３径１階内任2有効2.Text = ""
        Label柱負担３径１階内任2負担2.Text = ""
        ' Resets the background of these four labels to the window colour, undoing any colour they
        ' were given elsewhere; the other labels get text resets only.
        Label柱負担３径１階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)


        ' An empty 規格2 matches no branch, so both lists and all labels stay blank.
        If Combo柱負担３径１階内規格2.Text = "" Then
        ElseIf Combo柱負担３径１階内規格2.Text = ma.ml.ndo() Then

            ' The scan covers all 381 entries (0 to 380) without stopping early, so if a marker
            ' string occurs twice, the later position is the one kept.
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.ndp() Then
                    j1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndq() Then
                    j2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndr() Then
                    j3 = i
                End If
                i += 1
            Loop Until i > 380

            ' Species are the entries strictly between the first and second markers. For example,
            ' markers at 10, 15 and 20 put entries 11 to 14 into 樹種2 and entries 16 to 19 into
            ' 等級2. If j2 is not above j1 + 1, for instance when a marker is missing, this loop
            ' adds nothing.
            For i = j1 + 1 To j2 - 1
                Combo柱負担３径１階内樹種2.Items.Add(ma.mh.HasiraKyodo(i))
            Next

            ' The trailing blank item lets the user choose an empty species, which stops the 等級2
            ' handler from computing a strength.
            Combo柱負担３径１階内樹種2.Items.Add("") '2008.05.03
            For i = j2 + 1 To j3 - 1
                Combo柱負担３径１階内等級2.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級2.Items.Add("") '2008.05.03

        ElseIf Combo柱負担３径１階内規格2.Text = ma.ml.nds() Then

            ' Only one branch runs per event, so j1 to j3 still hold their initial 0 here even
            ' though this branch does not reset them.
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.ndt() Then
                    j1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndu() Then
                    j2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndv() Then
                    j3 = i
                End If
                i += 1
            Loop Until i > 380

            For i = j1 + 1 To j2 - 1
                Combo柱負担３径１階内樹種2.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内樹種2.Items.Add("") '2008.05.03
            For i = j2 + 1 To j3 - 1
                Combo柱負担３径１階内等級2.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級2.Items.Add("") '2008.05.03

        ElseIf Combo柱負担３径１階内規格2.Text = ma.ml.nay() Then

            ' This branch is selected by ma.ml.nay(), but its three markers come from ndw, ndx and
            ' ndy.
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.ndw() Then
                    j1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndx() Then
                    j2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndy() Then
                    j3 = i
                End If
                i += 1
            Loop Until i > 380

            For i = j1 + 1 To j2 - 1
                Combo柱負担３径１階内樹種2.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内樹種2.Items.Add("") '2008.05.03
            For i = j2 + 1 To j3 - 1
                Combo柱負担３径１階内等級2.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級2.Items.Add("") '2008.05.03

        ElseIf Combo柱負担３径１階内規格2.Text = ma.ml.ndz() Then

            ' The fourth recognised value uses the same scan-then-slice pattern with the nea, neb
            ' and nec markers.
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.nea() Then
                    j1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.neb() Then
                    j2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.nec() Then
                    j3 = i
                End If
                i += 1
            Loop Until i > 380

            For i = j1 + 1 To j2 - 1
                Combo柱負担３径１階内樹種2.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内樹種2.Items.Add("") '2008.05.03
            For i = j2 + 1 To j3 - 1
                Combo柱負担３径１階内等級2.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級2.Items.Add("") '2008.05.03

        ElseIf Combo柱負担３径１階内規格2.Text = ma.ml.ned() Then

            ' The fifth and last recognised value; any 規格2 text beyond these five falls through
            ' with empty lists.
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.nee() Then
                    j1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.nef() Then
                    j2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.neg() Then
                    j3 = i
                End If
                i += 1
            Loop Until i > 380

            For i = j1 + 1 To j2 - 1
                Combo柱負担３径１階内樹種2.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内樹種2.Items.Add("") '2008.05.03
            For i = j2 + 1 To j3 - 1
                Combo柱負担３径１階内等級2.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級2.Items.Add("") '2008.05.03

        End If

    End Sub

    ''' <summary>
    ''' A new species invalidates the chosen grade and every derived value, so this handler blanks
    ''' 等級2's text and the result labels. The 等級2 item list is kept because it depends only on 規格2.
    ''' </summary>
    Private Sub Combo柱負担３径１階内樹種2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo柱負担３径１階内樹種2.SelectedIndexChanged

        Combo柱負担３径１階内等級2.Text = ""

        Label柱負担３径１階内強度2.Text = ""
        Label柱負担３径１階内1052.Text = ""
        Label柱負担３径１階内1202.Text = ""
        Label柱負担３径１階内任12.Text = ""
        Label柱負担３径１階内任22.Text = ""
        Label柱負担３径１階内105座背2.Text = ""
        Label柱負担３径１階内105細長2.Text = ""
        Label柱負担３径１階内105低減2.Text = ""
        Label柱負担３径１階内105有効2.Text = ""
        Label柱負担３径１階内105負担2.Text = ""
        Label柱負担３径１階内120座背2.Text = ""
        Label柱負担３径１階内120細長2.Text = ""
        Label柱負担３径１階内120低減2.Text = ""
        Label柱負担３径１階内120有効2.Text = ""
        Label柱負担３径１階内120負担2.Text = ""
        Label柱負担３径１階内任1座背2.Text = ""
        Label柱負担３径１階内任1細長2.Text = ""
        Label柱負担３径１階内任1低減2.Text = ""
        Label柱負担３径１階内任1有効2.Text = ""
        Label柱負担３径１階内任1負担2.Text = ""
        Label柱負担３径１階内任2座背2.Text = ""
        Label柱負担３径１階内任2細長2.Text = ""
        Label柱負担３径１階内任2低減2.Text = ""
        Label柱負担３径１階内任2有効2.Text = ""
        Label柱負担３径１階内任2負担2.Text = ""
        Label柱負担３径１階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)

    End Sub

    ''' <summary>
    ''' Looks up the strength for the complete 規格2 + 樹種2 + 等級2 selection and writes it to 強度2.
    ''' </summary>
    Private Sub Combo柱負担３径１階内等級2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo柱負担３径１階内等級2.SelectedIndexChanged

        Dim i, k As Integer
        Dim Hsk As String = ""
        Dim zik As String = ""
        i = 0
        k = 0


        ' Clearing happens before the checks below, so an incomplete selection still leaves every
        ' result blank.
        Label柱負担３径１階内強度2.Text = ""
        Label柱負担３径１階内1052.Text = ""
        Label柱負担３径１階内1202.Text = ""
        Label柱負担３径１階内任12.Text = ""
        Label柱負担３径１階内任22.Text = ""
        Label柱負担３径１階内105座背2.Text = ""
        Label柱負担３径１階内105細長2.Text = ""
        Label柱負担３径１階内105低減2.Text = ""
        Label柱負担３径１階内105有効2.Text = ""
        Label柱負担３径１階内105負担2.Text = ""
        Label柱負担３径１階内120座背2.Text = ""
        Label柱負担３径１階内120細長2.Text = ""
        Label柱負担３径１階内120低減2.Text = ""
        Label柱負担３径１階内120有効2.Text = ""
        Label柱負担３径１階内120負担2.Text = ""
        Label柱負担３径１階内任1座背2.Text = ""
        Label柱負担３径１階内任1細長2.Text = ""
        Label柱負担３径１階内任1低減2.Text = ""
        Label柱負担３径１階内任1有効2.Text = ""
        Label柱負担３径１階内任1負担2.Text = ""
        Label柱負担３径１階内任2座背2.Text = ""
        Label柱負担３径１階内任2細長2.Text = ""
        Label柱負担３径１階内任2低減2.Text = ""
        Label柱負担３径１階内任2有効2.Text = ""
        Label柱負担３径１階内任2負担2.Text = ""
        Label柱負担３径１階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)


        ' Nothing is computed when the grade, the standard or the species is empty.
        If Combo柱負担３径１階内等級2.Text = "" Then
        ElseIf Combo柱負担３径１階内規格2.Text = "" Or Combo柱負担３径１階内樹種2.Text = "" Then
        Else

            ' The key is the three texts joined with no separator, so "A", "B" and "C" give "ABC".
            ' An entry matches if it contains the key anywhere, and the first match scanning up
            ' from index 0 wins.
            Hsk = Combo柱負担３径１階内規格2.Text + Combo柱負担３径１階内樹種2.Text + Combo柱負担３径１階内等級2.Text

            For i = 0 To 380
                If InStr(ma.mh.HasiraKyodo(i), Hsk) > 0 Then
                    zik = ma.mh.HasiraKyodo(i)
                    ' Each pass drops everything up to and including the first character of the
                    ' first occurrence of ma.ml.lmc(), because the +1 skips a single character.
                    ' After four passes only the text after the fourth separator is left. For
                    ' example, with S standing for that separator, "kSaSbScSd" becomes "aSbScSd",
                    ' then "bScSd", then "cSd", and finally "d". If the separator is absent, InStr
                    ' returns 0, so Mid from position 1 leaves zik unchanged.
                    For k = 1 To 4
                        zik = Mid(zik, InStr(zik, ma.ml.lmc()) + 1)
                    Next
                    GoTo aa17
                End If
            Next

            '強度(g)
            Label柱負担３径１階内強度2.Text = ma.ml.ndn()
            ' Reached only when no entry contains the key. The label above now holds ma.ml.ndn(),
            ' and leaving here skips the aa17 block that would overwrite it.
            Exit Sub
aa17:
            ' Trim drops any spaces left around the field after slicing.
            Label柱負担３径１階内強度2.Text = Trim(zik)
            GoTo aaa11
        End If
aaa11:
    End Sub

    ''' <summary>
    ''' Set-3 counterpart of the 規格2 handler. It uses the same five values and marker pairs, but
    ''' fills 樹種3 and 等級3.
    ''' </summary>
    Private Sub Combo柱負担３径１階内規格3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo柱負担３径１階内規格3.SelectedIndexChanged

        Dim i, j1, j2, j3 As Integer

        ' Explicit zeroing keeps the same rule as in set 2: a missing marker counts as position 0.
        i = 0
        j1 = 0
        j2 = 0
        j3 = 0

        ' The set-3 lists are cleared before any branch runs, so an unrecognised 規格3 leaves them
        ' empty.
        Combo柱負担３径１階内樹種3.Items.Clear()
        Combo柱負担３径１階内等級3.Items.Clear()
        Combo柱負担３径１階内樹種3.Text = ""
        Combo柱負担３径１階内等級3.Text = ""

        Label柱負担３径１階内強度3.Text = ""
        Label柱負担３径１階内1053.Text = ""
        Label柱負担３径１階内1203.Text = ""
        Label柱負担３径１階内任13.Text = ""
        Label柱負担３径１階内任23.Text = ""
        Label柱負担３径１階内105座背3.Text = ""
        Label柱負担３径１階内105細長3.Text = ""
        Label柱負担３径１階内105低減3.Text = ""
        Label柱負担３径１階内105有効3.Text = ""
        Label柱負担３径１階内105負担3.Text = ""
        Label柱負担３径１階内120座背3.Text = ""
        Label柱負担３径１階内120細長3.Text = ""
        Label柱負担３径１階内120低減3.Text = ""
        Label柱負担３径１階内120有効3.Text = ""
        Label柱負担３径１階内120負担3.Text = ""
        Label柱負担３径１階内任1座背3.Text = ""
        Label柱負担３径１階内任1細長3.Text = ""
        Label柱負担３径１階内任1低減3.Text = ""
        Label柱負担３径１階内任1有効3.Text = ""
        Label柱負担３径１階内任1負担3.Text = ""
        Label柱負担３径１階内任2座背3.Text = ""
        Label柱負担３径１階内任2細長3.Text = ""
        Label柱負担３径１階内任2低減3.Text = ""
        Label柱負担３径１階内任2有効3.Text = ""
        Label柱負担３径１階内任2負担3.Text = ""
        ' Only the four main result labels of set 3 have their colour reset.
        Label柱負担３径１階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)


        ' Empty 規格3 falls through, leaving both set-3 lists and all labels blank.
        If Combo柱負担３径１階内規格3.Text = "" Then
        ElseIf Combo柱負担３径１階内規格3.Text = ma.ml.ndo() Then

            ' The full 0 to 380 scan means the last occurrence of each marker decides the range.
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.ndp() Then
                    j1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndq() Then
                    j2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndr() Then
                    j3 = i
                End If
                i += 1
            Loop Until i > 380

            ' Same slicing as in set 2: entries strictly between j1 and j2 become species, and
            ' those strictly between j2 and j3 become grades.
            For i = j1 + 1 To j2 - 1
                Combo柱負担３径１階内樹種3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            ' The blank entry at the end of each list lets the user deselect, which makes the 等級3
            ' lookup exit early.
            Combo柱負担３径１階内樹種3.Items.Add("") '2008.05.03
            For i = j2 + 1 To j3 - 1
                Combo柱負担３径１階内等級3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級3.Items.Add("") '2008.05.03

        ElseIf Combo柱負担３径１階内規格3.Text = ma.ml.nds() Then

            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.ndt() Then
                    j1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndu() Then
                    j2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndv() Then
                    j3 = i
                End If
                i += 1
            Loop Until i > 380

            For i = j1 + 1 To j2 - 1
                Combo柱負担３径１階内樹種3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内樹種3.Items.Add("") '2008.05.03
            For i = j2 + 1 To j3 - 1
                Combo柱負担３径１階内等級3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級3.Items.Add("") '2008.05.03

        ElseIf Combo柱負担３径１階内規格3.Text = ma.ml.nay() Then

            ' As in set 2, ma.ml.nay() picks this branch while its markers come from ndw, ndx and
            ' ndy.
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.ndw() Then
                    j1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndx() Then
                    j2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndy() Then
                    j3 = i
                End If
                i += 1
            Loop Until i > 380

            For i = j1 + 1 To j2 - 1
                Combo柱負担３径１階内樹種3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内樹種3.Items.Add("") '2008.05.03
            For i = j2 + 1 To j3 - 1
                Combo柱負担３径１階内等級3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級3.Items.Add("") '2008.05.03

        ElseIf Combo柱負担３径１階内規格3.Text = ma.ml.ndz() Then

            ' The fourth set-3 value, with the nea, neb and nec markers.
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.nea() Then
                    j1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.neb() Then
                    j2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.nec() Then
                    j3 = i
                End If
                i += 1
            Loop Until i > 380

            For i = j1 + 1 To j2 - 1
                Combo柱負担３径１階内樹種3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内樹種3.Items.Add("") '2008.05.03
            For i = j2 + 1 To j3 - 1
                Combo柱負担３径１階内等級3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級3.Items.Add("") '2008.05.03

        ElseIf Combo柱負担３径１階内規格3.Text = ma.ml.ned() Then

            ' The last recognised 規格3 value, with the nee, nef and neg markers.
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.nee() Then
                    j1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.nef() Then
                    j2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.neg() Then
                    j3 = i
                End If
                i += 1
            Loop Until i > 380

            For i = j1 + 1 To j2 - 1
                Combo柱負担３径１階内樹種3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内樹種3.Items.Add("") '2008.05.03
            For i = j2 + 1 To j3 - 1
                Combo柱負担３径１階内等級3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級3.Items.Add("") '2008.05.03

        End If

    End Sub

    ''' <summary>
    ''' Changing 樹種3 clears the grade text and all set-3 results but keeps the 等級3 items, which were
    ''' built from 規格3 alone.
    ''' </summary>
    Private Sub Combo柱負担３径１階内樹種3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo柱負担３径１階内樹種3.SelectedIndexChanged

        ' Blanking the grade forces the user to choose it again before any strength is shown.
        Combo柱負担３径１階内等級3.Text = ""

        Label柱負担３径１階内強度3.Text = ""
        Label柱負担３径１階内1053.Text = ""
        Label柱負担３径１階内1203.Text = ""
        Label柱負担３径１階内任13.Text = ""
        Label柱負担３径１階内任23.Text = ""
        Label柱負担３径１階内105座背3.Text = ""
        Label柱負担３径１階内105細長3.Text = ""
        Label柱負担３径１階内105低減3.Text = ""
        Label柱負担３径１階内105有効3.Text = ""
        Label柱負担３径１階内105負担3.Text = ""
        Label柱負担３径１階内120座背3.Text = ""
        Label柱負担３径１階内120細長3.Text = ""
        Label柱負担３径１階内120低減3.Text = ""
        Label柱負担３径１階内120有効3.Text = ""
        Label柱負担３径１階内120負担3.Text = ""
        Label柱負担３径１階内任1座背3.Text = ""
        Label柱負担３径１階内任1細長3.Text = ""
        Label柱負担３径１階内任1低減3.Text = ""
        Label柱負担３径１階内任1有効3.Text = ""
        Label柱負担３径１階内任1負担3.Text = ""
        Label柱負担３径１階内任2座背3.Text = ""
        Label柱負担３径１階内任2細長3.Text = ""
        Label柱負担３径１階内任2低減3.Text = ""
        Label柱負担３径１階内任2有効3.Text = ""
        Label柱負担３径１階内任2負担3.Text = ""
        Label柱負担３径１階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)

    End Sub

    ''' <summary>
    ''' Strength lookup for set 3, keyed on 規格3 + 樹種3 + 等級3, with the same first-match and
    ''' four-separator rules as set 2.
    ''' </summary>
    Private Sub Combo柱負担３径１階内等級3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo柱負担３径１階内等級3.SelectedIndexChanged

        Dim i, k As Integer
        Dim Hsk As String = ""
        Dim zik As String = ""
        i = 0
        k = 0


        Label柱負担３径１階内強度3.Text = ""
        Label柱負担３径１階内1053.Text = ""
        Label柱負担３径１階内1203.Text = ""
        Label柱負担３径１階内任13.Text = ""
        Label柱負担３径１階内任23.Text = ""
        Label柱負担３径１階内105座背3.Text = ""
        Label柱負担３径１階内105細長3.Text = ""
        Label柱負担３径１階内105低減3.Text = ""
        Label柱負担３径１階内105有効3.Text = ""
        Label柱負担３径１階内105負担3.Text = ""
        Label柱負担３径１階内120座背3.Text = ""
        Label柱負担３径１階内120細長3.Text = ""
        Label柱負担３径１階内120低減3.Text = ""
        Label柱負担３径１階内120有効3.Text = ""
        Label柱負担３径１階内120負担3.Text = ""
        Label柱負担３径１階内任1座背3.Text = ""
        Label柱負担３径１階内任1細長3.Text = ""
        Label柱負担３径１階内任1低減3.Text = ""
        Label柱負担３径１階内任1有効3.Text = ""
        Label柱負担３径１階内任1負担3.Text = ""
        Label柱負担３径１階内任2座背3.Text = ""
        Label柱負担３径１階内任2細長3.Text = ""
        Label柱負担３径１階内任2低減3.Text = ""
        Label柱負担３径１階内任2有効3.Text = ""
        Label柱負担３径１階内任2負担3.Text = ""
        Label柱負担３径１階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)


        ' Any empty selection among the three leaves the cleared labels as they are.
        If Combo柱負担３径１階内等級3.Text = "" Then
        ElseIf Combo柱負担３径１階内規格3.Text = "" Or Combo柱負担３径１階内樹種3.Text = "" Then
        Else
            ' Joining without a separator means different splits of the same characters produce
            ' the same key.
            Hsk = Combo柱負担３径１階内規格3.Text + Combo柱負担３径１階内樹種3.Text + Combo柱負担３径１階内等級3.Text

            ' Stops at the first entry, counting from index 0, that contains the key.
            For i = 0 To 380
                If InStr(ma.mh.HasiraKyodo(i), Hsk) > 0 Then
                    zik = ma.mh.HasiraKyodo(i)
                    ' Four cuts at the ma.ml.lmc() separator leave only the field after the fourth
                    ' one; if the separator is absent, zik stays whole.
                    For k = 1 To 4
                        zik = Mid(zik, InStr(zik, ma.ml.lmc()) + 1)
                    Next
                    GoTo aa17
                End If
            Next
            '強度(g)
            Label柱負担３径１階内強度3.Text = ma.ml.ndn()
            ' No entry matched, so 強度3 keeps the ma.ml.ndn() text and the aa17 assignment below is
            ' skipped.
            Exit Sub
aa17:
            ' Shows the trimmed field from the first matching entry.
            Label柱負担３径１階内強度3.Text = Trim(zik)
        End If

    End Sub


End Class
