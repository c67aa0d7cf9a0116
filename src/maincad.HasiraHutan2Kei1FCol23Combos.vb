' Handles the selection cascade for two rows of column-data controls, suffixes 2 and 3, on the
' maincad form. Choosing the row-3 standard fills its species and grade dropdowns from slices of
' the shared HasiraKyodo table. Choosing a species clears the grade and every derived result
' label. Choosing a grade looks up a strength text in the same table. Each handler first blanks
' the downstream labels, so no result from an earlier choice survives an upstream change. The
' expected order is standard, then species, then grade, and the grade lookup stops early unless
' all three have text.
Option Strict Off
Option Explicit On
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Changing the species makes any grade picked for the old species meaningless, so the row-2
    ''' grade text and all row-2 result labels are blanked.
    ''' </summary>
    Private Sub Combo柱負担２径１階樹種2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo柱負担２径１階樹種2.SelectedIndexChanged

        Combo柱負担２径１階等級2.Text = ""

        Label柱負担２径１階強度2.Text = ""
        Label柱負担２径１階小径2.Text = ""
        Label柱負担２径１階l52702.Text = ""
        Label柱負担２径１階l8662.Text = ""
        Label柱負担２径１階WdAe2.Text = ""
        Label柱負担２径１階座屈2.Text = ""
        Label柱負担２径１階細長比2.Text = ""

        ' Restores the default window background, so any coloring of the minor-diameter label from
        ' an earlier result is removed along with its text.
        Label柱負担２径１階小径2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

        Exit Sub
    End Sub

    Private Sub Combo柱負担２径１階等級2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo柱負担２径１階等級2.SelectedIndexChanged
        Dim i, ix As Integer
        Dim KeyString As String
        Dim InsString As String

        KeyString = ""
        InsString = ""

        i = 0
        ix = 0

        Label柱負担２径１階強度2.Text = ""
        Label柱負担２径１階小径2.Text = ""
        Label柱負担２径１階小径2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担２径１階l52702.Text = ""
        Label柱負担２径１階l8662.Text = ""
        Label柱負担２径１階WdAe2.Text = ""
        Label柱負担２径１階座屈2.Text = ""
        Label柱負担２径１階細長比2.Text = ""

        ' A blank grade, such as the empty item added to each grade list, leaves the labels
        ' cleared and shows no strength.
        If Combo柱負担２径１階等級2.Text = "" Then Exit Sub

        If Combo柱負担２径１階規格2.Text = "" Or Combo柱負担２径１階樹種2.Text = "" Then
            Exit Sub
        Else
            ' The key is the three texts joined with no separator, so standard A, species B and
            ' grade C give "ABC". Any table row that contains that text anywhere counts as a
            ' match.
            KeyString = Combo柱負担２径１階規格2.Text & Combo柱負担２径１階樹種2.Text & Combo柱負担２径１階等級2.Text
        End If

        '文字検索実行
        For i = 0 To 380
            ' Scans table indices 0 through 380 and stops at the first matching row in index
            ' order.
            If InStr(HasiraKyodo(i), KeyString) > 0 Then
                InsString = HasiraKyodo(i)
                For ix = 1 To 4
                    ' Each pass drops everything up to and including the first occurrence of
                    ' ml.lmc, so four passes keep only the text after the fourth one. Writing that
                    ' separator as |, "ABC|x|y|z| 9.6" ends as " 9.6", which Trim then cleans. If
                    ' no separator is left, InStr gives 0 and Mid(s, 1) returns the string
                    ' unchanged.
                    InsString = Mid(InsString, InStr(InsString, ml.lmc) + 1)
                Next ix
                GoTo HasiraKyodoLoopProc1
            End If
        Next i
        ' Reached only when no row matched. The label then shows the text from ml.ndn() instead of
        ' staying blank.
        Label柱負担２径１階強度2.Text = ml.ndn()
        Exit Sub
HasiraKyodoLoopProc1:
        Label柱負担２径１階強度2.Text = Trim(InsString)

    End Sub

    Private Sub Combo柱負担２径１階規格3_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo柱負担２径１階規格3.SelectedIndexChanged
        Dim i, ibw, ie, iL, iZ As Integer
        i = 0
        ibw = 0
        ie = 0
        iL = 0
        iZ = 0

        ' Both child lists are rebuilt from scratch, so items from a previously chosen standard
        ' never remain.
        Combo柱負担２径１階樹種3.Items.Clear()
        Combo柱負担２径１階等級3.Items.Clear()
        Combo柱負担２径１階樹種3.Text = ""
        Combo柱負担２径１階等級3.Text = ""

        Label柱負担２径１階強度3.Text = ""
        Label柱負担２径１階小径3.Text = ""
        Label柱負担２径１階l52703.Text = ""
        Label柱負担２径１階l8663.Text = ""
        Label柱負担２径１階WdAe3.Text = ""
        Label柱負担２径１階座屈3.Text = ""
        Label柱負担２径１階細長比3.Text = ""

        Label柱負担２径１階小径3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

        If Combo柱負担２径１階規格3.Text = "" Then
            Exit Sub
        ElseIf Combo柱負担２径１階規格3.Text = ml.ndo() Then
            ' The loop never stops early, so a marker that occurs more than once keeps its last
            ' index. A marker that never occurs leaves its index at 0, and a range such as ibw + 1
            ' To ie - 1 then runs zero times whenever its end falls below its start.
            For i = 0 To 380
                If HasiraKyodo(i) = ml.ndp() Then
                    ibw = i
                ElseIf HasiraKyodo(i) = ml.ndq() Then
                    ie = i
                ElseIf HasiraKyodo(i) = ml.ndr() Then
                    iL = i
                End If
            Next i
            For i = ibw + 1 To ie - 1
                Combo柱負担２径１階樹種3.Items.Add(HasiraKyodo(i))
            Next

            ' The empty item lets the user pick a blank species, which the grade lookup treats as
            ' an incomplete selection.
            Combo柱負担２径１階樹種3.Items.Add("")

            For i = ie + 1 To iL - 1
                Combo柱負担２径１階等級3.Items.Add(HasiraKyodo(i))
            Next

            Combo柱負担２径１階等級3.Items.Add("")

        ElseIf Combo柱負担２径１階規格3.Text = ml.nds() Then
            For i = 0 To 380
                If HasiraKyodo(i) = ml.ndt() Then
                    ibw = i
                ElseIf HasiraKyodo(i) = ml.ndu() Then
                    ie = i
                ElseIf HasiraKyodo(i) = ml.ndv() Then
                    iL = i
                End If
            Next i
            For i = ibw + 1 To ie - 1
                Combo柱負担２径１階樹種3.Items.Add(HasiraKyodo(i))
            Next

            Combo柱負担２径１階樹種3.Items.Add("")

            For i = ie + 1 To iL - 1
                Combo柱負担２径１階等級3.Items.Add(HasiraKyodo(i))
            Next

            Combo柱負担２径１階等級3.Items.Add("")

        ElseIf Combo柱負担２径１階規格3.Text = ml.nay() Then
            For i = 0 To 380
                If HasiraKyodo(i) = ml.ndw() Then
                    ibw = i
                ElseIf HasiraKyodo(i) = ml.ndx() Then
                    ie = i
                ElseIf HasiraKyodo(i) = ml.ndy() Then
                    iL = i
                End If
            Next i
            For i = ibw + 1 To ie - 1
                Combo柱負担２径１階樹種3.Items.Add(HasiraKyodo(i))
            Next

            Combo柱負担２径１階樹種3.Items.Add("")

            For i = ie + 1 To iL - 1
                Combo柱負担２径１階等級3.Items.Add(HasiraKyodo(i))
            Next

            Combo柱負担２径１階等級3.Items.Add("")

        ElseIf Combo柱負担２径１階規格3.Text = ml.ndz() Then
            For i = 0 To 380
                If HasiraKyodo(i) = ml.nea() Then
                    ibw = i
                ElseIf HasiraKyodo(i) = ml.neb() Then
                    ie = i
                ElseIf HasiraKyodo(i) = ml.nec() Then
                    iL = i
                End If
            Next i
            For i = ibw + 1 To ie - 1
                Combo柱負担２径１階樹種3.Items.Add(HasiraKyodo(i))
            Next

            Combo柱負担２径１階樹種3.Items.Add("")

            For i = ie + 1 To iL - 1
                Combo柱負担２径１階等級3.Items.Add(HasiraKyodo(i))
            Next

            Combo柱負担２径１階等級3.Items.Add("")

        ElseIf Combo柱負担２径１階規格3.Text = ml.ned() Then
            For i = 0 To 380
                If HasiraKyodo(i) = ml.nee() Then
                    ibw = i
                ElseIf HasiraKyodo(i) = ml.nef() Then
                    ie = i
                ElseIf HasiraKyodo(i) = ml.neg() Then
                    iL = i
                End If
            Next i
            For i = ibw + 1 To ie - 1
                Combo柱負担２径１階樹種3.Items.Add(HasiraKyodo(i))
            Next

            Combo柱負担２径１階樹種3.Items.Add("")

            For i = ie + 1 To iL - 1
                Combo柱負担２径１階等級3.Items.Add(HasiraKyodo(i))
            Next

            Combo柱負担２径１階等級3.Items.Add("")
        End If
    End Sub

    ''' <summary>
    ''' Row-3 counterpart of the row-2 species handler: it blanks the grade and every result label
    ''' that depended on the old species.
    ''' </summary>
    Private Sub Combo柱負担２径１階樹種3_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo柱負担２径１階樹種3.SelectedIndexChanged

        Combo柱負担２径１階等級3.Text = ""

        Label柱負担２径１階強度3.Text = ""
        Label柱負担２径１階小径3.Text = ""
        Label柱負担２径１階l52703.Text = ""
        Label柱負担２径１階l8663.Text = ""
        Label柱負担２径１階WdAe3.Text = ""
        Label柱負担２径１階座屈3.Text = ""
        Label柱負担２径１階細長比3.Text = ""

        Label柱負担２径１階小径3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

        Exit Sub
    End Sub

    ''' <summary>
    ''' Same lookup as the row-2 grade handler, using the row-3 standard, species and grade controls
    ''' and writing to the row-3 labels.
    ''' </summary>
    Private Sub Combo柱負担２径１階等級3_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo柱負担２径１階等級3.SelectedIndexChanged
        Dim i, ix As Integer
        Dim KeyString As String
        Dim InsString As String

        KeyString = ""
        InsString = ""

        i = 0
        ix = 0

        Label柱負担２径１階強度3.Text = ""
        Label柱負担２径１階小径3.Text = ""
        Label柱負担２径１階小径3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担２径１階l52703.Text = ""
        Label柱負担２径１階l8663.Text = ""
        Label柱負担２径１階WdAe3.Text = ""
        Label柱負担２径１階座屈3.Text = ""
        Label柱負担２径１階細長比3.Text = ""

        If Combo柱負担２径１階等級3.Text = "" Then Exit Sub

        If Combo柱負担２径１階規格3.Text = "" Or Combo柱負担２径１階樹種3.Text = "" Then
            Exit Sub
        Else
            KeyString = Combo柱負担２径１階規格3.Text & Combo柱負担２径１階樹種3.Text & Combo柱負担２径１階等級3.Text
        End If

        '文字検索実行
        For i = 0 To 380
            If InStr(HasiraKyodo(i), KeyString) > 0 Then
                InsString = HasiraKyodo(i)
                For ix = 1 To 4
                    InsString = Mid(InsString, InStr(InsString, ml.lmc) + 1)
                Next ix
                GoTo HasiraKyodoLoopProc1
            End If
        Next i
        ' The fallback text from ml.ndn() replaces a blank when no table row contains the row-3
        ' key.
        Label柱負担２径１階強度3.Text = ml.ndn()
        Exit Sub
HasiraKyodoLoopProc1:
        Label柱負担２径１階強度3.Text = Trim(InsString)
    End Sub

End Class
