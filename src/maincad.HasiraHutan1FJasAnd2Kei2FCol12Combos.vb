' Fills cascading standard, species and grade drop-downs for column-load inputs from the shared
' string array ma.mh.HasiraKyodo, and looks up a strength value once all three are chosen. A
' standard handler scans HasiraKyodo for three marker entries tied to the chosen standard and
' copies the entries between the first and second markers into the species list, and those between
' the second and third into the grade list. For the two 2-diameter column sets, changing the
' standard or species clears every result label, and choosing a grade builds a key from the three
' selections, finds the first entry containing it and shows that entry's trailing field. The order
' of use is standard, then species, then grade, and each earlier choice resets what depends on it.
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks


Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Refills the first-floor species and grade lists when the standard changes; unlike the
    ''' 2-diameter handlers it touches no result labels and performs no strength lookup.
    ''' </summary>
    Private Sub Combo柱負担１階JAS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担１階JAS.SelectedIndexChanged
        Dim i, hit1, hit2 As Integer
        Dim j, hit3, hit4 As Integer
        hit1 = 0
        hit2 = 0
        hit3 = 0
        hit4 = 0

        ' Both lists and their texts are emptied before refilling so that choices left over from
        ' the previous standard cannot stay selectable or displayed.
        Combo柱負担１階樹種等.Items.Clear()
        Combo柱負担１階等級等.Items.Clear()
        Combo柱負担１階樹種等.Text = ""
        Combo柱負担１階等級等.Text = ""

        ' A blank standard matches no branch, and any text equal to none of the five
        ' marker-producing values also falls through, so both lists end up empty.
        If Combo柱負担１階JAS.Text = "" Then
        ElseIf Combo柱負担１階JAS.Text = ma.ml.ndo() Then
            ' The scan runs over all 381 entries without stopping early, so if a marker string
            ' occurs more than once, its last index is the one kept.
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.ndp() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndq() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndr() Then
                    hit3 = i
                End If
            Next i
            ' Bounds are exclusive of both markers: with hit1 = 10 and hit2 = 15, indexes 11 to 14
            ' are added. If a marker is absent its hit stays 0, and a range such as 1 To -1 adds
            ' nothing.
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担１階樹種等.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            ' A trailing empty item lets the user pick a blank choice, which the grade handlers
            ' treat as nothing to look up.
            Combo柱負担１階樹種等.Items.Add("")

            ' Grade entries are the ones strictly between the second and third markers, so the
            ' second marker both ends the species block and starts the grade block.
            For j = hit2 + 1 To hit3 - 1
                Combo柱負担１階等級等.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担１階等級等.Items.Add("")
        ElseIf Combo柱負担１階JAS.Text = ma.ml.nds() Then
            ' This and each later branch repeat the same slice-and-copy steps with their own three
            ' marker values, so every standard owns a separate block in HasiraKyodo.
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.ndt() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndu() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndv() Then
                    hit3 = i
                End If
            Next i
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担１階樹種等.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担１階樹種等.Items.Add("")
            For j = hit2 + 1 To hit3 - 1
                Combo柱負担１階等級等.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担１階等級等.Items.Add("")
        ElseIf Combo柱負担１階JAS.Text = ma.ml.nay() Then
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.ndw() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndx() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndy() Then
                    hit3 = i
                End If
            Next i
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担１階樹種等.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担１階樹種等.Items.Add("")

            For j = hit2 + 1 To hit3 - 1
                Combo柱負担１階等級等.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担１階等級等.Items.Add("")
        ElseIf Combo柱負担１階JAS.Text = ma.ml.ndz() Then
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.nea() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.neb() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.nec() Then
                    hit3 = i
                End If
            Next i
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担１階樹種等.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担１階樹種等.Items.Add("")

            For j = hit2 + 1 To hit3 - 1
                Combo柱負担１階等級等.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担１階等級等.Items.Add("")
        ElseIf Combo柱負担１階JAS.Text = ma.ml.ned() Then
            ' Last recognised standard; any other non-blank text leaves both lists empty after the
            ' clears above.
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.nee() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.nef() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.neg() Then
                    hit3 = i
                End If
            Next i
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担１階樹種等.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担１階樹種等.Items.Add("")

            For j = hit2 + 1 To hit3 - 1
                Combo柱負担１階等級等.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担１階等級等.Items.Add("")
        End If
    End Sub

    ''' <summary>
    ''' Column-1 standard handler: it fills its lists in the same way as the first-floor handler and
    ''' also blanks the seven result labels for column 1.
    ''' </summary>
    Private Sub Combo柱負担２径２階規格1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担２径２階規格1.SelectedIndexChanged
        Dim i, hit1, hit2 As Integer
        Dim j, hit3, hit4 As Integer
        hit1 = 0
        hit2 = 0
        hit3 = 0
        hit4 = 0

        Combo柱負担２径２階樹種1.Items.Clear()
        Combo柱負担２径２階等級1.Items.Clear()
        Combo柱負担２径２階樹種1.Text = ""
        Combo柱負担２径２階等級1.Text = ""
        ' Every result label depends on the old standard, so all of them are blanked here rather
        ' than left showing values for a combination that no longer applies.
        Label柱負担２径２階強度1.Text = ""
        Label柱負担２径２階小径1.Text = ""
        Label柱負担２径２階l52701.Text = ""
        Label柱負担２径２階l8661.Text = ""
        Label柱負担２径２階WdAe1.Text = ""
        Label柱負担２径２階座屈1.Text = ""
        Label柱負担２径２階細長比1.Text = ""
        ' Returns this label's background to the system window colour along with its text.
        Label柱負担２径２階小径1.BackColor = Color.FromKnownColor(KnownColor.Window)

        ' Branch structure and marker triples match the first-floor handler exactly; only the
        ' target controls differ.
        If Combo柱負担２径２階規格1.Text = "" Then
        ElseIf Combo柱負担２径２階規格1.Text = ma.ml.ndo() Then
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.ndp() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndq() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndr() Then
                    hit3 = i
                End If
            Next i
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担２径２階樹種1.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階樹種1.Items.Add("")

            For j = hit2 + 1 To hit3 - 1
                Combo柱負担２径２階等級1.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階等級1.Items.Add("")
        ElseIf Combo柱負担２径２階規格1.Text = ma.ml.nds() Then
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.ndt() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndu() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndv() Then
                    hit3 = i
                End If
            Next i
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担２径２階樹種1.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階樹種1.Items.Add("")
            For j = hit2 + 1 To hit3 - 1
                Combo柱負担２径２階等級1.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階等級1.Items.Add("")
        ElseIf Combo柱負担２径２階規格1.Text = ma.ml.nay() Then
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.ndw() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndx() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndy() Then
                    hit3 = i
                End If
            Next i
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担２径２階樹種1.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階樹種1.Items.Add("")

            For j = hit2 + 1 To hit3 - 1
                Combo柱負担２径２階等級1.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階等級1.Items.Add("")
        ElseIf Combo柱負担２径２階規格1.Text = ma.ml.ndz() Then
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.nea() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.neb() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.nec() Then
                    hit3 = i
                End If
            Next i
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担２径２階樹種1.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階樹種1.Items.Add("")

            For j = hit2 + 1 To hit3 - 1
                Combo柱負担２径２階等級1.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階等級1.Items.Add("")
        ElseIf Combo柱負担２径２階規格1.Text = ma.ml.ned() Then
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.nee() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.nef() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.neg() Then
                    hit3 = i
                End If
            Next i
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担２径２階樹種1.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階樹種1.Items.Add("")

            For j = hit2 + 1 To hit3 - 1
                Combo柱負担２径２階等級1.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階等級1.Items.Add("")
        End If
    End Sub
    ''' <summary>
    ''' A new species invalidates the chosen grade and every derived value, so the grade text and
    ''' all seven column-1 result labels are cleared, while the grade list itself is kept.
    ''' </summary>
    Private Sub Combo柱負担２径２階樹種1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo柱負担２径２階樹種1.SelectedIndexChanged
        Combo柱負担２径２階等級1.Text = ""
        Label柱負担２径２階強度1.Text = ""
        Label柱負担２径２階小径1.Text = ""
        Label柱負担２径２階l52701.Text = ""
        Label柱負担２径２階l8661.Text = ""
        Label柱負担２径２階WdAe1.Text = ""
        Label柱負担２径２階座屈1.Text = ""
        Label柱負担２径２階細長比1.Text = ""
        Label柱負担２径２階小径1.BackColor = Color.FromKnownColor(KnownColor.Window)

    End Sub


    ''' <summary>
    ''' Looks up the strength for the column-1 standard, species and grade, and writes it to the
    ''' strength label.
    ''' </summary>
    Private Sub Combo柱負担２径２階等級1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担２径２階等級1.SelectedIndexChanged
        Dim i, j As Integer
        Dim kikaku, hantei As String
        kikaku = ""
        hantei = ""
        i = 0
        j = 0
        ' Results are cleared first, so every exit path below, including the silent ones, leaves
        ' no stale values.
        Label柱負担２径２階強度1.Text = ""
        Label柱負担２径２階小径1.Text = ""
        Label柱負担２径２階小径1.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担２径２階l52701.Text = ""
        Label柱負担２径２階l8661.Text = ""
        Label柱負担２径２階WdAe1.Text = ""
        Label柱負担２径２階座屈1.Text = ""
        Label柱負担２径２階細長比1.Text = ""
        ' If any of the three selections is blank, nothing is looked up. This also keeps an empty
        ' key out of InStr, which would report a match at position 1 for every entry.
        If Combo柱負担２径２階等級1.Text = "" Then
        ElseIf Combo柱負担２径２階規格1.Text = "" Or Combo柱負担２径２階樹種1.Text = "" Then
        Else
            kikaku = Combo柱負担２径２階規格1.Text & Combo柱負担２径２階樹種1.Text & Combo柱負担２径２階等級1.Text  '樹種名を配列HasiraKyodoから検索してnを求める
            For i = 0 To 380
                ' The key only has to appear somewhere inside an entry, and the first index that
                ' contains it wins because the GoTo below leaves the loop at once.
                If InStr(ma.mh.HasiraKyodo(i), kikaku) > 0 Then
                    hantei = ma.mh.HasiraKyodo(i)
                    ' Each pass drops everything up to and including the first delimiter returned
                    ' by ma.ml.lmc(): an entry shaped a·b·c·d·rest, with · as the delimiter,
                    ' becomes rest after four passes. The +1 steps past exactly one character, and
                    ' if no delimiter remains, InStr gives 0 and Mid from position 1 keeps the
                    ' whole string.
                    For j = 1 To 4
                        hantei = Mid(hantei, InStr(hantei, ma.ml.lmc()) + 1)
                    Next j
                    ' The jump skips the not-found message and goes straight to displaying the
                    ' extracted field.
                    GoTo goukaku1
                End If
            Next i
            ' Reached only when no entry contains the key; the label shows the text from
            ' ma.ml.ndn() instead of a number, and Exit Sub keeps that text from being
            ' overwritten.
            Label柱負担２径２階強度1.Text = ma.ml.ndn()
            Exit Sub
goukaku1:
            ' Trim removes any spaces that sat next to the last delimiter.
            Label柱負担２径２階強度1.Text = Trim(hantei)
        End If
    End Sub

    ''' <summary>
    ''' Column-2 standard handler, with the same scans, marker triples and label clearing as column
    ''' 1 but aimed at the column-2 controls.
    ''' </summary>
    Private Sub Combo柱負担２径２階規格2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担２径２階規格2.SelectedIndexChanged
        Dim i, hit1, hit2 As Integer
        Dim j, hit3, hit4 As Integer
        hit1 = 0
        hit2 = 0
        hit3 = 0
        hit4 = 0

        Combo柱負担２径２階樹種2.Items.Clear()
        Combo柱負担２径２階等級2.Items.Clear()
        Combo柱負担２径２階樹種2.Text = ""
        Combo柱負担２径２階等級2.Text = ""
        Label柱負担２径２階強度2.Text = ""
        Label柱負担２径２階小径2.Text = ""
        Label柱負担２径２階l52702.Text = ""
        Label柱負担２径２階l8662.Text = ""
        Label柱負担２径２階WdAe2.Text = ""
        Label柱負担２径２階座屈2.Text = ""
        Label柱負担２径２階細長比2.Text = ""
        Label柱負担２径２階小径2.BackColor = Color.FromKnownColor(KnownColor.Window)

        If Combo柱負担２径２階規格2.Text = "" Then
        ElseIf Combo柱負担２径２階規格2.Text = ma.ml.ndo() Then
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.ndp() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndq() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndr() Then
                    hit3 = i
                End If
            Next i
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担２径２階樹種2.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階樹種2.Items.Add("")

            For j = hit2 + 1 To hit3 - 1
                Combo柱負担２径２階等級2.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階等級2.Items.Add("")
        ElseIf Combo柱負担２径２階規格2.Text = ma.ml.nds() Then
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.ndt() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndu() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndv() Then
                    hit3 = i
                End If
            Next i
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担２径２階樹種2.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階樹種2.Items.Add("")
            For j = hit2 + 1 To hit3 - 1
                Combo柱負担２径２階等級2.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階等級2.Items.Add("")
        ElseIf Combo柱負担２径２階規格2.Text = ma.ml.nay() Then
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.ndw() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndx() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.ndy() Then
                    hit3 = i
                End If
            Next i
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担２径２階樹種2.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階樹種2.Items.Add("")

            For j = hit2 + 1 To hit3 - 1
                Combo柱負担２径２階等級2.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階等級2.Items.Add("")
        ElseIf Combo柱負担２径２階規格2.Text = ma.ml.ndz() Then
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.nea() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.neb() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.nec() Then
                    hit3 = i
                End If
            Next i
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担２径２階樹種2.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階樹種2.Items.Add("")

            For j = hit2 + 1 To hit3 - 1
                Combo柱負担２径２階等級2.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階等級2.Items.Add("")
        ElseIf Combo柱負担２径２階規格2.Text = ma.ml.ned() Then
            For i = 0 To 380
                If ma.mh.HasiraKyodo(i) = ma.ml.nee() Then
                    hit1 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.nef() Then
                    hit2 = i
                ElseIf ma.mh.HasiraKyodo(i) = ma.ml.neg() Then
                    hit3 = i
                End If
            Next i
            For j = hit1 + 1 To hit2 - 1
                Combo柱負担２径２階樹種2.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階樹種2.Items.Add("")

            For j = hit2 + 1 To hit3 - 1
                Combo柱負担２径２階等級2.Items.Add(ma.mh.HasiraKyodo(j))
            Next j
            Combo柱負担２径２階等級2.Items.Add("")
        End If
    End Sub
    ''' <summary>
    ''' Column-2 species change: it clears the grade text and all seven column-2 result labels for
    ''' the same reason as the column-1 handler.
    ''' </summary>
    Private Sub Combo柱負担２径２階樹種2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo柱負担２径２階樹種2.SelectedIndexChanged
        Combo柱負担２径２階等級2.Text = ""
        Label柱負担２径２階強度2.Text = ""
        Label柱負担２径２階小径2.Text = ""
        Label柱負担２径２階l52702.Text = ""
        Label柱負担２径２階l8662.Text = ""
        Label柱負担２径２階WdAe2.Text = ""
        Label柱負担２径２階座屈2.Text = ""
        Label柱負担２径２階細長比2.Text = ""
        Label柱負担２径２階小径2.BackColor = Color.FromKnownColor(KnownColor.Window)
    End Sub


    ''' <summary>
    ''' Column-2 grade handler: it uses the same guard, key building, four-field strip and not-found
    ''' message as column 1, writing to the column-2 strength label.
    ''' </summary>
    Private Sub Combo柱負担２径２階等級2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担２径２階等級2.SelectedIndexChanged
        Dim i, j As Integer
        Dim kikaku, hantei As String
        kikaku = ""
        hantei = ""
        i = 0
        j = 0
        Label柱負担２径２階強度2.Text = ""
        Label柱負担２径２階小径2.Text = ""
        Label柱負担２径２階小径2.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担２径２階l52702.Text = ""
        Label柱負担２径２階l8662.Text = ""
        Label柱負担２径２階WdAe2.Text = ""
        Label柱負担２径２階座屈2.Text = ""
        Label柱負担２径２階細長比2.Text = ""
        If Combo柱負担２径２階等級2.Text = "" Then
        ElseIf Combo柱負担２径２階規格2.Text = "" Or Combo柱負担２径２階樹種2.Text = "" Then
        Else
            ' The key is the plain concatenation of standard, species and grade text with no
            ' separator, so the matching entry must contain the three values back to back in that
            ' order.
            kikaku = Combo柱負担２径２階規格2.Text & Combo柱負担２径２階樹種2.Text & Combo柱負担２径２階等級2.Text  '樹種名を配列HasiraKyodoから検索してnを求める
            For i = 0 To 380
                If InStr(ma.mh.HasiraKyodo(i), kikaku) > 0 Then
                    hantei = ma.mh.HasiraKyodo(i)
                    For j = 1 To 4
                        ' After four passes only the part after the fourth delimiter is left.
                        hantei = Mid(hantei, InStr(hantei, ma.ml.lmc()) + 1)
                    Next j
                    GoTo goukaku2
                End If
            Next i
            ' Not-found text for column 2; the early exit keeps it shown.
            Label柱負担２径２階強度2.Text = ma.ml.ndn()
            Exit Sub
goukaku2:
            Label柱負担２径２階強度2.Text = Trim(hantei)
        End If
    End Sub

End Class
