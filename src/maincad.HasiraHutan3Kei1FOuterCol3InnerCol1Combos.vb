' Drives two identical sets of three cascading drop-downs: one set uses the controls suffixed 3 on
' the 外 side, the other the controls suffixed 1 on the 内 side. Picking the first drop-down finds
' three marker rows in the 381-entry string table ma.mh.HasiraKyodo. It then fills the second and
' third drop-downs with the rows lying between those markers. Picking the second only wipes the
' results, while picking the third joins all three texts into a key, finds the first table row
' containing it and shows one field of that row. Every handler blanks the same result labels
' first, and the drop-downs must be chosen in order for the lookup to run.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds both dependent lists for the newly chosen first-level entry. The chosen text is
    ''' compared against five strings from ma.ml, and each match names its own trio of marker
    ''' strings that bracket the two lists inside the table.
    ''' </summary>
    Private Sub Combo柱負担３径１階外規格3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo柱負担３径１階外規格3.SelectedIndexChanged

        Dim i As Integer = 0
        Dim ip As Integer = 0
        Dim iM As Integer = 0
        Dim ipVar As Integer = 0
        Dim iMVar As Integer = 0

        ' Both lists and every result are emptied before refilling, so entries from the previously
        ' chosen first-level value cannot stay selectable.
        Combo柱負担３径１階外樹種3.Items.Clear()
        Combo柱負担３径１階外等級3.Items.Clear()
        Combo柱負担３径１階外樹種3.Text = ""
        Combo柱負担３径１階外等級3.Text = ""
        Label柱負担３径１階外強度3.Text = ""
        Label柱負担３径１階外1053.Text = ""
        Label柱負担３径１階外1203.Text = ""
        Label柱負担３径１階外任13.Text = ""
        Label柱負担３径１階外任23.Text = ""
        Label柱負担３径１階外105座背3.Text = ""
        Label柱負担３径１階外105細長3.Text = ""
        Label柱負担３径１階外105低減3.Text = ""
        Label柱負担３径１階外105有効3.Text = ""
        Label柱負担３径１階外105負担3.Text = ""
        Label柱負担３径１階外120座背3.Text = ""
        Label柱負担３径１階外120細長3.Text = ""
        Label柱負担３径１階外120低減3.Text = ""
        Label柱負担３径１階外120有効3.Text = ""
        Label柱負担３径１階外120負担3.Text = ""
        Label柱負担３径１階外任1座背3.Text = ""
        Label柱負担３径１階外任1細長3.Text = ""
        Label柱負担３径１階外任1低減3.Text = ""
        Label柱負担３径１階外任1有効3.Text = ""
        Label柱負担３径１階外任1負担3.Text = ""
        Label柱負担３径１階外任2座背3.Text = ""
        Label柱負担３径１階外任2細長3.Text = ""
        Label柱負担３径１階外任2低減3.Text = ""
        Label柱負担３径１階外任2有効3.Text = ""
        Label柱負担３径１階外任2負担3.Text = ""

        ' Puts the four main result labels back to the system window colour, so no colour set
        ' during an earlier result survives the new selection.
        Label柱負担３径１階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)

        ' An empty choice, or text matching none of the five strings, leaves both dependent lists
        ' empty after the clearing above.
        If Combo柱負担３径１階外規格3.Text = "" Then
        ElseIf Combo柱負担３径１階外規格3.Text = ma.ml.ndo() Then
            i = 0
            ' Walks indices 0 through 380, the whole table, without stopping early. If a marker
            ' string occurs more than once, the last index where it matched is the one kept.
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.ndp() Then
                    ipVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndq() Then
                    iMVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndr() Then
                    iM = i
                End If
                i = i + 1
            Loop Until i = 380 + 1
            ' Rows strictly between the first and second marker become the second drop-down's
            ' list, and rows strictly between the second and third marker become the third
            ' drop-down's list. For example, markers found at 10, 15 and 20 give rows 11 to 14 and
            ' rows 16 to 19.
            For i = ipVar + 1 To iMVar - 1
                Combo柱負担３径１階外樹種3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            ' The trailing blank item lets the user pick an empty entry. In the third drop-down
            ' that empty pick makes the lookup handler exit with all results blank.
            Combo柱負担３径１階外樹種3.Items.Add("")
            For i = iMVar + 1 To iM - 1
                Combo柱負担３径１階外等級3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階外等級3.Items.Add("")
        ElseIf Combo柱負担３径１階外規格3.Text = ma.ml.nds() Then
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.ndt() Then
                    ipVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndu() Then
                    iMVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndv() Then
                    iM = i
                End If
                i = i + 1
            Loop Until i = 380 + 1
            For i = ipVar + 1 To iMVar - 1
                Combo柱負担３径１階外樹種3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階外樹種3.Items.Add("")
            For i = iMVar + 1 To iM - 1
                Combo柱負担３径１階外等級3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階外等級3.Items.Add("")
        ElseIf Combo柱負担３径１階外規格3.Text = ma.ml.nay() Then
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.ndw() Then
                    ipVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndx() Then
                    iMVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndy() Then
                    iM = i
                End If
                i = i + 1
            Loop Until i = 380 + 1
            For i = ipVar + 1 To iMVar - 1
                Combo柱負担３径１階外樹種3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階外樹種3.Items.Add("")
            For i = iMVar + 1 To iM - 1
                Combo柱負担３径１階外等級3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階外等級3.Items.Add("")
        ElseIf Combo柱負担３径１階外規格3.Text = ma.ml.ndz() Then
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.nea() Then
                    ipVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.neb() Then
                    iMVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.nec() Then
                    iM = i
                End If
                i = i + 1
            Loop Until i = 380 + 1
            For i = ipVar + 1 To iMVar - 1
                Combo柱負担３径１階外樹種3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階外樹種3.Items.Add("")
            For i = iMVar + 1 To iM - 1
                Combo柱負担３径１階外等級3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階外等級3.Items.Add("")
        ElseIf Combo柱負担３径１階外規格3.Text = ma.ml.ned() Then
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.nee() Then
                    ipVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.nef() Then
                    iMVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.neg() Then
                    iM = i
                End If
                i = i + 1
            Loop Until i = 380 + 1
            For i = ipVar + 1 To iMVar - 1
                Combo柱負担３径１階外樹種3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階外樹種3.Items.Add("")
            For i = iMVar + 1 To iM - 1
                Combo柱負担３径１階外等級3.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階外等級3.Items.Add("")
        End If

    End Sub

    ''' <summary>
    ''' Changing the second drop-down invalidates any earlier lookup. It therefore clears the third
    ''' drop-down's text and all results, but leaves the third drop-down's item list alone because
    ''' that list depends only on the first drop-down.
    ''' </summary>
    Private Sub Combo柱負担３径１階外樹種3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo柱負担３径１階外樹種3.SelectedIndexChanged

        Combo柱負担３径１階外等級3.Text = ""
        Label柱負担３径１階外強度3.Text = ""
        Label柱負担３径１階外1053.Text = ""
        Label柱負担３径１階外1203.Text = ""
        Label柱負担３径１階外任13.Text = ""
        Label柱負担３径１階外任23.Text = ""
        Label柱負担３径１階外105座背3.Text = ""
        Label柱負担３径１階外105細長3.Text = ""
        Label柱負担３径１階外105低減3.Text = ""
        Label柱負担３径１階外105有効3.Text = ""
        Label柱負担３径１階外105負担3.Text = ""
        Label柱負担３径１階外120座背3.Text = ""
        Label柱負担３径１階外120細長3.Text = ""
        Label柱負担３径１階外120低減3.Text = ""
        Label柱負担３径１階外120有効3.Text = ""
        Label柱負担３径１階外120負担3.Text = ""
        Label柱負担３径１階外任1座背3.Text = ""
        Label柱負担３径１階外任1細長3.Text = ""
        Label柱負担３径１階外任1低減3.Text = ""
        Label柱負担３径１階外任1有効3.Text = ""
        Label柱負担３径１階外任1負担3.Text = ""
        Label柱負担３径１階外任2座背3.Text = ""
        Label柱負担３径１階外任2細長3.Text = ""
        Label柱負担３径１階外任2低減3.Text = ""
        Label柱負担３径１階外任2有効3.Text = ""
        Label柱負担３径１階外任2負担3.Text = ""

        Label柱負担３径１階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)

    End Sub

    ''' <summary>
    ''' Looks up the table row for the current three-part selection and shows one field of it in the
    ''' first result label. The other result labels are only cleared here and receive no value from
    ''' this handler.
    ''' </summary>
    Private Sub Combo柱負担３径１階外等級3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo柱負担３径１階外等級3.SelectedIndexChanged

        Dim cs As String = ""
        Dim tx As String = ""
        Dim i As Integer = 0
        Dim sp As Integer = 0

        Label柱負担３径１階外強度3.Text = ""
        Label柱負担３径１階外1053.Text = ""
        Label柱負担３径１階外1203.Text = ""
        Label柱負担３径１階外任13.Text = ""
        Label柱負担３径１階外任23.Text = ""
        Label柱負担３径１階外105座背3.Text = ""
        Label柱負担３径１階外105細長3.Text = ""
        Label柱負担３径１階外105低減3.Text = ""
        Label柱負担３径１階外105有効3.Text = ""
        Label柱負担３径１階外105負担3.Text = ""
        Label柱負担３径１階外120座背3.Text = ""
        Label柱負担３径１階外120細長3.Text = ""
        Label柱負担３径１階外120低減3.Text = ""
        Label柱負担３径１階外120有効3.Text = ""
        Label柱負担３径１階外120負担3.Text = ""
        Label柱負担３径１階外任1座背3.Text = ""
        Label柱負担３径１階外任1細長3.Text = ""
        Label柱負担３径１階外任1低減3.Text = ""
        Label柱負担３径１階外任1有効3.Text = ""
        Label柱負担３径１階外任1負担3.Text = ""
        Label柱負担３径１階外任2座背3.Text = ""
        Label柱負担３径１階外任2細長3.Text = ""
        Label柱負担３径１階外任2低減3.Text = ""
        Label柱負担３径１階外任2有効3.Text = ""
        Label柱負担３径１階外任2負担3.Text = ""

        Label柱負担３径１階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)

        ' Runs after the clearing, so an empty third choice still leaves every result blank.
        If Combo柱負担３径１階外等級3.Text = "" Then
            Exit Sub
        End If

        ' Both earlier drop-downs must hold text; otherwise the key below would be built from only
        ' part of the selection.
        If Combo柱負担３径１階外規格3.Text = "" Or Combo柱負担３径１階外樹種3.Text = "" Then
            Exit Sub
        End If

        ' The key is the three texts joined with nothing between them, so a row matches only if it
        ' contains them side by side in this order.
        cs = Combo柱負担３径１階外規格3.Text & Combo柱負担３径１階外樹種3.Text & Combo柱負担３径１階外等級3.Text

        i = 0
        Do
            ' InStr tests for the key anywhere in the row, not for equality. The GoTo leaves the
            ' scan at the first row that contains it, so earlier rows take precedence over later
            ' ones.
            If InStr(ma.mh.HasiraKyodo(i), cs) > 0 Then
                tx = ma.mh.HasiraKyodo(i)
                ' Each pass cuts the string just after the first character of the first occurrence
                ' of the ma.ml.lmc() text, so four passes drop the first four fields. With a
                ' one-character separator s, a row a s b s c s d s e ends as just e.
                For sp = 1 To 4
                    tx = Mid(tx, InStr(tx, ma.ml.lmc()) + 1)
                Next
                GoTo lp0
            End If
            i = i + 1
        Loop Until i = 380 + 1

        ' Reached only when none of the 381 rows contains the key; the label then shows the fixed
        ' text from ma.ml.ndn() instead of a field.
        Label柱負担３径１階外強度3.Text = ma.ml.ndn()
        Exit Sub

lp0:

        ' Trim removes spaces left around the extracted field before it is shown.
        Label柱負担３径１階外強度3.Text = Trim(tx)
    End Sub

    ''' <summary>
    ''' Same cascade as the first handler above, applied to the drop-downs and labels suffixed 1. A
    ''' change to either set leaves the other set's controls untouched.
    ''' </summary>
    Private Sub Combo柱負担３径１階内規格1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo柱負担３径１階内規格1.SelectedIndexChanged

        Dim i As Integer = 0
        Dim ip As Integer = 0
        Dim iM As Integer = 0
        Dim ipVar As Integer = 0
        Dim iMVar As Integer = 0

        Combo柱負担３径１階内樹種1.Items.Clear()
        Combo柱負担３径１階内等級1.Items.Clear()
        Combo柱負担３径１階内樹種1.Text = ""
        Combo柱負担３径１階内等級1.Text = ""
        Label柱負担３径１階内強度1.Text = ""
        Label柱負担３径１階内1051.Text = ""
        Label柱負担３径１階内1201.Text = ""
        Label柱負担３径１階内任11.Text = ""
        Label柱負担３径１階内任21.Text = ""
        Label柱負担３径１階内105座背1.Text = ""
        Label柱負担３径１階内105細長1.Text = ""
        Label柱負担３径１階内105低減1.Text = ""
        Label柱負担３径１階内105有効1.Text = ""
        Label柱負担３径１階内105負担1.Text = ""
        Label柱負担３径１階内120座背1.Text = ""
        Label柱負担３径１階内120細長1.Text = ""
        Label柱負担３径１階内120低減1.Text = ""
        Label柱負担３径１階内120有効1.Text = ""
        Label柱負担３径１階内120負担1.Text = ""
        Label柱負担３径１階内任1座背1.Text = ""
        Label柱負担３径１階内任1細長1.Text = ""
        Label柱負担３径１階内任1低減1.Text = ""
        Label柱負担３径１階内任1有効1.Text = ""
        Label柱負担３径１階内任1負担1.Text = ""
        Label柱負担３径１階内任2座背1.Text = ""
        Label柱負担３径１階内任2細長1.Text = ""
        Label柱負担３径１階内任2低減1.Text = ""
        Label柱負担３径１階内任2有効1.Text = ""
        Label柱負担３径１階内任2負担1.Text = ""

        Label柱負担３径１階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)

        If Combo柱負担３径１階内規格1.Text = "" Then
        ElseIf Combo柱負担３径１階内規格1.Text = ma.ml.ndo() Then
            i = 0
            ' The three marker indices start at 0 before this scan and each match overwrites the
            ' stored index, so a marker string that never matches keeps index 0.
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.ndp() Then
                    ipVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndq() Then
                    iMVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndr() Then
                    iM = i
                End If
                i = i + 1
            Loop Until i = 380 + 1
            For i = ipVar + 1 To iMVar - 1
                Combo柱負担３径１階内樹種1.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内樹種1.Items.Add("")
            ' For example, with the second marker at 40 and the third at 43, rows 41 and 42 are
            ' listed. Adjacent markers at 40 and 41 give an empty range, so only the blank item is
            ' added.
            For i = iMVar + 1 To iM - 1
                Combo柱負担３径１階内等級1.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級1.Items.Add("")
        ElseIf Combo柱負担３径１階内規格1.Text = ma.ml.nds() Then
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.ndt() Then
                    ipVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndu() Then
                    iMVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndv() Then
                    iM = i
                End If
                i = i + 1
            Loop Until i = 380 + 1
            For i = ipVar + 1 To iMVar - 1
                Combo柱負担３径１階内樹種1.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内樹種1.Items.Add("")
            For i = iMVar + 1 To iM - 1
                Combo柱負担３径１階内等級1.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級1.Items.Add("")
        ElseIf Combo柱負担３径１階内規格1.Text = ma.ml.nay() Then
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.ndw() Then
                    ipVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndx() Then
                    iMVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndy() Then
                    iM = i
                End If
                i = i + 1
            Loop Until i = 380 + 1
            For i = ipVar + 1 To iMVar - 1
                Combo柱負担３径１階内樹種1.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内樹種1.Items.Add("")
            For i = iMVar + 1 To iM - 1
                Combo柱負担３径１階内等級1.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級1.Items.Add("")
        ElseIf Combo柱負担３径１階内規格1.Text = ma.ml.ndz() Then
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.nea() Then
                    ipVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.neb() Then
                    iMVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.nec() Then
                    iM = i
                End If
                i = i + 1
            Loop Until i = 380 + 1
            For i = ipVar + 1 To iMVar - 1
                Combo柱負担３径１階内樹種1.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内樹種1.Items.Add("")
            For i = iMVar + 1 To iM - 1
                Combo柱負担３径１階内等級1.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級1.Items.Add("")
        ElseIf Combo柱負担３径１階内規格1.Text = ma.ml.ned() Then
            i = 0
            Do
                If ma.mh.HasiraKyodo(i) = ma.ml.nee() Then
                    ipVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.nef() Then
                    iMVar = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.neg() Then
                    iM = i
                End If
                i = i + 1
            Loop Until i = 380 + 1
            For i = ipVar + 1 To iMVar - 1
                Combo柱負担３径１階内樹種1.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内樹種1.Items.Add("")
            For i = iMVar + 1 To iM - 1
                Combo柱負担３径１階内等級1.Items.Add(ma.mh.HasiraKyodo(i))
            Next
            Combo柱負担３径１階内等級1.Items.Add("")
        End If

    End Sub

    ''' <summary>
    ''' Counterpart of the second-drop-down handler for the set suffixed 1. It clears the third
    ''' drop-down's text but not its items, so the list built from the first drop-down remains
    ''' available for the next pick.
    ''' </summary>
    Private Sub Combo柱負担３径１階内樹種1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo柱負担３径１階内樹種1.SelectedIndexChanged

        Combo柱負担３径１階内等級1.Text = ""
        Label柱負担３径１階内強度1.Text = ""
        Label柱負担３径１階内1051.Text = ""
        Label柱負担３径１階内1201.Text = ""
        Label柱負担３径１階内任11.Text = ""
        Label柱負担３径１階内任21.Text = ""
        Label柱負担３径１階内105座背1.Text = ""
        Label柱負担３径１階内105細長1.Text = ""
        Label柱負担３径１階内105低減1.Text = ""
        Label柱負担３径１階内105有効1.Text = ""
        Label柱負担３径１階内105負担1.Text = ""
        Label柱負担３径１階内120座背1.Text = ""
        Label柱負担３径１階内120細長1.Text = ""
        Label柱負担３径１階内120低減1.Text = ""
        Label柱負担３径１階内120有効1.Text = ""
        Label柱負担３径１階内120負担1.Text = ""
        Label柱負担３径１階内任1座背1.Text = ""
        Label柱負担３径１階内任1細長1.Text = ""
        Label柱負担３径１階内任1低減1.Text = ""
        Label柱負担３径１階内任1有効1.Text = ""
        Label柱負担３径１階内任1負担1.Text = ""
        Label柱負担３径１階内任2座背1.Text = ""
        Label柱負担３径１階内任2細長1.Text = ""
        Label柱負担３径１階内任2低減1.Text = ""
        Label柱負担３径１階内任2有効1.Text = ""
        Label柱負担３径１階内任2負担1.Text = ""

        Label柱負担３径１階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)

    End Sub

    ''' <summary>
    ''' Counterpart of the lookup above for the set suffixed 1. It reads only this set's three
    ''' drop-downs and writes only to this set's first result label.
    ''' </summary>
    Private Sub Combo柱負担３径１階内等級1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo柱負担３径１階内等級1.SelectedIndexChanged

        Dim cs As String = ""
        Dim tx As String = ""
        Dim i As Integer = 0
        Dim sp As Integer = 0

        Label柱負担３径１階内強度1.Text = ""
        Label柱負担３径１階内1051.Text = ""
        Label柱負担３径１階内1201.Text = ""
        Label柱負担３径１階内任11.Text = ""
        Label柱負担３径１階内任21.Text = ""
        Label柱負担３径１階内105座背1.Text = ""
        Label柱負担３径１階内105細長1.Text = ""
        Label柱負担３径１階内105低減1.Text = ""
        Label柱負担３径１階内105有効1.Text = ""
        Label柱負担３径１階内105負担1.Text = ""
        Label柱負担３径１階内120座背1.Text = ""
        Label柱負担３径１階内120細長1.Text = ""
        Label柱負担３径１階内120低減1.Text = ""
        Label柱負担３径１階内120有効1.Text = ""
        Label柱負担３径１階内120負担1.Text = ""
        Label柱負担３径１階内任1座背1.Text = ""
        Label柱負担３径１階内任1細長1.Text = ""
        Label柱負担３径１階内任1低減1.Text = ""
        Label柱負担３径１階内任1有効1.Text = ""
        Label柱負担３径１階内任1負担1.Text = ""
        Label柱負担３径１階内任2座背1.Text = ""
        Label柱負担３径１階内任2細長1.Text = ""
        Label柱負担３径１階内任2低減1.Text = ""
        Label柱負担３径１階内任2有効1.Text = ""
        Label柱負担３径１階内任2負担1.Text = ""

        Label柱負担３径１階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)

        If Combo柱負担３径１階内等級1.Text = "" Then
            Exit Sub
        End If

        If Combo柱負担３径１階内規格1.Text = "" Or Combo柱負担３径１階内樹種1.Text = "" Then
            Exit Sub
        End If

        ' For example, texts P, Q and R give the key PQR, which also matches a row containing
        ' XPQRY, since the test below is a substring search.
        cs = Combo柱負担３径１階内規格1.Text & Combo柱負担３径１階内樹種1.Text & Combo柱負担３径１階内等級1.Text

        i = 0
        Do
            If InStr(ma.mh.HasiraKyodo(i), cs) > 0 Then
                tx = ma.mh.HasiraKyodo(i)
                ' If a row holds fewer than four separators, InStr returns 0 on the later passes
                ' and Mid from position 1 returns the string unchanged. The text left after the
                ' last separator found is then what gets shown.
                For sp = 1 To 4
                    tx = Mid(tx, InStr(tx, ma.ml.lmc()) + 1)
                Next
                GoTo lp0
            End If
            i = i + 1
        Loop Until i = 380 + 1

        ' In both outcomes the remaining result labels stay blank; only this one label gets either
        ' the not-found text or the extracted field.
        Label柱負担３径１階内強度1.Text = ma.ml.ndn()
        Exit Sub

lp0:

        Label柱負担３径１階内強度1.Text = Trim(tx)
    End Sub

End Class
