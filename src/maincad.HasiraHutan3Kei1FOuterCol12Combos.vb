' Three cascading combo boxes drive a lookup in mh.HasiraKyodo, and this code holds two identical
' sets of them, suffixed 1 and 2, each with its own labels. Choosing a 規格 entry finds three marker
' entries in the table. It fills the 樹種 list with the entries between the first two markers and
' the 等級 list with the entries between the last two. Choosing 等級 joins the three combo texts,
' finds the first table entry that contains them, and shows part of that entry in the 強度 label.
' Each handler blanks every label below the control it handles, so the intended order of choices
' is 規格, then 樹種, then 等級.
Option Strict Off
Option Explicit On

Partial Public Class maincad
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the 樹種 and 等級 lists for set 1 whenever 規格 changes, so these lists only ever hold
    ''' entries from the block that belongs to the current 規格 choice.
    ''' </summary>
    Private Sub Combo柱負担３径１階外規格1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径１階外規格1.SelectedIndexChanged
        ' tyos, hjks and hjkt hold the table indexes of the three markers for the chosen 規格; each
        ' starts at 0, which is what the fill loops see if a marker is never found.
        Dim tyo1 As Integer = 0
        Dim hjk6 As Integer = 0
        Dim tyos As Integer = 0
        Dim hjks As Integer = 0
        Dim hjkt As Integer = 0

        ' Clears the old lists before any early exit, so a blank 規格 leaves both dependent combos
        ' empty rather than showing entries from an earlier block.
        Combo柱負担３径１階外樹種1.Items.Clear()
        Combo柱負担３径１階外等級1.Items.Clear()

        ' Blanks the dependent selections and the 強度 result so nothing derived from the previous
        ' 規格 stays on screen.
        Combo柱負担３径１階外樹種1.Text = ""
        Combo柱負担３径１階外等級1.Text = ""
        Label柱負担３径１階外強度1.Text = ""

        ' Blanks the four summary labels and all twenty detail labels of set 1; the two other
        ' handlers below repeat this same reset, so a new label must be added to all three.
        Label柱負担３径１階外1051.Text = ""
        Label柱負担３径１階外1201.Text = ""
        Label柱負担３径１階外任11.Text = ""
        Label柱負担３径１階外任21.Text = ""

        Label柱負担３径１階外105座背1.Text = ""
        Label柱負担３径１階外105細長1.Text = ""
        Label柱負担３径１階外105低減1.Text = ""
        Label柱負担３径１階外105有効1.Text = ""
        Label柱負担３径１階外105負担1.Text = ""
        Label柱負担３径１階外120座背1.Text = ""
        Label柱負担３径１階外120細長1.Text = ""
        Label柱負担３径１階外120低減1.Text = ""
        Label柱負担３径１階外120有効1.Text = ""
        Label柱負担３径１階外120負担1.Text = ""
        Label柱負担３径１階外任1座背1.Text = ""
        Label柱負担３径１階外任1細長1.Text = ""
        Label柱負担３径１階外任1低減1.Text = ""
        Label柱負担３径１階外任1有効1.Text = ""
        Label柱負担３径１階外任1負担1.Text = ""
        Label柱負担３径１階外任2座背1.Text = ""
        Label柱負担３径１階外任2細長1.Text = ""
        Label柱負担３径１階外任2低減1.Text = ""
        Label柱負担３径１階外任2有効1.Text = ""
        Label柱負担３径１階外任2負担1.Text = ""

        ' Sets the four summary labels back to the system window colour, so any earlier colouring
        ' of them does not stay once the inputs change.
        Label柱負担３径１階外1051.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外1201.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外任11.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外任21.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

        ' A blank 規格 has no block to list, so the handler stops here with both dependent combos
        ' empty; a 規格 text that matches none of the five ml values also falls through with empty
        ' lists.
        If Combo柱負担３径１階外規格1.Text = "" Then
            Exit Sub
        ElseIf Combo柱負担３径１階外規格1.Text = ml.ndo Then
            ' Scans indexes 0 through 380 in full with no early exit, so the table must have at
            ' least 381 entries, and if a marker occurs twice the last occurrence wins.
            For tyo1 = 0 To 380 Step 1
                If mh.HasiraKyodo(tyo1) = ml.ndp Then
                    tyos = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.ndq Then
                    hjks = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.ndr Then
                    hjkt = tyo1
                End If
            Next
            ' Adds the entries strictly between the first and second markers; for example, markers
            ' at 10, 20 and 30 put entries 11 to 19 (nine items) in 樹種 and entries 21 to 29 in 等級.
            ' If the markers are missing or out of order the range is empty and nothing is added.
            For tyo1 = tyos + 1 To hjks - 1 Step 1
                Combo柱負担３径１階外樹種1.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            ' Appends a blank item after the real entries, which lets the user choose an empty
            ' selection again; the 等級 handler treats an empty text as "no choice" and exits.
            Combo柱負担３径１階外樹種1.Items.Add("")

            ' Fills 等級 from the second block, between the second and third markers, using the same
            ' exclusive bounds as the 樹種 loop.
            For tyo1 = hjks + 1 To hjkt - 1 Step 1
                Combo柱負担３径１階外等級1.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外等級1.Items.Add("")

        ElseIf Combo柱負担３径１階外規格1.Text = ml.nds Then
            For tyo1 = 0 To 380 Step 1
                If mh.HasiraKyodo(tyo1) = ml.ndt Then
                    tyos = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.ndu Then
                    hjks = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.ndv Then
                    hjkt = tyo1
                End If
            Next
            For tyo1 = tyos + 1 To hjks - 1 Step 1
                Combo柱負担３径１階外樹種1.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外樹種1.Items.Add("")

            For tyo1 = hjks + 1 To hjkt - 1 Step 1
                Combo柱負担３径１階外等級1.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外等級1.Items.Add("")

        ElseIf Combo柱負担３径１階外規格1.Text = ml.nay Then
            ' This branch and the two after it repeat the same scan-and-fill steps; only the three
            ' ml marker values differ, each set tied to one 規格 value.
            For tyo1 = 0 To 380 Step 1
                If mh.HasiraKyodo(tyo1) = ml.ndw Then
                    tyos = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.ndx Then
                    hjks = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.ndy Then
                    hjkt = tyo1
                End If
            Next
            For tyo1 = tyos + 1 To hjks - 1 Step 1
                Combo柱負担３径１階外樹種1.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外樹種1.Items.Add("")

            For tyo1 = hjks + 1 To hjkt - 1 Step 1
                Combo柱負担３径１階外等級1.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外等級1.Items.Add("")

        ElseIf Combo柱負担３径１階外規格1.Text = ml.ndz Then
            ' Same marker scan for the ml.ndz choice, using ml.nea, ml.neb and ml.nec as the three
            ' boundaries.
            For tyo1 = 0 To 380 Step 1
                If mh.HasiraKyodo(tyo1) = ml.nea Then
                    tyos = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.neb Then
                    hjks = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.nec Then
                    hjkt = tyo1
                End If
            Next
            For tyo1 = tyos + 1 To hjks - 1 Step 1
                Combo柱負担３径１階外樹種1.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外樹種1.Items.Add("")

            For tyo1 = hjks + 1 To hjkt - 1 Step 1
                Combo柱負担３径１階外等級1.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外等級1.Items.Add("")

        ElseIf Combo柱負担３径１階外規格1.Text = ml.ned Then
            ' Same marker scan for the ml.ned choice, using ml.nee, ml.nef and ml.neg as the
            ' boundaries.
            For tyo1 = 0 To 380 Step 1
                If mh.HasiraKyodo(tyo1) = ml.nee Then
                    tyos = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.nef Then
                    hjks = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.neg Then
                    hjkt = tyo1
                End If
            Next
            For tyo1 = tyos + 1 To hjks - 1 Step 1
                Combo柱負担３径１階外樹種1.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外樹種1.Items.Add("")

            For tyo1 = hjks + 1 To hjkt - 1 Step 1
                Combo柱負担３径１階外等級1.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外等級1.Items.Add("")

        End If
    End Sub
    ''' <summary>
    ''' Any change of 樹種 makes the current 等級 choice and every computed value stale, so all of them
    ''' are blanked; the 等級 list itself is kept because it depends only on 規格.
    ''' </summary>
    Private Sub Combo柱負担３径１階外樹種1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径１階外樹種1.SelectedIndexChanged
        ' Blanking the 等級 text forces the user to choose 等級 again, and that choice is the only
        ' step in this code that fills the 強度 label.
        Combo柱負担３径１階外等級1.Text = ""
        Label柱負担３径１階外強度1.Text = ""

        Label柱負担３径１階外1051.Text = ""
        Label柱負担３径１階外1201.Text = ""
        Label柱負担３径１階外任11.Text = ""
        Label柱負担３径１階外任21.Text = ""

        Label柱負担３径１階外105座背1.Text = ""
        Label柱負担３径１階外105細長1.Text = ""
        Label柱負担３径１階外105低減1.Text = ""
        Label柱負担３径１階外105有効1.Text = ""
        Label柱負担３径１階外105負担1.Text = ""
        Label柱負担３径１階外120座背1.Text = ""
        Label柱負担３径１階外120細長1.Text = ""
        Label柱負担３径１階外120低減1.Text = ""
        Label柱負担３径１階外120有効1.Text = ""
        Label柱負担３径１階外120負担1.Text = ""
        Label柱負担３径１階外任1座背1.Text = ""
        Label柱負担３径１階外任1細長1.Text = ""
        Label柱負担３径１階外任1低減1.Text = ""
        Label柱負担３径１階外任1有効1.Text = ""
        Label柱負担３径１階外任1負担1.Text = ""
        Label柱負担３径１階外任2座背1.Text = ""
        Label柱負担３径１階外任2細長1.Text = ""
        Label柱負担３径１階外任2低減1.Text = ""
        Label柱負担３径１階外任2有効1.Text = ""
        Label柱負担３径１階外任2負担1.Text = ""

        Label柱負担３径１階外1051.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外1201.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外任11.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外任21.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
    End Sub
    ''' <summary>
    ''' Looks up the 強度 value for set 1 once all three choices are made, and writes either the
    ''' extracted field or ml.ndn into the 強度 label.
    ''' </summary>
    Private Sub Combo柱負担３径１階外等級1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径１階外等級1.SelectedIndexChanged
        Dim hsyubetu1, hsyubetu2 As String
        Dim tyo1 As Integer = 0
        Dim hjk6 As Integer = 0
        hsyubetu1 = ""
        hsyubetu2 = ""

        Label柱負担３径１階外強度1.Text = ""

        Label柱負担３径１階外1051.Text = ""
        Label柱負担３径１階外1201.Text = ""
        Label柱負担３径１階外任11.Text = ""
        Label柱負担３径１階外任21.Text = ""

        Label柱負担３径１階外105座背1.Text = ""
        Label柱負担３径１階外105細長1.Text = ""
        Label柱負担３径１階外105低減1.Text = ""
        Label柱負担３径１階外105有効1.Text = ""
        Label柱負担３径１階外105負担1.Text = ""
        Label柱負担３径１階外120座背1.Text = ""
        Label柱負担３径１階外120細長1.Text = ""
        Label柱負担３径１階外120低減1.Text = ""
        Label柱負担３径１階外120有効1.Text = ""
        Label柱負担３径１階外120負担1.Text = ""
        Label柱負担３径１階外任1座背1.Text = ""
        Label柱負担３径１階外任1細長1.Text = ""
        Label柱負担３径１階外任1低減1.Text = ""
        Label柱負担３径１階外任1有効1.Text = ""
        Label柱負担３径１階外任1負担1.Text = ""
        Label柱負担３径１階外任2座背1.Text = ""
        Label柱負担３径１階外任2細長1.Text = ""
        Label柱負担３径１階外任2低減1.Text = ""
        Label柱負担３径１階外任2有効1.Text = ""
        Label柱負担３径１階外任2負担1.Text = ""

        Label柱負担３径１階外1051.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外1201.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外任11.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外任21.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)


        ' All three texts must be non-empty, because they are joined into the search key; the
        ' labels were already blanked above, so an early exit leaves a clean display.
        If Combo柱負担３径１階外等級1.Text = "" Then
            Exit Sub
        ElseIf Combo柱負担３径１階外規格1.Text = "" Or Combo柱負担３径１階外樹種1.Text = "" Then
            Exit Sub
        End If

        ' The key is the plain join of the three texts with no separator, and the table entry must
        ' contain this exact run of characters to match.
        hsyubetu1 = Combo柱負担３径１階外規格1.Text & Combo柱負担３径１階外樹種1.Text & Combo柱負担３径１階外等級1.Text
        ' The first entry that contains the key wins, because the GoTo leaves the loop at once;
        ' indexes 0 to 380 are read, as in the 規格 handler.
        For tyo1 = 0 To 380 Step 1
            If InStr(mh.HasiraKyodo(tyo1), hsyubetu1) > 0 Then
                hsyubetu2 = mh.HasiraKyodo(tyo1)
                ' Each pass cuts the string just after the next ml.lmc, so four passes drop the
                ' first four delimited fields. If ml.lmc were a single comma, "a,b,c,d,x" would
                ' become "x". If the delimiter is missing, InStr gives 0 and Mid from position 1
                ' keeps the whole string. The +1 steps past exactly one character.
                For hjk6 = 1 To 4 Step 1
                    hsyubetu2 = Mid(hsyubetu2, InStr(hsyubetu2, ml.lmc) + 1)
                Next
                ' Jumps over the not-found branch to the label that writes the extracted field.
                GoTo syubetuwake11
            End If
        Next tyo1

        ' Reached only when no entry in 0 to 380 contains the key; ml.ndn is shown in place of a
        ' value, and the handler ends here.
        Label柱負担３径１階外強度1.Text = ml.ndn
        Exit Sub

syubetuwake11:
        ' Trim removes the spaces around the remaining field before it is shown, so padded table
        ' entries display cleanly.
        Label柱負担３径１階外強度1.Text = Trim(hsyubetu2)

    End Sub

    ''' <summary>
    ''' Set 2 copy of the 規格 handler; it reads the same mh.HasiraKyodo table and ml markers but
    ''' writes only to the controls suffixed 2, so the two sets never affect each other.
    ''' </summary>
    Private Sub Combo柱負担３径１階外規格2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径１階外規格2.SelectedIndexChanged
        Dim tyo1 As Integer = 0
        Dim hjk6 As Integer = 0
        Dim tyos As Integer = 0
        Dim hjks As Integer = 0
        Dim hjkt As Integer = 0

        ' Clears the set 2 lists before the blank check, for the same reason as in set 1: a blank
        ' 規格 must leave 樹種 and 等級 empty.
        Combo柱負担３径１階外樹種2.Items.Clear()
        Combo柱負担３径１階外等級2.Items.Clear()

        Combo柱負担３径１階外樹種2.Text = ""
        Combo柱負担３径１階外等級2.Text = ""
        Label柱負担３径１階外強度2.Text = ""

        Label柱負担３径１階外1052.Text = ""
        Label柱負担３径１階外1202.Text = ""
        Label柱負担３径１階外任12.Text = ""
        Label柱負担３径１階外任22.Text = ""

        Label柱負担３径１階外105座背2.Text = ""
        Label柱負担３径１階外105細長2.Text = ""
        Label柱負担３径１階外105低減2.Text = ""
        Label柱負担３径１階外105有効2.Text = ""
        Label柱負担３径１階外105負担2.Text = ""
        Label柱負担３径１階外120座背2.Text = ""
        Label柱負担３径１階外120細長2.Text = ""
        Label柱負担３径１階外120低減2.Text = ""
        Label柱負担３径１階外120有効2.Text = ""
        Label柱負担３径１階外120負担2.Text = ""
        Label柱負担３径１階外任1座背2.Text = ""
        Label柱負担３径１階外任1細長2.Text = ""
        Label柱負担３径１階外任1低減2.Text = ""
        Label柱負担３径１階外任1有効2.Text = ""
        Label柱負担３径１階外任1負担2.Text = ""
        Label柱負担３径１階外任2座背2.Text = ""
        Label柱負担３径１階外任2細長2.Text = ""
        Label柱負担３径１階外任2低減2.Text = ""
        Label柱負担３径１階外任2有効2.Text = ""
        Label柱負担３径１階外任2負担2.Text = ""

        Label柱負担３径１階外1052.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外1202.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外任12.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外任22.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

        ' Same five 規格 branches as set 1; a change to one set's marker values has to be made in
        ' both handlers to keep them in step.
        If Combo柱負担３径１階外規格2.Text = "" Then
            Exit Sub
        ElseIf Combo柱負担３径１階外規格2.Text = ml.ndo Then
            ' Full scan of indexes 0 to 380 with the last match winning, as in set 1, so the same
            ' minimum table length applies.
            For tyo1 = 0 To 380 Step 1
                If mh.HasiraKyodo(tyo1) = ml.ndp Then
                    tyos = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.ndq Then
                    hjks = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.ndr Then
                    hjkt = tyo1
                End If
            Next
            ' Same exclusive bounds as set 1: markers at 10, 20 and 30 list entries 11 to 19 here
            ' and 21 to 29 in 等級.
            For tyo1 = tyos + 1 To hjks - 1 Step 1
                Combo柱負担３径１階外樹種2.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外樹種2.Items.Add("")

            For tyo1 = hjks + 1 To hjkt - 1 Step 1
                Combo柱負担３径１階外等級2.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外等級2.Items.Add("")

        ElseIf Combo柱負担３径１階外規格2.Text = ml.nds Then
            For tyo1 = 0 To 380 Step 1
                If mh.HasiraKyodo(tyo1) = ml.ndt Then
                    tyos = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.ndu Then
                    hjks = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.ndv Then
                    hjkt = tyo1
                End If
            Next
            For tyo1 = tyos + 1 To hjks - 1 Step 1
                Combo柱負担３径１階外樹種2.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外樹種2.Items.Add("")

            For tyo1 = hjks + 1 To hjkt - 1 Step 1
                Combo柱負担３径１階外等級2.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外等級2.Items.Add("")

        ElseIf Combo柱負担３径１階外規格2.Text = ml.nay Then
            For tyo1 = 0 To 380 Step 1
                If mh.HasiraKyodo(tyo1) = ml.ndw Then
                    tyos = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.ndx Then
                    hjks = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.ndy Then
                    hjkt = tyo1
                End If
            Next
            For tyo1 = tyos + 1 To hjks - 1 Step 1
                Combo柱負担３径１階外樹種2.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外樹種2.Items.Add("")

            For tyo1 = hjks + 1 To hjkt - 1 Step 1
                Combo柱負担３径１階外等級2.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外等級2.Items.Add("")

        ElseIf Combo柱負担３径１階外規格2.Text = ml.ndz Then
            For tyo1 = 0 To 380 Step 1
                If mh.HasiraKyodo(tyo1) = ml.nea Then
                    tyos = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.neb Then
                    hjks = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.nec Then
                    hjkt = tyo1
                End If
            Next
            For tyo1 = tyos + 1 To hjks - 1 Step 1
                Combo柱負担３径１階外樹種2.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外樹種2.Items.Add("")

            For tyo1 = hjks + 1 To hjkt - 1 Step 1
                Combo柱負担３径１階外等級2.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外等級2.Items.Add("")

        ElseIf Combo柱負担３径１階外規格2.Text = ml.ned Then
            For tyo1 = 0 To 380 Step 1
                If mh.HasiraKyodo(tyo1) = ml.nee Then
                    tyos = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.nef Then
                    hjks = tyo1
                ElseIf mh.HasiraKyodo(tyo1) = ml.neg Then
                    hjkt = tyo1
                End If
            Next
            For tyo1 = tyos + 1 To hjks - 1 Step 1
                Combo柱負担３径１階外樹種2.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外樹種2.Items.Add("")

            For tyo1 = hjks + 1 To hjkt - 1 Step 1
                Combo柱負担３径１階外等級2.Items.Add(mh.HasiraKyodo(tyo1))
            Next
            Combo柱負担３径１階外等級2.Items.Add("")

        End If
    End Sub
    ''' <summary>
    ''' Set 2 copy of the 樹種 handler: it blanks the 等級 text and every result label of set 2 and
    ''' leaves the 等級 list as it is.
    ''' </summary>
    Private Sub Combo柱負担３径１階外樹種2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径１階外樹種2.SelectedIndexChanged
        Combo柱負担３径１階外等級2.Text = ""
        Label柱負担３径１階外強度2.Text = ""

        Label柱負担３径１階外1052.Text = ""
        Label柱負担３径１階外1202.Text = ""
        Label柱負担３径１階外任12.Text = ""
        Label柱負担３径１階外任22.Text = ""

        Label柱負担３径１階外105座背2.Text = ""
        Label柱負担３径１階外105細長2.Text = ""
        Label柱負担３径１階外105低減2.Text = ""
        Label柱負担３径１階外105有効2.Text = ""
        Label柱負担３径１階外105負担2.Text = ""
        Label柱負担３径１階外120座背2.Text = ""
        Label柱負担３径１階外120細長2.Text = ""
        Label柱負担３径１階外120低減2.Text = ""
        Label柱負担３径１階外120有効2.Text = ""
        Label柱負担３径１階外120負担2.Text = ""
        Label柱負担３径１階外任1座背2.Text = ""
        Label柱負担３径１階外任1細長2.Text = ""
        Label柱負担３径１階外任1低減2.Text = ""
        Label柱負担３径１階外任1有効2.Text = ""
        Label柱負担３径１階外任1負担2.Text = ""
        Label柱負担３径１階外任2座背2.Text = ""
        Label柱負担３径１階外任2細長2.Text = ""
        Label柱負担３径１階外任2低減2.Text = ""
        Label柱負担３径１階外任2有効2.Text = ""
        Label柱負担３径１階外任2負担2.Text = ""

        Label柱負担３径１階外1052.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外1202.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外任12.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外任22.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

    End Sub
    ''' <summary>
    ''' Set 2 copy of the 等級 lookup, with the same key building, first-match search and four-field
    ''' skip.
    ''' </summary>
    Private Sub Combo柱負担３径１階外等級2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径１階外等級2.SelectedIndexChanged
        Dim hsyubetu1, hsyubetu2 As String
        Dim tyo1, hjk6 As Integer
        tyo1 = 0
        hjk6 = 0
        hsyubetu1 = ""
        hsyubetu2 = ""

        Label柱負担３径１階外強度2.Text = ""

        Label柱負担３径１階外1052.Text = ""
        Label柱負担３径１階外1202.Text = ""
        Label柱負担３径１階外任12.Text = ""
        Label柱負担３径１階外任22.Text = ""

        Label柱負担３径１階外105座背2.Text = ""
        Label柱負担３径１階外105細長2.Text = ""
        Label柱負担３径１階外105低減2.Text = ""
        Label柱負担３径１階外105有効2.Text = ""
        Label柱負担３径１階外105負担2.Text = ""
        Label柱負担３径１階外120座背2.Text = ""
        Label柱負担３径１階外120細長2.Text = ""
        Label柱負担３径１階外120低減2.Text = ""
        Label柱負担３径１階外120有効2.Text = ""
        Label柱負担３径１階外120負担2.Text = ""
        Label柱負担３径１階外任1座背2.Text = ""
        Label柱負担３径１階外任1細長2.Text = ""
        Label柱負担３径１階外任1低減2.Text = ""
        Label柱負担３径１階外任1有効2.Text = ""
        Label柱負担３径１階外任1負担2.Text = ""
        Label柱負担３径１階外任2座背2.Text = ""
        Label柱負担３径１階外任2細長2.Text = ""
        Label柱負担３径１階外任2低減2.Text = ""
        Label柱負担３径１階外任2有効2.Text = ""
        Label柱負担３径１階外任2負担2.Text = ""

        Label柱負担３径１階外1052.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外1202.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外任12.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Label柱負担３径１階外任22.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)


        ' The same three non-empty checks as set 1, so a partly filled set 2 shows only blank
        ' labels.
        If Combo柱負担３径１階外等級2.Text = "" Then
            Exit Sub
        ElseIf Combo柱負担３径１階外規格2.Text = "" Or Combo柱負担３径１階外樹種2.Text = "" Then
            Exit Sub
        End If

        ' Key for set 2, joined from the set 2 combo texts in the same order as set 1, so one
        ' table entry serves both sets.
        hsyubetu1 = Combo柱負担３径１階外規格2.Text & Combo柱負担３径１階外樹種2.Text & Combo柱負担３径１階外等級2.Text
        ' The first containing entry wins, as in set 1, and the GoTo ends the search.
        For tyo1 = 0 To 380 Step 1
            If InStr(mh.HasiraKyodo(tyo1), hsyubetu1) > 0 Then
                hsyubetu2 = mh.HasiraKyodo(tyo1)
                For hjk6 = 1 To 4 Step 1
                    ' Drops four ml.lmc-delimited fields from the matched entry; an entry with
                    ' fewer delimiters is not cut further once InStr returns 0.
                    hsyubetu2 = Mid(hsyubetu2, InStr(hsyubetu2, ml.lmc) + 1)
                Next
                GoTo syubetuwake12
            End If
        Next tyo1

        ' No entry contained the set 2 key, so ml.ndn is shown and the handler ends before the
        ' extracted field is written.
        Label柱負担３径１階外強度2.Text = ml.ndn
        Exit Sub

syubetuwake12:
        ' Writes the trimmed field that remains after the four skipped fields into the set 2 強度
        ' label.
        Label柱負担３径１階外強度2.Text = Trim(hsyubetu2)

    End Sub


End Class
