Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Reorders both wall tables with the same key rules. A table with a count of 0 is left
    ''' untouched.
    ''' </summary>
    Private Sub ReorderKabeTeigenTables()
        ' Both counters and both buffers are reused by the first and second table passes, so each
        ' loop sets them again before use.
        Dim cnt As Integer = 0
        Dim cntj As Integer = 0

        Dim buf As String = ""
        Dim buf1 As String = ""

        ' ListBox6 holds one delimited text row per table row, and the order its items are read
        ' back in becomes the new row order of the table.
        ListBox6.Items.Clear()
        If ma.mh.KabeTeigen1Count > 0 Then
            For cnt = 1 To ma.mh.KabeTeigen1Count
                '-----------------------------------------------------------
                If ma.mh.KabeTeigen1(cnt, 4) = ma.ml.luw Then
                    ' Column 1 gets an offset chosen by the type in column 4, and column 2 is
                    ' shifted down by 200000. Example: type luw with x = 120 and y = 350 gives a
                    ' key starting 800120, -199650.
                    buf = CStr(Val(ma.mh.KabeTeigen1(cnt, 1)) + 800000) _
                        + ma.ml.lnb + CStr(Val(ma.mh.KabeTeigen1(cnt, 2)) - 200000) + ma.ml.lnb
                ElseIf ma.mh.KabeTeigen1(cnt, 4) = ma.ml.lvb Then
                    ' Type lvb adds 500000 to column 1, so x = 120 gives a key starting 500120.
                    ' Column 2 is shifted the same way as for luw.
                    buf = CStr(Val(ma.mh.KabeTeigen1(cnt, 1)) + 500000) _
                        + ma.ml.lnb + CStr(Val(ma.mh.KabeTeigen1(cnt, 2)) - 200000) + ma.ml.lnb
                ElseIf ma.mh.KabeTeigen1(cnt, 4) = ma.ml.mzo Then
                    ' Type mzo adds 200000 to column 1, so x = 120 gives 200120.
                    buf = CStr(Val(ma.mh.KabeTeigen1(cnt, 1)) + 200000) _
                        + ma.ml.lnb + CStr(Val(ma.mh.KabeTeigen1(cnt, 2)) - 200000) + ma.ml.lnb
                End If
                '-----------------------------------------------------------
                For cntj = 3 To 19
                    ' Columns 3 to 19 are appended as stored text, each followed by the lnb
                    ' delimiter.
                    buf = buf + ma.mh.KabeTeigen1(cnt, cntj) + ma.ml.lnb
                Next
                ' Column 20 closes the row with no trailing delimiter, so the parse below takes it
                ' as whatever text remains.
                buf = buf + ma.mh.KabeTeigen1(cnt, 20)
                ' One item is added per row, so the list ends up with exactly KabeTeigen1Count
                ' items.
                ListBox6.Items.Add(buf)
            Next
            '-----------------------------------------------------------
            For cnt = 0 To 100
                ' Every cell from row 0 to 100 and column 0 to 25 is blanked, not just the rows in
                ' use. The rebuilt table therefore has empty text in every row past the count.
                For cntj = 0 To 25
                    ma.mh.KabeTeigen1(cnt, cntj) = ""
                Next
            Next
            ' Rows 1 to the count are refilled from the list. The list must still hold
            ' KabeTeigen1Count items here, or the index goes out of range.
            For cnt = 1 To ma.mh.KabeTeigen1Count
                ' Items are read from the last index down, so row 1 receives the final list entry;
                ' with Count = 3, rows 1, 2 and 3 take items 2, 1 and 0.
                buf1 = ListBox6.Items.Item(ma.mh.KabeTeigen1Count - cnt).ToString()
                '-----------------------------------------------------------
                ma.mh.KabeTeigen1(cnt, 1) = Strings.Left(buf1, InStr(buf1, ma.ml.lnb) - 1)
                ' Mid from just past the first delimiter drops the field just read and its
                ' delimiter. For example, "800120" lnb "-199650" lnb ... leaves "-199650" lnb ...
                buf1 = Mid(buf1, InStr(buf1, ma.ml.lnb) + 1)
                ' This adds back the 200000 taken off when the key was built, so 350 returns as
                ' 350.
                ma.mh.KabeTeigen1(cnt, 2) = CStr(Val(Strings.Left(buf1, InStr(buf1, ma.ml.lnb) - 1)) + 200000)
                buf1 = Mid(buf1, InStr(buf1, ma.ml.lnb) + 1)
                ' Columns 3 to 5 are copied back as plain text without Val, so their exact strings
                ' survive the round trip.
                ma.mh.KabeTeigen1(cnt, 3) = Strings.Left(buf1, InStr(buf1, ma.ml.lnb) - 1)
                buf1 = Mid(buf1, InStr(buf1, ma.ml.lnb) + 1)
                ' Column 4 keeps its original text, so the equality tests against luw, lvb and mzo
                ' below still match.
                ma.mh.KabeTeigen1(cnt, 4) = Strings.Left(buf1, InStr(buf1, ma.ml.lnb) - 1)
                buf1 = Mid(buf1, InStr(buf1, ma.ml.lnb) + 1)
                ma.mh.KabeTeigen1(cnt, 5) = Strings.Left(buf1, InStr(buf1, ma.ml.lnb) - 1)
                buf1 = Mid(buf1, InStr(buf1, ma.ml.lnb) + 1)
                '-----------------------------------------------------------
                For cntj = 6 To 19
                    ' Columns 6 to 19 pass through Val and CStr. Text that is not a number, or an
                    ' empty field, comes back as "0", and "05" comes back as "5".
                    ma.mh.KabeTeigen1(cnt, cntj) = CStr(Val(Strings.Left(buf1, InStr(buf1, ma.ml.lnb) - 1)))
                    buf1 = Mid(buf1, InStr(buf1, ma.ml.lnb) + 1)
                Next
                ' The final field has no trailing delimiter, so the remaining text is taken as
                ' column 20.
                ma.mh.KabeTeigen1(cnt, 20) = CStr(Val(buf1))
                If ma.mh.KabeTeigen1(cnt, 4) = ma.ml.luw Then
                    ' Column 4 was copied through unchanged, so it selects the same offset that
                    ' was added to column 1. Example: 800120 becomes 120.
                    ma.mh.KabeTeigen1(cnt, 1) = CStr(Val(ma.mh.KabeTeigen1(cnt, 1)) - 800000)
                ElseIf ma.mh.KabeTeigen1(cnt, 4) = ma.ml.lvb Then
                    ' Takes off the 500000 added for lvb, so 500120 becomes 120.
                    ma.mh.KabeTeigen1(cnt, 1) = CStr(Val(ma.mh.KabeTeigen1(cnt, 1)) - 500000)
                ElseIf ma.mh.KabeTeigen1(cnt, 4) = ma.ml.mzo Then
                    ' Takes off the 200000 added for mzo, so 200120 becomes 120.
                    ma.mh.KabeTeigen1(cnt, 1) = CStr(Val(ma.mh.KabeTeigen1(cnt, 1)) - 200000)
                End If
            Next
        End If
        ' Clearing the list here keeps rows from the first table out of the second table's
        ' entries.
        ListBox6.Items.Clear()
        ' The second table goes through the same build, clear and parse steps as the first, with
        ' the same offsets and column rules.
        If ma.mh.KabeTeigen2Count > 0 Then
            For cnt = 1 To ma.mh.KabeTeigen2Count
                '-----------------------------------------------------------
                If ma.mh.KabeTeigen2(cnt, 4) = ma.ml.luw Then
                    ' The offsets match the first table: 800000 for luw, 500000 for lvb and 200000
                    ' for mzo on column 1, and minus 200000 on column 2.
                    buf = CStr(Val(ma.mh.KabeTeigen2(cnt, 1)) + 800000) _
                        + ma.ml.lnb + CStr(Val(ma.mh.KabeTeigen2(cnt, 2)) - 200000) + ma.ml.lnb
                ElseIf ma.mh.KabeTeigen2(cnt, 4) = ma.ml.lvb Then
                    buf = CStr(Val(ma.mh.KabeTeigen2(cnt, 1)) + 500000) _
                        + ma.ml.lnb + CStr(Val(ma.mh.KabeTeigen2(cnt, 2)) - 200000) + ma.ml.lnb
                ElseIf ma.mh.KabeTeigen2(cnt, 4) = ma.ml.mzo Then
                    buf = CStr(Val(ma.mh.KabeTeigen2(cnt, 1)) + 200000) _
                        + ma.ml.lnb + CStr(Val(ma.mh.KabeTeigen2(cnt, 2)) - 200000) + ma.ml.lnb
                End If
                '-----------------------------------------------------------
                For cntj = 3 To 19
                    buf = buf + ma.mh.KabeTeigen2(cnt, cntj) + ma.ml.lnb
                Next
                buf = buf + ma.mh.KabeTeigen2(cnt, 20)
                ' The list holds only this table's rows, because it was cleared before this pass.
                ListBox6.Items.Add(buf)
            Next
            '-----------------------------------------------------------
            For cnt = 0 To 100
                For cntj = 0 To 25
                    ' Rows 0 to 100 of the second table are blanked, so that array needs at least
                    ' 101 rows and 26 columns.
                    ma.mh.KabeTeigen2(cnt, cntj) = ""
                Next
            Next
            For cnt = 1 To ma.mh.KabeTeigen2Count
                ' The list is read from the last item down, as in the first table, so row 1 takes
                ' the final item.
                buf1 = ListBox6.Items.Item(ma.mh.KabeTeigen2Count - cnt).ToString()
                '-----------------------------------------------------------
                ma.mh.KabeTeigen2(cnt, 1) = Strings.Left(buf1, InStr(buf1, ma.ml.lnb) - 1)
                buf1 = Mid(buf1, InStr(buf1, ma.ml.lnb) + 1)
                ' Adding 200000 returns column 2 to its stored value, so -199650 becomes 350.
                ma.mh.KabeTeigen2(cnt, 2) = CStr(Val(Strings.Left(buf1, InStr(buf1, ma.ml.lnb) - 1)) + 200000)
                buf1 = Mid(buf1, InStr(buf1, ma.ml.lnb) + 1)
                ma.mh.KabeTeigen2(cnt, 3) = Strings.Left(buf1, InStr(buf1, ma.ml.lnb) - 1)
                buf1 = Mid(buf1, InStr(buf1, ma.ml.lnb) + 1)
                ma.mh.KabeTeigen2(cnt, 4) = Strings.Left(buf1, InStr(buf1, ma.ml.lnb) - 1)
                buf1 = Mid(buf1, InStr(buf1, ma.ml.lnb) + 1)
                ma.mh.KabeTeigen2(cnt, 5) = Strings.Left(buf1, InStr(buf1, ma.ml.lnb) - 1)
                buf1 = Mid(buf1, InStr(buf1, ma.ml.lnb) + 1)
                '-----------------------------------------------------------
                For cntj = 6 To 19
                    ma.mh.KabeTeigen2(cnt, cntj) = CStr(Val(Strings.Left(buf1, InStr(buf1, ma.ml.lnb) - 1)))
                    buf1 = Mid(buf1, InStr(buf1, ma.ml.lnb) + 1)
                Next
                ' Column 20 is the remaining text after column 19's delimiter, passed through Val
                ' as well.
                ma.mh.KabeTeigen2(cnt, 20) = CStr(Val(buf1))
                If ma.mh.KabeTeigen2(cnt, 4) = ma.ml.luw Then
                    ' Column 1 loses the offset picked by the unchanged column 4, so 800120
                    ' becomes 120.
                    ma.mh.KabeTeigen2(cnt, 1) = CStr(Val(ma.mh.KabeTeigen2(cnt, 1)) - 800000)
                ElseIf ma.mh.KabeTeigen2(cnt, 4) = ma.ml.lvb Then
                    ma.mh.KabeTeigen2(cnt, 1) = CStr(Val(ma.mh.KabeTeigen2(cnt, 1)) - 500000)
                ElseIf ma.mh.KabeTeigen2(cnt, 4) = ma.ml.mzo Then
                    ma.mh.KabeTeigen2(cnt, 1) = CStr(Val(ma.mh.KabeTeigen2(cnt, 1)) - 200000)
                End If
            Next
        End If


    End Sub

End Class
