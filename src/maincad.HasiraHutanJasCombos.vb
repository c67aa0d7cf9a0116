' Fills the 柱負担 species, grade and 基準強度 controls from the string table ma.mh.HasiraKyodo, always
' read over indices 0 to 380. Choosing a species finds the first table entry that contains that
' species between ma.ml.nay and ma.ml.nel, keeps the text after its fourth ma.ml.lmc separator,
' and shows it in one or both 基準強度 labels depending on ma.mh.Kaidate. Choosing a JAS category in
' any of three combos refills the paired 樹種等 and 等級等 lists with the table rows that lie between
' three marker rows tied to that category. The handlers share only the table and the form's
' controls, so the table must be filled before any selection is made.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a 柱負担樹種 item is chosen and writes that species' trailing field to the 基準強度 labels.
    ''' If no row matches, it writes ma.ml.ndn() instead.
    ''' </summary>
    Private Sub Combo柱負担樹種_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo柱負担樹種.SelectedIndexChanged
        Dim s As String = ""
        Dim s2 As String = ""
        Dim i, j As Integer

        i = 0
        j = 0
        ' An empty selection returns before anything is cleared, so the four text boxes below keep
        ' their values.
        If (Combo柱負担樹種.Text = "") Then Exit Sub

        ' On every non-empty selection the dcl/dc boxes for both floors are blanked, whether or
        ' not the lookup later finds a row.
        Text柱負担１階dcl.Text = ""
        Text柱負担２階dcl.Text = ""
        Text柱負担１階dc.Text = ""
        Text柱負担２階dc.Text = ""

        ' The key is the selection with ma.ml.nay before it and ma.ml.nel after it. A row matches
        ' only if it contains this whole sequence, and the Binary compare makes the match
        ' case-sensitive and width-sensitive.
        s = ma.ml.nay & Combo柱負担樹種.Text & ma.ml.nel

        ' The bounds are fixed, so the table must hold at least 381 elements, or indexing past its
        ' end throws.
        For i = 0 To 380
            If InStr(ma.mh.HasiraKyodo(i), s, CompareMethod.Binary) > 0 Then
                s2 = ma.mh.HasiraKyodo(i)
                For j = 1 To 4
                    ' Each pass drops everything up to and including the first character of the
                    ' next ma.ml.lmc match, so four passes leave the text after the fourth
                    ' separator. For example, with a one-character separator, "a|b|c|d|e" becomes
                    ' "e". When no separator is left, InStr returns 0 and Mid(s2, 1) returns s2
                    ' unchanged, so a row with fewer separators keeps the text after its last one.
                    s2 = Mid(s2, InStr(s2, ma.ml.lmc, CompareMethod.Binary) + 1)
                Next

                ' Ends the search at the first matching row, so later rows that contain the same
                ' key are never read.
                GoTo S9
            End If
        Next

        ' Reached only when no row matched. A Kaidate of 0 fills only the 1階 label and 1 fills
        ' both; any other value leaves the labels unchanged.
        If (ma.mh.Kaidate = 0) Then
            Label柱負担１径１階基準強度.Text = ma.ml.ndn()
        ElseIf ma.mh.Kaidate = 1 Then
            Label柱負担１径１階基準強度.Text = ma.ml.ndn()
            Label柱負担１径２階基準強度.Text = ma.ml.ndn()
        End If

        Exit Sub
S9:
        If ma.mh.Kaidate = 0 Then
            ' Trim strips the spaces around the extracted field before it is shown; the same
            ' Kaidate rule as the no-match branch decides which labels are set.
            Label柱負担１径１階基準強度.Text = Trim(s2)
        ElseIf ma.mh.Kaidate = 1 Then
            Label柱負担１径１階基準強度.Text = Trim(s2)
            Label柱負担１径２階基準強度.Text = Trim(s2)
        End If

    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to SelectedIndexChanged. It rebuilds the 2階 detail
    ''' species and grade lists for the chosen JAS category.
    ''' </summary>
    Private Sub Combo詳細柱負担２階JAS_TextChanged(sender As Object, e As EventArgs) Handles Combo詳細柱負担２階JAS.SelectedIndexChanged
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim m1, m2, m3 As Integer
        m1 = 0 : m2 = 0 : m3 = 0

        ' Both dependent lists are emptied first, so an empty or unrecognised category leaves them
        ' empty, without even a blank item.
        Combo詳細柱負担２階樹種等.Items.Clear()
        Combo詳細柱負担２階等級等.Items.Clear()
        Combo詳細柱負担２階樹種等.Text = ""
        Combo詳細柱負担２階等級等.Text = ""

        If Combo詳細柱負担２階JAS.Text = "" Then
            Exit Sub
        ElseIf Combo詳細柱負担２階JAS.Text = ma.ml.ndo Then
            ' The scan always runs to index 380, so if a marker appears more than once its last
            ' index wins. A marker that is never found keeps its initial 0.
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.ndp()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndq()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndr()) Then
                    m3 = i
                End If
            Next
            ' Only rows strictly between the markers are copied. For example, markers at 10, 20
            ' and 30 give species rows 11–19 and grade rows 21–29. If m2 is still 0, the loop runs
            ' from m1+1 to -1 and adds nothing.
            For i = m1 + 1 To m2 - 1
                Combo詳細柱負担２階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            ' Every filled list ends with one empty item, so blank is always a selectable choice.
            Combo詳細柱負担２階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo詳細柱負担２階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担２階等級等.Items.Add("")

        ElseIf Combo詳細柱負担２階JAS.Text = ma.ml.nds Then
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.ndt()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndu()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndv()) Then
                    m3 = i
                End If
            Next
            For i = m1 + 1 To m2 - 1
                Combo詳細柱負担２階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担２階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo詳細柱負担２階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担２階等級等.Items.Add("")
        ElseIf Combo詳細柱負担２階JAS.Text = ma.ml.nay Then
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.ndw()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndx()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndy()) Then
                    m3 = i
                End If
            Next
            For i = m1 + 1 To m2 - 1
                Combo詳細柱負担２階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担２階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo詳細柱負担２階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担２階等級等.Items.Add("")
        ElseIf Combo詳細柱負担２階JAS.Text = ma.ml.ndz Then
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.nea()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.neb()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.nec()) Then
                    m3 = i
                End If
            Next
            For i = m1 + 1 To m2 - 1
                Combo詳細柱負担２階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担２階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo詳細柱負担２階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担２階等級等.Items.Add("")
        ElseIf Combo詳細柱負担２階JAS.Text = ma.ml.ned Then
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.nee()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.nef()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.neg()) Then
                    m3 = i
                End If
            Next
            For i = m1 + 1 To m2 - 1
                Combo詳細柱負担２階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担２階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo詳細柱負担２階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担２階等級等.Items.Add("")
        End If

    End Sub

    ''' <summary>
    ''' Same logic as the 2階 detail handler, but it fills the 1階 detail lists. Both handlers read
    ''' the same marker triples, so editing a triple's rows in the table changes both floors.
    ''' </summary>
    Private Sub Combo詳細柱負担１階JAS_TextChanged(sender As Object, e As EventArgs) Handles Combo詳細柱負担１階JAS.SelectedIndexChanged
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim m1, m2, m3 As Integer
        m1 = 0 : m2 = 0 : m3 = 0

        ' Clearing before the category test means a blank choice also empties the 1階 lists.
        Combo詳細柱負担１階樹種等.Items.Clear()
        Combo詳細柱負担１階等級等.Items.Clear()
        Combo詳細柱負担１階樹種等.Text = ""
        Combo詳細柱負担１階等級等.Text = ""

        If Combo詳細柱負担１階JAS.Text = "" Then
            Exit Sub
        ElseIf Combo詳細柱負担１階JAS.Text = ma.ml.ndo Then
            ' The last occurrence of each marker wins, and a missing marker stays at 0.
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.ndp()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndq()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndr()) Then
                    m3 = i
                End If
            Next
            ' With the markers at 10, 20 and 30, this adds rows 11–19 here and rows 21–29 to the
            ' grade list.
            For i = m1 + 1 To m2 - 1
                Combo詳細柱負担１階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担１階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo詳細柱負担１階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担１階等級等.Items.Add("")

        ElseIf Combo詳細柱負担１階JAS.Text = ma.ml.nds Then
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.ndt()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndu()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndv()) Then
                    m3 = i
                End If
            Next
            For i = m1 + 1 To m2 - 1
                Combo詳細柱負担１階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担１階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo詳細柱負担１階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担１階等級等.Items.Add("")
        ElseIf Combo詳細柱負担１階JAS.Text = ma.ml.nay Then
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.ndw()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndx()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndy()) Then
                    m3 = i
                End If
            Next
            For i = m1 + 1 To m2 - 1
                Combo詳細柱負担１階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担１階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo詳細柱負担１階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担１階等級等.Items.Add("")
        ElseIf Combo詳細柱負担１階JAS.Text = ma.ml.ndz Then
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.nea()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.neb()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.nec()) Then
                    m3 = i
                End If
            Next
            For i = m1 + 1 To m2 - 1
                Combo詳細柱負担１階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担１階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo詳細柱負担１階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担１階等級等.Items.Add("")
        ElseIf Combo詳細柱負担１階JAS.Text = ma.ml.ned Then
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.nee()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.nef()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.neg()) Then
                    m3 = i
                End If
            Next
            For i = m1 + 1 To m2 - 1
                Combo詳細柱負担１階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担１階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo詳細柱負担１階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo詳細柱負担１階等級等.Items.Add("")
        End If
    End Sub

    ''' <summary>
    ''' Applies the same category-to-marker mapping to the non-detail 2階 combos, Combo柱負担２階樹種等 and
    ''' Combo柱負担２階等級等.
    ''' </summary>
    Private Sub Combo柱負担２階JAS_TextChanged(sender As Object, e As EventArgs) Handles Combo柱負担２階JAS.SelectedIndexChanged
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim m1, m2, m3 As Integer
        m1 = 0 : m2 = 0 : m3 = 0

        ' Clearing both lists and their text first prevents entries left over from an earlier
        ' category.
        Combo柱負担２階樹種等.Items.Clear()
        Combo柱負担２階等級等.Items.Clear()
        Combo柱負担２階樹種等.Text = ""
        Combo柱負担２階等級等.Text = ""

        If Combo柱負担２階JAS.Text = "" Then
            Exit Sub
        ElseIf Combo柱負担２階JAS.Text = ma.ml.ndo Then
            ' Each marker's final index comes from the full 0–380 scan, because matches never end
            ' the loop early.
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.ndp()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndq()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndr()) Then
                    m3 = i
                End If
            Next
            ' If m2 is not above m1, the species loop adds nothing, and the list holds only the
            ' blank item added after it.
            For i = m1 + 1 To m2 - 1
                Combo柱負担２階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担２階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo柱負担２階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担２階等級等.Items.Add("")

        ElseIf Combo柱負担２階JAS.Text = ma.ml.nds Then
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.ndt()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndu()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndv()) Then
                    m3 = i
                End If
            Next
            For i = m1 + 1 To m2 - 1
                Combo柱負担２階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担２階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo柱負担２階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担２階等級等.Items.Add("")
        ElseIf Combo柱負担２階JAS.Text = ma.ml.nay Then
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.ndw()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndx()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.ndy()) Then
                    m3 = i
                End If
            Next
            For i = m1 + 1 To m2 - 1
                Combo柱負担２階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担２階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo柱負担２階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担２階等級等.Items.Add("")
        ElseIf Combo柱負担２階JAS.Text = ma.ml.ndz Then
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.nea()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.neb()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.nec()) Then
                    m3 = i
                End If
            Next
            For i = m1 + 1 To m2 - 1
                Combo柱負担２階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担２階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo柱負担２階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担２階等級等.Items.Add("")
        ElseIf Combo柱負担２階JAS.Text = ma.ml.ned Then
            For i = 0 To 380
                If (ma.mh.HasiraKyodo(i) = ma.ml.nee()) Then
                    m1 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.nef()) Then
                    m2 = i
                ElseIf (ma.mh.HasiraKyodo(i) = ma.ml.neg()) Then
                    m3 = i
                End If
            Next
            For i = m1 + 1 To m2 - 1
                Combo柱負担２階樹種等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担２階樹種等.Items.Add("")
            For i = m2 + 1 To m3 - 1
                Combo柱負担２階等級等.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担２階等級等.Items.Add("")
        End If

    End Sub

End Class
