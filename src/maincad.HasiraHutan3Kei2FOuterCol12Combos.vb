' Drives two independent rows of cascading pickers on the maincad form, one for column 1 and one
' for column 2, each made of a standard combo, a species combo, a grade combo and a block of
' result labels. Picking a standard clears everything below it and refills the species and grade
' lists from slices of the shared mh.HasiraKyodo table, bounded by three marker entries taken from
' ml for that standard. Picking a species clears the grade text and results. Picking a grade joins
' the three texts into a key, finds the table row holding it and shows the field after its fourth
' ml.lmc delimiter as the strength. The two rows share nothing but the mh and ml lookups, and
' within a row the intended order is standard, then species, then grade.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the species and grade lists for column 1 whenever its standard changes. Every
    ''' earlier result is wiped first, so nothing from the previous standard survives, and each of
    ''' the five recognised standard texts selects its own triple of marker entries to slice the
    ''' table with.
    ''' </summary>
    Private Sub Combo柱負担３径２階外規格1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階外規格1.SelectedIndexChanged
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0
        Dim k1 As Integer = 0
        Dim k2 As Integer = 0

        ' Both lists and texts are emptied before refilling because Items.Add below only appends,
        ' so old species and grades would otherwise pile up.
        Combo柱負担３径２階外樹種1.Items.Clear() : Combo柱負担３径２階外等級1.Items.Clear() : Combo柱負担３径２階外樹種1.Text = "" : Combo柱負担３径２階外等級1.Text = ""
        Label柱負担３径２階外強度1.Text = "" : Label柱負担３径２階外1051.Text = "" : Label柱負担３径２階外1201.Text = "" : Label柱負担３径２階外任11.Text = "" : Label柱負担３径２階外任21.Text = ""
        Label柱負担３径２階外105座背1.Text = "" : Label柱負担３径２階外105細長1.Text = "" : Label柱負担３径２階外105低減1.Text = "" : Label柱負担３径２階外105有効1.Text = "" : Label柱負担３径２階外105負担1.Text = ""
        Label柱負担３径２階外120座背1.Text = "" : Label柱負担３径２階外120細長1.Text = "" : Label柱負担３径２階外120低減1.Text = "" : Label柱負担３径２階外120有効1.Text = "" : Label柱負担３径２階外120負担1.Text = ""
        Label柱負担３径２階外任1座背1.Text = "" : Label柱負担３径２階外任1細長1.Text = "" : Label柱負担３径２階外任1低減1.Text = "" : Label柱負担３径２階外任1有効1.Text = "" : Label柱負担３径２階外任1負担1.Text = ""
        Label柱負担３径２階外任2座背1.Text = "" : Label柱負担３径２階外任2細長1.Text = "" : Label柱負担３径２階外任2低減1.Text = "" : Label柱負担３径２階外任2有効1.Text = "" : Label柱負担３径２階外任2負担1.Text = ""
        ' Four result labels get their background set back to the system window color, whatever
        ' color they were given before.
        Label柱負担３径２階外1051.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外1201.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外任11.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)

        ' A blank standard leaves both lists empty, which is the state the clearing above already
        ' produced.
        If Combo柱負担３径２階外規格1.Text = "" Then

        ElseIf Combo柱負担３径２階外規格1.Text = ml.ndo Then
            ' Indices 0 to 380 are scanned, and k, k1 and k2 receive the positions of the three
            ' markers. A later repeat of a marker overwrites the earlier index. An absent marker
            ' leaves its index at 0, so k = 10 with k1 missing gives the range 11 To -1 and no
            ' species are added.
            For i = 0 To 380 Step 1
                If mh.HasiraKyodo(i) = ml.ndp Then
                    k = i
                ElseIf mh.HasiraKyodo(i) = ml.ndq Then
                    k1 = i
                ElseIf mh.HasiraKyodo(i) = ml.ndr Then
                    k2 = i
                End If
            Next i

            ' Rows strictly between the first and second marker are the species. With k = 10 and
            ' k1 = 14, rows 11, 12 and 13 are added, and the markers themselves never are.
            For i = k + 1 To k1 - 1 Step 1 '樹種一覧追加
                Combo柱負担３径２階外樹種1.Items.Add(mh.HasiraKyodo(i))
            Next i
            ' A trailing blank item lets the user pick an empty entry; the grade handler treats an
            ' empty grade as nothing to look up.
            Combo柱負担３径２階外樹種1.Items.Add("")
            ' Rows strictly between the second and third marker are the grades, so the markers
            ' must appear as k < k1 < k2 for both lists to fill.
            For i = k1 + 1 To k2 - 1 Step 1 '等級一覧追加
                Combo柱負担３径２階外等級1.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外等級1.Items.Add("")

        ElseIf Combo柱負担３径２階外規格1.Text = ml.nds Then
            ' The remaining branches repeat the same scan and fill with another standard's marker
            ' triple. A standard text matching none of the five branches leaves both lists empty.
            For i = 0 To 380 Step 1
                If mh.HasiraKyodo(i) = ml.ndt Then
                    k = i
                ElseIf mh.HasiraKyodo(i) = ml.ndu Then
                    k1 = i
                ElseIf mh.HasiraKyodo(i) = ml.ndv Then
                    k2 = i
                End If
            Next i

            For i = k + 1 To k1 - 1 Step 1
                Combo柱負担３径２階外樹種1.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外樹種1.Items.Add("")
            For i = k1 + 1 To k2 - 1 Step 1
                Combo柱負担３径２階外等級1.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外等級1.Items.Add("")

        ElseIf Combo柱負担３径２階外規格1.Text = ml.nay Then
            For i = 0 To 380 Step 1
                If mh.HasiraKyodo(i) = ml.ndw Then
                    k = i
                ElseIf mh.HasiraKyodo(i) = ml.ndx Then
                    k1 = i
                ElseIf mh.HasiraKyodo(i) = ml.ndy Then
                    k2 = i
                End If
            Next i

            For i = k + 1 To k1 - 1 Step 1
                Combo柱負担３径２階外樹種1.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外樹種1.Items.Add("")
            For i = k1 + 1 To k2 - 1 Step 1
                Combo柱負担３径２階外等級1.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外等級1.Items.Add("")

        ElseIf Combo柱負担３径２階外規格1.Text = ml.ndz Then
            For i = 0 To 380 Step 1
                If mh.HasiraKyodo(i) = ml.nea Then
                    k = i
                ElseIf mh.HasiraKyodo(i) = ml.neb Then
                    k1 = i
                ElseIf mh.HasiraKyodo(i) = ml.nec Then
                    k2 = i
                End If
            Next i

            For i = k + 1 To k1 - 1 Step 1
                Combo柱負担３径２階外樹種1.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外樹種1.Items.Add("")
            For i = k1 + 1 To k2 - 1 Step 1
                Combo柱負担３径２階外等級1.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外等級1.Items.Add("")

        ElseIf Combo柱負担３径２階外規格1.Text = ml.ned Then
            For i = 0 To 380 Step 1
                If mh.HasiraKyodo(i) = ml.nee Then
                    k = i
                ElseIf mh.HasiraKyodo(i) = ml.nef Then
                    k1 = i
                ElseIf mh.HasiraKyodo(i) = ml.neg Then
                    k2 = i
                End If
            Next i

            For i = k + 1 To k1 - 1 Step 1
                Combo柱負担３径２階外樹種1.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外樹種1.Items.Add("")
            For i = k1 + 1 To k2 - 1 Step 1
                Combo柱負担３径２階外等級1.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外等級1.Items.Add("")

        End If


    End Sub

    ''' <summary>
    ''' Changing the species invalidates any grade and any derived values, so the grade text and all
    ''' column 1 result labels are blanked. The grade list itself is kept because it depends only on
    ''' the standard.
    ''' </summary>
    Private Sub Combo柱負担３径２階外樹種1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階外樹種1.SelectedIndexChanged
        Combo柱負担３径２階外等級1.Text = ""
        Label柱負担３径２階外強度1.Text = "" : Label柱負担３径２階外1051.Text = "" : Label柱負担３径２階外1201.Text = "" : Label柱負担３径２階外任11.Text = "" : Label柱負担３径２階外任21.Text = ""
        Label柱負担３径２階外105座背1.Text = "" : Label柱負担３径２階外105細長1.Text = "" : Label柱負担３径２階外105低減1.Text = "" : Label柱負担３径２階外105有効1.Text = "" : Label柱負担３径２階外105負担1.Text = ""
        Label柱負担３径２階外120座背1.Text = "" : Label柱負担３径２階外120細長1.Text = "" : Label柱負担３径２階外120低減1.Text = "" : Label柱負担３径２階外120有効1.Text = "" : Label柱負担３径２階外120負担1.Text = ""
        Label柱負担３径２階外任1座背1.Text = "" : Label柱負担３径２階外任1細長1.Text = "" : Label柱負担３径２階外任1低減1.Text = "" : Label柱負担３径２階外任1有効1.Text = "" : Label柱負担３径２階外任1負担1.Text = ""
        Label柱負担３径２階外任2座背1.Text = "" : Label柱負担３径２階外任2細長1.Text = "" : Label柱負担３径２階外任2低減1.Text = "" : Label柱負担３径２階外任2有効1.Text = "" : Label柱負担３径２階外任2負担1.Text = ""
        Label柱負担３径２階外1051.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外1201.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外任11.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)

    End Sub

    ''' <summary>
    ''' Looks up the strength for the chosen standard, species and grade of column 1. All results
    ''' are cleared first, so an incomplete selection or a failed lookup never leaves an old value
    ''' on screen.
    ''' </summary>
    Private Sub Combo柱負担３径２階外等級1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階外等級1.SelectedIndexChanged
        Dim str1, str2 As String : str1 = "" : str2 = ""
        Dim s, s1 As Integer : s = 0 : s1 = 0
        Label柱負担３径２階外強度1.Text = "" : Label柱負担３径２階外1051.Text = "" : Label柱負担３径２階外1201.Text = "" : Label柱負担３径２階外任11.Text = "" : Label柱負担３径２階外任21.Text = ""
        Label柱負担３径２階外105座背1.Text = "" : Label柱負担３径２階外105細長1.Text = "" : Label柱負担３径２階外105低減1.Text = "" : Label柱負担３径２階外105有効1.Text = "" : Label柱負担３径２階外105負担1.Text = ""
        Label柱負担３径２階外120座背1.Text = "" : Label柱負担３径２階外120細長1.Text = "" : Label柱負担３径２階外120低減1.Text = "" : Label柱負担３径２階外120有効1.Text = "" : Label柱負担３径２階外120負担1.Text = ""
        Label柱負担３径２階外任1座背1.Text = "" : Label柱負担３径２階外任1細長1.Text = "" : Label柱負担３径２階外任1低減1.Text = "" : Label柱負担３径２階外任1有効1.Text = "" : Label柱負担３径２階外任1負担1.Text = ""
        Label柱負担３径２階外任2座背1.Text = "" : Label柱負担３径２階外任2細長1.Text = "" : Label柱負担３径２階外任2低減1.Text = "" : Label柱負担３径２階外任2有効1.Text = "" : Label柱負担３径２階外任2負担1.Text = ""
        Label柱負担３径２階外1051.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外1201.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外任11.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)

        ' Nothing is looked up while the grade, standard or species is blank, and the labels
        ' simply stay empty.
        If Combo柱負担３径２階外等級1.Text = "" Then

        ElseIf Combo柱負担３径２階外規格1.Text = "" Or Combo柱負担３径２階外樹種1.Text = "" Then

        Else
            ' The key is the plain concatenation of the three combo texts with no separator, and
            ' it is matched below as a substring of a table row.
            str1 = Combo柱負担３径２階外規格1.Text + Combo柱負担３径２階外樹種1.Text + Combo柱負担３径２階外等級1.Text
            ' The first row from index 0 upward that contains the key wins, so the row order in
            ' mh.HasiraKyodo decides between rows that both contain it.
            For s = 0 To 380 Step 1
                If InStr(mh.HasiraKyodo(s), str1) > 0 Then
                    str2 = mh.HasiraKyodo(s)
                    ' Each pass keeps the text starting one character after the next ml.lmc found
                    ' by InStr. Writing D for that delimiter, a row pDqDrDsDt becomes qDrDsDt,
                    ' then rDsDt, then sDt and finally t. When no delimiter remains, InStr gives 0
                    ' and Mid from position 1 returns the text unchanged, so a row with fewer than
                    ' four delimiters yields its last field.
                    For s1 = 1 To 4 Step 1
                        str2 = Mid(str2, InStr(str2, ml.lmc) + 1)   '柱強度(F)読込
                    Next s1
                    ' The jump leaves both loops at once and skips the not-found text below.
                    GoTo e101
                End If
            Next s
            ' Reached only when no row contains the key; ml.ndn is shown in place of a strength
            ' and the handler ends.
            Label柱負担３径２階外強度1.Text = ml.ndn : Exit Sub

e101:
            ' Trim strips surrounding spaces from the extracted field before display.
            Label柱負担３径２階外強度1.Text = Trim(str2)

        End If

    End Sub

    '３径G 2階外壁線　柱２　（基礎、土台、上台、１階、2階、補強、座背割れ・強度、負担）

    Private Sub Combo柱負担３径２階外規格2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階外規格2.SelectedIndexChanged
        ' Column 2 counterpart of the standard handler above, writing only to the controls ending
        ' in 2, so the two columns can hold different standards at once.
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0
        Dim k1 As Integer = 0
        Dim k2 As Integer = 0

        Combo柱負担３径２階外樹種2.Items.Clear() : Combo柱負担３径２階外等級2.Items.Clear() : Combo柱負担３径２階外樹種2.Text = "" : Combo柱負担３径２階外等級2.Text = ""
        Label柱負担３径２階外強度2.Text = "" : Label柱負担３径２階外1052.Text = "" : Label柱負担３径２階外1202.Text = "" : Label柱負担３径２階外任12.Text = "" : Label柱負担３径２階外任22.Text = ""
        Label柱負担３径２階外105座背2.Text = "" : Label柱負担３径２階外105細長2.Text = "" : Label柱負担３径２階外105低減2.Text = "" : Label柱負担３径２階外105有効2.Text = "" : Label柱負担３径２階外105負担2.Text = ""
        Label柱負担３径２階外120座背2.Text = "" : Label柱負担３径２階外120細長2.Text = "" : Label柱負担３径２階外120低減2.Text = "" : Label柱負担３径２階外120有効2.Text = "" : Label柱負担３径２階外120負担2.Text = ""
        Label柱負担３径２階外任1座背2.Text = "" : Label柱負担３径２階外任1細長2.Text = "" : Label柱負担３径２階外任1低減2.Text = "" : Label柱負担３径２階外任1有効2.Text = "" : Label柱負担３径２階外任1負担2.Text = ""
        Label柱負担３径２階外任2座背2.Text = "" : Label柱負担３径２階外任2細長2.Text = "" : Label柱負担３径２階外任2低減2.Text = "" : Label柱負担３径２階外任2有効2.Text = "" : Label柱負担３径２階外任2負担2.Text = ""
        Label柱負担３径２階外1052.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外1202.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外任12.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)

        If Combo柱負担３径２階外規格2.Text = "" Then

        ElseIf Combo柱負担３径２階外規格2.Text = ml.ndo Then
            ' Uses the same marker triple as column 1 for this standard, so both columns offer
            ' identical species and grade lists for equal standards.
            For i = 0 To 380 Step 1
                If mh.HasiraKyodo(i) = ml.ndp Then
                    k = i
                ElseIf mh.HasiraKyodo(i) = ml.ndq Then
                    k1 = i
                ElseIf mh.HasiraKyodo(i) = ml.ndr Then
                    k2 = i
                End If
            Next i

            For i = k + 1 To k1 - 1 Step 1 '樹種一覧追加
                Combo柱負担３径２階外樹種2.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外樹種2.Items.Add("")
            For i = k1 + 1 To k2 - 1 Step 1 '等級一覧追加
                Combo柱負担３径２階外等級2.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外等級2.Items.Add("")

        ElseIf Combo柱負担３径２階外規格2.Text = ml.nds Then
            For i = 0 To 380 Step 1
                If mh.HasiraKyodo(i) = ml.ndt Then
                    k = i
                ElseIf mh.HasiraKyodo(i) = ml.ndu Then
                    k1 = i
                ElseIf mh.HasiraKyodo(i) = ml.ndv Then
                    k2 = i
                End If
            Next i

            For i = k + 1 To k1 - 1 Step 1
                Combo柱負担３径２階外樹種2.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外樹種2.Items.Add("")
            For i = k1 + 1 To k2 - 1 Step 1
                Combo柱負担３径２階外等級2.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外等級2.Items.Add("")

        ElseIf Combo柱負担３径２階外規格2.Text = ml.nay Then
            For i = 0 To 380 Step 1
                If mh.HasiraKyodo(i) = ml.ndw Then
                    k = i
                ElseIf mh.HasiraKyodo(i) = ml.ndx Then
                    k1 = i
                ElseIf mh.HasiraKyodo(i) = ml.ndy Then
                    k2 = i
                End If
            Next i

            For i = k + 1 To k1 - 1 Step 1
                Combo柱負担３径２階外樹種2.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外樹種2.Items.Add("")
            For i = k1 + 1 To k2 - 1 Step 1
                Combo柱負担３径２階外等級2.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外等級2.Items.Add("")

        ElseIf Combo柱負担３径２階外規格2.Text = ml.ndz Then
            For i = 0 To 380 Step 1
                If mh.HasiraKyodo(i) = ml.nea Then
                    k = i
                ElseIf mh.HasiraKyodo(i) = ml.neb Then
                    k1 = i
                ElseIf mh.HasiraKyodo(i) = ml.nec Then
                    k2 = i
                End If
            Next i

            For i = k + 1 To k1 - 1 Step 1
                Combo柱負担３径２階外樹種2.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外樹種2.Items.Add("")
            For i = k1 + 1 To k2 - 1 Step 1
                Combo柱負担３径２階外等級2.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外等級2.Items.Add("")

        ElseIf Combo柱負担３径２階外規格2.Text = ml.ned Then
            ' As in column 1, any standard outside these five leaves the column 2 lists empty.
            For i = 0 To 380 Step 1
                If mh.HasiraKyodo(i) = ml.nee Then
                    k = i
                ElseIf mh.HasiraKyodo(i) = ml.nef Then
                    k1 = i
                ElseIf mh.HasiraKyodo(i) = ml.neg Then
                    k2 = i
                End If
            Next i

            For i = k + 1 To k1 - 1 Step 1
                Combo柱負担３径２階外樹種2.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外樹種2.Items.Add("")
            For i = k1 + 1 To k2 - 1 Step 1
                Combo柱負担３径２階外等級2.Items.Add(mh.HasiraKyodo(i))
            Next i
            Combo柱負担３径２階外等級2.Items.Add("")
        End If

    End Sub

    ''' <summary>
    ''' Clears only column 2's grade text and results, leaving column 1 untouched.
    ''' </summary>
    Private Sub Combo柱負担３径２階外樹種2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階外樹種2.SelectedIndexChanged
        Combo柱負担３径２階外等級2.Text = ""
        Label柱負担３径２階外強度2.Text = "" : Label柱負担３径２階外1052.Text = "" : Label柱負担３径２階外1202.Text = "" : Label柱負担３径２階外任12.Text = "" : Label柱負担３径２階外任22.Text = ""
        Label柱負担３径２階外105座背2.Text = "" : Label柱負担３径２階外105細長2.Text = "" : Label柱負担３径２階外105低減2.Text = "" : Label柱負担３径２階外105有効2.Text = "" : Label柱負担３径２階外105負担2.Text = ""
        Label柱負担３径２階外120座背2.Text = "" : Label柱負担３径２階外120細長2.Text = "" : Label柱負担３径２階外120低減2.Text = "" : Label柱負担３径２階外120有効2.Text = "" : Label柱負担３径２階外120負担2.Text = ""
        Label柱負担３径２階外任1座背2.Text = "" : Label柱負担３径２階外任1細長2.Text = "" : Label柱負担３径２階外任1低減2.Text = "" : Label柱負担３径２階外任1有効2.Text = "" : Label柱負担３径２階外任1負担2.Text = ""
        Label柱負担３径２階外任2座背2.Text = "" : Label柱負担３径２階外任2細長2.Text = "" : Label柱負担３径２階外任2低減2.Text = "" : Label柱負担３径２階外任2有効2.Text = "" : Label柱負担３径２階外任2負担2.Text = ""
        Label柱負担３径２階外1052.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外1202.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外任12.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)

    End Sub

    ''' <summary>
    ''' Strength lookup for column 2, following the same steps as the column 1 handler, including
    ''' the first-match rule and the four-pass field extraction.
    ''' </summary>
    Private Sub Combo柱負担３径２階外等級2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階外等級2.SelectedIndexChanged
        Dim str1, str2 As String : str1 = "" : str2 = ""
        Dim s, s1 As Integer : s = 0 : s1 = 0
        Label柱負担３径２階外強度2.Text = "" : Label柱負担３径２階外1052.Text = "" : Label柱負担３径２階外1202.Text = "" : Label柱負担３径２階外任12.Text = "" : Label柱負担３径２階外任22.Text = ""
        Label柱負担３径２階外105座背2.Text = "" : Label柱負担３径２階外105細長2.Text = "" : Label柱負担３径２階外105低減2.Text = "" : Label柱負担３径２階外105有効2.Text = "" : Label柱負担３径２階外105負担2.Text = ""
        Label柱負担３径２階外120座背2.Text = "" : Label柱負担３径２階外120細長2.Text = "" : Label柱負担３径２階外120低減2.Text = "" : Label柱負担３径２階外120有効2.Text = "" : Label柱負担３径２階外120負担2.Text = ""
        Label柱負担３径２階外任1座背2.Text = "" : Label柱負担３径２階外任1細長2.Text = "" : Label柱負担３径２階外任1低減2.Text = "" : Label柱負担３径２階外任1有効2.Text = "" : Label柱負担３径２階外任1負担2.Text = ""
        Label柱負担３径２階外任2座背2.Text = "" : Label柱負担３径２階外任2細長2.Text = "" : Label柱負担３径２階外任2低減2.Text = "" : Label柱負担３径２階外任2有効2.Text = "" : Label柱負担３径２階外任2負担2.Text = ""
        Label柱負担３径２階外1052.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外1202.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外任12.BackColor = Color.FromKnownColor(KnownColor.Window) : Label柱負担３径２階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)

        If Combo柱負担３径２階外等級2.Text = "" Then

        ElseIf Combo柱負担３径２階外規格2.Text = "" Or Combo柱負担３径２階外樹種2.Text = "" Then

        Else
            str1 = Combo柱負担３径２階外規格2.Text + Combo柱負担３径２階外樹種2.Text + Combo柱負担３径２階外等級2.Text
            For s = 0 To 380 Step 1
                If InStr(mh.HasiraKyodo(s), str1) > 0 Then
                    str2 = mh.HasiraKyodo(s)
                    ' Same four cuts at ml.lmc as for column 1, leaving the fifth field, or the
                    ' last one if the row has fewer delimiters.
                    For s1 = 1 To 4 Step 1
                        str2 = Mid(str2, InStr(str2, ml.lmc) + 1)   '柱強度(F)読込
                    Next s1
                    GoTo e101
                End If
            Next s
            ' Column 2's not-found path shows ml.ndn, while the other result labels stay blank
            ' from the clearing above.
            Label柱負担３径２階外強度2.Text = ml.ndn : Exit Sub

e101:
            ' Only the strength label is filled here; the remaining column 2 result labels stay
            ' blank.
            Label柱負担３径２階外強度2.Text = Trim(str2)

        End If
    End Sub

End Class
