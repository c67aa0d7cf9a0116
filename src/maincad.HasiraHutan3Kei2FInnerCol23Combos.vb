' Two parallel sets of cascading selectors, suffixed 2 and 3, look up a strength value for a
' chosen standard, species and grade. Each set has three handlers that run in order. Choosing a
' standard fills the species and grade lists with slices of mh.HasiraKyodo that lie between marker
' entries. Choosing a species discards the grade choice. Choosing a grade builds a key from the
' three texts, finds the first matching table row and shows the text after its fourth delimiter.
' Every handler first blanks the labels that depend on its choice, so no stale result survives a
' change upstream.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds both downstream lists for set 2 whenever the standard changes. ik, il and im end up
    ''' holding the table positions of three marker rows. The species list takes the rows strictly
    ''' between the first two markers, and the grade list takes the rows strictly between the last
    ''' two. in1 is declared but takes no part.
    ''' </summary>
    Private Sub 柱負担３径２階内規格2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階内規格2.SelectedIndexChanged
        Dim ij As Integer = 0
        Dim ik As Integer = 0
        Dim il As Integer = 0
        Dim im As Integer = 0
        Dim in1 As Integer = 0

        ' Both lists are emptied before any branch runs, so an empty or unmatched standard leaves
        ' them with no items at all.
        Combo柱負担３径２階内樹種2.Items.Clear()
        Combo柱負担３径２階内等級2.Items.Clear()
        Combo柱負担３径２階内樹種2.Text = ""
        Combo柱負担３径２階内等級2.Text = ""
        Label柱負担３径２階内強度2.Text = ""
        Label柱負担３径２階内1052.Text = ""
        Label柱負担３径２階内1202.Text = ""
        Label柱負担３径２階内任12.Text = ""
        Label柱負担３径２階内任22.Text = ""
        Label柱負担３径２階内105座背2.Text = ""
        Label柱負担３径２階内105細長2.Text = ""
        Label柱負担３径２階内105低減2.Text = ""
        Label柱負担３径２階内105有効2.Text = ""
        Label柱負担３径２階内105負担2.Text = ""
        Label柱負担３径２階内120座背2.Text = ""
        Label柱負担３径２階内120細長2.Text = ""
        Label柱負担３径２階内120低減2.Text = ""
        Label柱負担３径２階内120有効2.Text = ""
        Label柱負担３径２階内120負担2.Text = ""
        Label柱負担３径２階内任1座背2.Text = ""
        Label柱負担３径２階内任1細長2.Text = ""
        Label柱負担３径２階内任1低減2.Text = ""
        Label柱負担３径２階内任1有効2.Text = ""
        Label柱負担３径２階内任1負担2.Text = ""
        Label柱負担３径２階内任2座背2.Text = ""
        Label柱負担３径２階内任2細長2.Text = ""
        Label柱負担３径２階内任2低減2.Text = ""
        Label柱負担３径２階内任2有効2.Text = ""
        Label柱負担３径２階内任2負担2.Text = ""
        ' The four summary labels go back to the system window colour, so a colour shown for an
        ' earlier combination does not carry over to the new one.
        Label柱負担３径２階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)

        ' An empty standard takes this branch and only the clearing above applies. A standard that
        ' matches none of the five values falls through the same way.
        If Combo柱負担３径２階内規格2.Text = "" Then

        ElseIf Combo柱負担３径２階内規格2.Text = ml.ndo() Then
            ' The scan covers rows 0 to 380 with no early exit, so if a marker appears more than
            ' once its last position wins. If a marker is never found, its index stays 0.
            For ij = 0 To 380
                If mh.HasiraKyodo(ij) = ml.ndp() Then
                    ik = ij
                ElseIf mh.HasiraKyodo(ij) = ml.ndq() Then
                    il = ij
                ElseIf mh.HasiraKyodo(ij) = ml.ndr() Then
                    im = ij
                End If
            Next
            ' The bounds are exclusive of the markers. With markers at 10, 20 and 30, species come
            ' from rows 11 to 19 and grades from rows 21 to 29. If the markers are missing, the
            ' range runs from 1 to -1 and adds nothing.
            For ij = ik + 1 To il - 1
                Combo柱負担３径２階内樹種2.Items.Add(mh.HasiraKyodo(ij))
            Next
            ' A blank entry is appended to each list. Choosing it empties the grade, and the grade
            ' handler then stops right after clearing, so the blank acts as a way to deselect.
            Combo柱負担３径２階内樹種2.Items.Add("")
            For ij = il + 1 To im - 1
                Combo柱負担３径２階内等級2.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内等級2.Items.Add("")
        ElseIf Combo柱負担３径２階内規格2.Text = ml.nds() Then
            For ij = 0 To 380
                If mh.HasiraKyodo(ij) = ml.ndt() Then
                    ik = ij
                ElseIf mh.HasiraKyodo(ij) = ml.ndu() Then
                    il = ij
                ElseIf mh.HasiraKyodo(ij) = ml.ndv() Then
                    im = ij
                End If
            Next
            For ij = ik + 1 To il - 1
                Combo柱負担３径２階内樹種2.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内樹種2.Items.Add("")
            For ij = il + 1 To im - 1
                Combo柱負担３径２階内等級2.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内等級2.Items.Add("")
        ElseIf Combo柱負担３径２階内規格2.Text = ml.nay() Then
            For ij = 0 To 380
                If mh.HasiraKyodo(ij) = ml.ndw() Then
                    ik = ij
                ElseIf mh.HasiraKyodo(ij) = ml.ndx() Then
                    il = ij
                ElseIf mh.HasiraKyodo(ij) = ml.ndy() Then
                    im = ij
                End If
            Next
            For ij = ik + 1 To il - 1
                Combo柱負担３径２階内樹種2.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内樹種2.Items.Add("")
            For ij = il + 1 To im - 1
                Combo柱負担３径２階内等級2.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内等級2.Items.Add("")
        ElseIf Combo柱負担３径２階内規格2.Text = ml.ndz() Then
            For ij = 0 To 380
                If mh.HasiraKyodo(ij) = ml.nea() Then
                    ik = ij
                ElseIf mh.HasiraKyodo(ij) = ml.neb() Then
                    il = ij
                ElseIf mh.HasiraKyodo(ij) = ml.nec() Then
                    im = ij
                End If
            Next
            For ij = ik + 1 To il - 1
                Combo柱負担３径２階内樹種2.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内樹種2.Items.Add("")
            For ij = il + 1 To im - 1
                Combo柱負担３径２階内等級2.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内等級2.Items.Add("")
        ElseIf Combo柱負担３径２階内規格2.Text = ml.ned() Then
            For ij = 0 To 380
                If mh.HasiraKyodo(ij) = ml.nee() Then
                    ik = ij
                ElseIf mh.HasiraKyodo(ij) = ml.nef() Then
                    il = ij
                ElseIf mh.HasiraKyodo(ij) = ml.neg() Then
                    im = ij
                End If
            Next
            For ij = ik + 1 To il - 1
                Combo柱負担３径２階内樹種2.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内樹種2.Items.Add("")
            For ij = il + 1 To im - 1
                Combo柱負担３径２階内等級2.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内等級2.Items.Add("")
        End If
    End Sub


    ''' <summary>
    ''' A new species invalidates any looked-up strength. This handler clears only the grade text
    ''' and the result labels. The grade list itself stays, because it depends only on the standard.
    ''' </summary>
    Private Sub 柱負担３径２階内樹種2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階内樹種2.SelectedIndexChanged
        ' Only the text is blanked here. The grade items built by the standard handler remain
        ' available for a new choice.
        Combo柱負担３径２階内等級2.Text = ""
        Label柱負担３径２階内強度2.Text = ""
        Label柱負担３径２階内1052.Text = ""
        Label柱負担３径２階内1202.Text = ""
        Label柱負担３径２階内任12.Text = ""
        Label柱負担３径２階内任22.Text = ""
        Label柱負担３径２階内105座背2.Text = ""
        Label柱負担３径２階内105細長2.Text = ""
        Label柱負担３径２階内105低減2.Text = ""
        Label柱負担３径２階内105有効2.Text = ""
        Label柱負担３径２階内105負担2.Text = ""
        Label柱負担３径２階内120座背2.Text = ""
        Label柱負担３径２階内120細長2.Text = ""
        Label柱負担３径２階内120低減2.Text = ""
        Label柱負担３径２階内120有効2.Text = ""
        Label柱負担３径２階内120負担2.Text = ""
        Label柱負担３径２階内任1座背2.Text = ""
        Label柱負担３径２階内任1細長2.Text = ""
        Label柱負担３径２階内任1低減2.Text = ""
        Label柱負担３径２階内任1有効2.Text = ""
        Label柱負担３径２階内任1負担2.Text = ""
        Label柱負担３径２階内任2座背2.Text = ""
        Label柱負担３径２階内任2細長2.Text = ""
        Label柱負担３径２階内任2低減2.Text = ""
        Label柱負担３径２階内任2有効2.Text = ""
        Label柱負担３径２階内任2負担2.Text = ""
        Label柱負担３径２階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)
    End Sub

    ''' <summary>
    ''' Performs the final lookup for set 2. It runs only when all three selections are non-empty.
    ''' Otherwise it leaves every result label blank.
    ''' </summary>
    Private Sub 柱負担３径２階内等級2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階内等級2.SelectedIndexChanged
        Dim ij As Integer
        Dim ik As Integer
        Dim name1 As String = ""
        Dim name2 As String = ""

        ij = 0
        ik = 0

        Label柱負担３径２階内強度2.Text = ""
        Label柱負担３径２階内1052.Text = ""
        Label柱負担３径２階内1202.Text = ""
        Label柱負担３径２階内任12.Text = ""
        Label柱負担３径２階内任22.Text = ""
        Label柱負担３径２階内105座背2.Text = ""
        Label柱負担３径２階内105細長2.Text = ""
        Label柱負担３径２階内105低減2.Text = ""
        Label柱負担３径２階内105有効2.Text = ""
        Label柱負担３径２階内105負担2.Text = ""
        Label柱負担３径２階内120座背2.Text = ""
        Label柱負担３径２階内120細長2.Text = ""
        Label柱負担３径２階内120低減2.Text = ""
        Label柱負担３径２階内120有効2.Text = ""
        Label柱負担３径２階内120負担2.Text = ""
        Label柱負担３径２階内任1座背2.Text = ""
        Label柱負担３径２階内任1細長2.Text = ""
        Label柱負担３径２階内任1低減2.Text = ""
        Label柱負担３径２階内任1有効2.Text = ""
        Label柱負担３径２階内任1負担2.Text = ""
        Label柱負担３径２階内任2座背2.Text = ""
        Label柱負担３径２階内任2細長2.Text = ""
        Label柱負担３径２階内任2低減2.Text = ""
        Label柱負担３径２階内任2有効2.Text = ""
        Label柱負担３径２階内任2負担2.Text = ""
        Label柱負担３径２階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)

        ' Picking the appended blank grade ends the handler here, after the clearing, and no
        ' lookup takes place.
        If Combo柱負担３径２階内等級2.Text = "" Then
            Exit Sub
        End If

        ' Uses Or rather than OrElse, so both texts are read, but either one being empty is enough
        ' to stop.
        If Combo柱負担３径２階内規格2.Text = "" Or Combo柱負担３径２階内樹種2.Text = "" Then
            Exit Sub
        End If
        ' The key is a plain concatenation with no separator, so it only matches rows that hold
        ' the three texts back to back.
        name1 = Combo柱負担３径２階内規格2.Text & Combo柱負担３径２階内樹種2.Text & Combo柱負担３径２階内等級2.Text
        For ij = 0 To 380
            ' InStr matches the key anywhere in the row. The first row containing it wins, and
            ' Exit For leaves ij at that row's index.
            If InStr(mh.HasiraKyodo(ij), name1) > 0 Then
                name2 = mh.HasiraKyodo(ij)
                For ik = 1 To 4
                    ' Each pass drops everything up to and including the first remaining
                    ' delimiter. Four passes keep what follows the fourth. With delimiter d, "p d
                    ' q d r d s d t" ends as " t". If a delimiter is missing, InStr gives 0 and
                    ' Mid from position 1 returns the string unchanged.
                    name2 = Mid(name2, InStr(name2, ml.lmc()) + 1)
                Next
                Exit For
            End If
        Next
        ' A For loop that finishes without Exit For leaves its counter one past the upper bound.
        ' ij is therefore 381 exactly when no row matched, and the label then shows the value
        ' returned by ml.ndn().
        If ij >= 381 Then
            Label柱負担３径２階内強度2.Text = ml.ndn()
            Exit Sub
        End If
        ' Trim removes the spaces left beside the delimiter, so the label holds only the field
        ' text.
        Label柱負担３径２階内強度2.Text = Trim(name2)
    End Sub

    ''' <summary>
    ''' Set 3 counterpart of the standard handler. It uses the same five standards and marker
    ''' triples, and it writes only to the controls ending in 3. Set 2 is unaffected.
    ''' </summary>
    Private Sub 柱負担３径２階内規格3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階内規格3.SelectedIndexChanged
        Dim ij As Integer = 0
        Dim ik As Integer = 0
        Dim il As Integer = 0
        Dim im As Integer = 0
        Dim in1 As Integer = 0

        ' Both set 3 lists start empty each time, so the items from a previous standard never mix
        ' with the new slice.
        Combo柱負担３径２階内樹種3.Items.Clear()
        Combo柱負担３径２階内等級3.Items.Clear()
        Combo柱負担３径２階内樹種3.Text = ""
        Combo柱負担３径２階内等級3.Text = ""
        Label柱負担３径２階内強度3.Text = ""
        Label柱負担３径２階内1053.Text = ""
        Label柱負担３径２階内1203.Text = ""
        Label柱負担３径２階内任13.Text = ""
        Label柱負担３径２階内任23.Text = ""
        Label柱負担３径２階内105座背3.Text = ""
        Label柱負担３径２階内105細長3.Text = ""
        Label柱負担３径２階内105低減3.Text = ""
        Label柱負担３径２階内105有効3.Text = ""
        Label柱負担３径２階内105負担3.Text = ""
        Label柱負担３径２階内120座背3.Text = ""
        Label柱負担３径２階内120細長3.Text = ""
        Label柱負担３径２階内120低減3.Text = ""
        Label柱負担３径２階内120有効3.Text = ""
        Label柱負担３径２階内120負担3.Text = ""
        Label柱負担３径２階内任1座背3.Text = ""
        Label柱負担３径２階内任1細長3.Text = ""
        Label柱負担３径２階内任1低減3.Text = ""
        Label柱負担３径２階内任1有効3.Text = ""
        Label柱負担３径２階内任1負担3.Text = ""
        Label柱負担３径２階内任2座背3.Text = ""
        Label柱負担３径２階内任2細長3.Text = ""
        Label柱負担３径２階内任2低減3.Text = ""
        Label柱負担３径２階内任2有効3.Text = ""
        Label柱負担３径２階内任2負担3.Text = ""
        Label柱負担３径２階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)

        ' No branch here runs when the standard text is empty or unrecognised. The set 3 lists
        ' then stay empty apart from the earlier clearing.
        If Combo柱負担３径２階内規格3.Text = "" Then

        ElseIf Combo柱負担３径２階内規格3.Text = ml.ndo() Then
            ' Marker positions are found fresh on every change rather than cached. Edits to the
            ' table's contents are therefore picked up the next time a standard is chosen.
            For ij = 0 To 380
                If mh.HasiraKyodo(ij) = ml.ndp() Then
                    ik = ij
                ElseIf mh.HasiraKyodo(ij) = ml.ndq() Then
                    il = ij
                ElseIf mh.HasiraKyodo(ij) = ml.ndr() Then
                    im = ij
                End If
            Next
            ' If the second marker comes before the first, this range is empty and the species
            ' list receives only the blank entry.
            For ij = ik + 1 To il - 1
                Combo柱負担３径２階内樹種3.Items.Add(mh.HasiraKyodo(ij))
            Next
            ' The trailing blank entry plays the same deselecting role as in set 2.
            Combo柱負担３径２階内樹種3.Items.Add("")
            For ij = il + 1 To im - 1
                Combo柱負担３径２階内等級3.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内等級3.Items.Add("")
        ElseIf Combo柱負担３径２階内規格3.Text = ml.nds() Then
            For ij = 0 To 380
                If mh.HasiraKyodo(ij) = ml.ndt() Then
                    ik = ij
                ElseIf mh.HasiraKyodo(ij) = ml.ndu() Then
                    il = ij
                ElseIf mh.HasiraKyodo(ij) = ml.ndv() Then
                    im = ij
                End If
            Next
            For ij = ik + 1 To il - 1
                Combo柱負担３径２階内樹種3.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内樹種3.Items.Add("")
            For ij = il + 1 To im - 1
                Combo柱負担３径２階内等級3.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内等級3.Items.Add("")
        ElseIf Combo柱負担３径２階内規格3.Text = ml.nay() Then
            For ij = 0 To 380
                If mh.HasiraKyodo(ij) = ml.ndw() Then
                    ik = ij
                ElseIf mh.HasiraKyodo(ij) = ml.ndx() Then
                    il = ij
                ElseIf mh.HasiraKyodo(ij) = ml.ndy() Then
                    im = ij
                End If
            Next
            For ij = ik + 1 To il - 1
                Combo柱負担３径２階内樹種3.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内樹種3.Items.Add("")
            For ij = il + 1 To im - 1
                Combo柱負担３径２階内等級3.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内等級3.Items.Add("")
        ElseIf Combo柱負担３径２階内規格3.Text = ml.ndz() Then
            For ij = 0 To 380
                If mh.HasiraKyodo(ij) = ml.nea() Then
                    ik = ij
                ElseIf mh.HasiraKyodo(ij) = ml.neb() Then
                    il = ij
                ElseIf mh.HasiraKyodo(ij) = ml.nec() Then
                    im = ij
                End If
            Next
            For ij = ik + 1 To il - 1
                Combo柱負担３径２階内樹種3.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内樹種3.Items.Add("")
            For ij = il + 1 To im - 1
                Combo柱負担３径２階内等級3.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内等級3.Items.Add("")
        ElseIf Combo柱負担３径２階内規格3.Text = ml.ned() Then
            For ij = 0 To 380
                If mh.HasiraKyodo(ij) = ml.nee() Then
                    ik = ij
                ElseIf mh.HasiraKyodo(ij) = ml.nef() Then
                    il = ij
                ElseIf mh.HasiraKyodo(ij) = ml.neg() Then
                    im = ij
                End If
            Next
            For ij = ik + 1 To il - 1
                Combo柱負担３径２階内樹種3.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内樹種3.Items.Add("")
            For ij = il + 1 To im - 1
                Combo柱負担３径２階内等級3.Items.Add(mh.HasiraKyodo(ij))
            Next
            Combo柱負担３径２階内等級3.Items.Add("")
        End If

    End Sub
    ''' <summary>
    ''' Species change for set 3. It blanks the grade text and every result label but keeps the
    ''' grade items already listed.
    ''' </summary>
    Private Sub 柱負担３径２階内樹種3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階内樹種3.SelectedIndexChanged
        ' Emptying the grade text means a strength is shown only after a grade is chosen again
        ' under the new species.
        Combo柱負担３径２階内等級3.Text = ""
        Label柱負担３径２階内強度3.Text = ""
        Label柱負担３径２階内1053.Text = ""
        Label柱負担３径２階内1203.Text = ""
        Label柱負担３径２階内任13.Text = ""
        Label柱負担３径２階内任23.Text = ""
        Label柱負担３径２階内105座背3.Text = ""
        Label柱負担３径２階内105細長3.Text = ""
        Label柱負担３径２階内105低減3.Text = ""
        Label柱負担３径２階内105有効3.Text = ""
        Label柱負担３径２階内105負担3.Text = ""
        Label柱負担３径２階内120座背3.Text = ""
        Label柱負担３径２階内120細長3.Text = ""
        Label柱負担３径２階内120低減3.Text = ""
        Label柱負担３径２階内120有効3.Text = ""
        Label柱負担３径２階内120負担3.Text = ""
        Label柱負担３径２階内任1座背3.Text = ""
        Label柱負担３径２階内任1細長3.Text = ""
        Label柱負担３径２階内任1低減3.Text = ""
        Label柱負担３径２階内任1有効3.Text = ""
        Label柱負担３径２階内任1負担3.Text = ""
        Label柱負担３径２階内任2座背3.Text = ""
        Label柱負担３径２階内任2細長3.Text = ""
        Label柱負担３径２階内任2低減3.Text = ""
        Label柱負担３径２階内任2有効3.Text = ""
        Label柱負担３径２階内任2負担3.Text = ""
        Label柱負担３径２階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)
    End Sub

    ''' <summary>
    ''' Grade lookup for set 3, following the same rules as set 2: results are cleared first, and a
    ''' lookup happens only when all three texts are present.
    ''' </summary>
    Private Sub 柱負担３径２階内等級3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階内等級3.SelectedIndexChanged
        Dim ij As Integer
        Dim ik As Integer
        Dim name1 As String = ""
        Dim name2 As String = ""

        ij = 0
        ik = 0

        Label柱負担３径２階内強度3.Text = ""
        Label柱負担３径２階内1053.Text = ""
        Label柱負担３径２階内1203.Text = ""
        Label柱負担３径２階内任13.Text = ""
        Label柱負担３径２階内任23.Text = ""
        Label柱負担３径２階内105座背3.Text = ""
        Label柱負担３径２階内105細長3.Text = ""
        Label柱負担３径２階内105低減3.Text = ""
        Label柱負担３径２階内105有効3.Text = ""
        Label柱負担３径２階内105負担3.Text = ""
        Label柱負担３径２階内120座背3.Text = ""
        Label柱負担３径２階内120細長3.Text = ""
        Label柱負担３径２階内120低減3.Text = ""
        Label柱負担３径２階内120有効3.Text = ""
        Label柱負担３径２階内120負担3.Text = ""
        Label柱負担３径２階内任1座背3.Text = ""
        Label柱負担３径２階内任1細長3.Text = ""
        Label柱負担３径２階内任1低減3.Text = ""
        Label柱負担３径２階内任1有効3.Text = ""
        Label柱負担３径２階内任1負担3.Text = ""
        Label柱負担３径２階内任2座背3.Text = ""
        Label柱負担３径２階内任2細長3.Text = ""
        Label柱負担３径２階内任2低減3.Text = ""
        Label柱負担３径２階内任2有効3.Text = ""
        Label柱負担３径２階内任2負担3.Text = ""
        Label柱負担３径２階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)

        ' The empty-grade check comes before the other two, so deselecting the grade never reads
        ' the standard or species.
        If Combo柱負担３径２階内等級3.Text = "" Then
            Exit Sub
        End If

        If Combo柱負担３径２階内規格3.Text = "" Or Combo柱負担３径２階内樹種3.Text = "" Then
            Exit Sub
        End If
        ' The order is standard, then species, then grade. A row whose texts appear in a different
        ' order will not match.
        name1 = Combo柱負担３径２階内規格3.Text & Combo柱負担３径２階内樹種3.Text & Combo柱負担３径２階内等級3.Text
        ' Only rows 0 to 380 are searched, which is the same span the standard handler scans for
        ' markers.
        For ij = 0 To 380
            If InStr(mh.HasiraKyodo(ij), name1) > 0 Then
                name2 = mh.HasiraKyodo(ij)
                ' The loop always takes four passes, so a row with fewer than four delimiters
                ' yields whatever text remains after the last one found.
                For ik = 1 To 4
                    name2 = Mid(name2, InStr(name2, ml.lmc()) + 1)
                Next
                Exit For
            End If
        Next
        ' The value 381 is the loop's exit count and marks the case where no row matched, not a
        ' real row index.
        If ij >= 381 Then
            Label柱負担３径２階内強度3.Text = ml.ndn()
            Exit Sub
        End If
        ' On a match, the trimmed field replaces the blank set at the start of this handler.
        Label柱負担３径２階内強度3.Text = Trim(name2)
    End Sub
End Class
