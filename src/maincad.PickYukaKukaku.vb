' Hit-tests a click against floor sections by building each section's axis-aligned bounding box
' from its line records in the shared ma.mh.CadData table. Sections are handled in turn from 1
' upward. For each one, every line record is scanned, and those that belong to that section, the
' current storey, record type 14 and the current direction flag are merged into the bounds held in
' ma.mh.wxx1/wxx2/wyy1/wyy2. ClickX/ClickY is then tested against those bounds, and the first
' section containing the point becomes the selection. ClickX and ClickY must be set before the
' call, and the wxx/wyy fields are left holding the most recently built bounds.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects the first floor section on the current storey whose bounding box strictly contains
    ''' the point (ClickX, ClickY), or clears the selection if none does.
    ''' </summary>
    Private Sub PickYukaKukaku()
        ' This runs before any test, so earlier marks are cleared whether or not a new section
        ' ends up selected.
        ClearSelectionMarks()
        Dim jidx As Integer
        ' Sections are numbered from 1, and a count of zero skips the loop and falls straight to
        ' the reset at the end.
        For jidx = 1 To ma.mh.YukaKukakuCount
            Dim k As Integer
            Dim itai As Integer
            ' itai records whether any line has been merged into this section's bounds yet. It
            ' must be reset for each section so that the next section's first record seeds fresh
            ' bounds instead of widening the previous section's box.
            itai = 0
            For k = 1 To ma.mh.LineCount
                ' A record counts only when column 9 equals the section number, column 8 equals
                ' the current storey, column 0 is 14 and column 6 matches YukaKukakuHoko. With
                ' YukaKukakuHoko at 1 only a column-6 value of 1 qualifies, with 2 only a value of
                ' 2, and any other value matches nothing.
                If ma.mh.YukaKukakuHoko = 1 And ma.mh.CadData(k, 9) = jidx And ma.mh.CadData(k, 8) = ma.mh.Kaisu And ma.mh.CadData(k, 0) = 14 And ma.mh.CadData(k, 6) = 1 Then
                    If itai = 0 Then
                        ' Endpoints may be stored in either order, so each axis is sorted to put
                        ' the minimum in wxx1/wyy1 and the maximum in wxx2/wyy2.
                        If ma.mh.CadData(k, 1) <= ma.mh.CadData(k, 3) Then
                            ma.mh.wxx1 = ma.mh.CadData(k, 1)
                            ma.mh.wxx2 = ma.mh.CadData(k, 3)
                        Else
                            ma.mh.wxx2 = ma.mh.CadData(k, 1)
                            ma.mh.wxx1 = ma.mh.CadData(k, 3)
                        End If
                        If ma.mh.CadData(k, 2) <= ma.mh.CadData(k, 4) Then
                            ma.mh.wyy1 = ma.mh.CadData(k, 2)
                            ma.mh.wyy2 = ma.mh.CadData(k, 4)
                        Else
                            ma.mh.wyy2 = ma.mh.CadData(k, 2)
                            ma.mh.wyy1 = ma.mh.CadData(k, 4)
                        End If
                        itai = 1
                    Else
                        ' Later records only widen the box. For example, bounds of x 2..8 and a
                        ' line running from 10 to 1 are ordered as 1..10, so the bounds become
                        ' 1..10.
                        If ma.mh.CadData(k, 1) <= ma.mh.CadData(k, 3) Then
                            If ma.mh.wxx1 > ma.mh.CadData(k, 1) Then
                                ma.mh.wxx1 = ma.mh.CadData(k, 1)
                            End If
                            If ma.mh.wxx2 < ma.mh.CadData(k, 3) Then
                                ma.mh.wxx2 = ma.mh.CadData(k, 3)
                            End If
                        Else
                            If ma.mh.wxx1 > ma.mh.CadData(k, 3) Then
                                ma.mh.wxx1 = ma.mh.CadData(k, 3)
                            End If
                            If ma.mh.wxx2 < ma.mh.CadData(k, 1) Then
                                ma.mh.wxx2 = ma.mh.CadData(k, 1)
                            End If
                        End If
                        If ma.mh.CadData(k, 2) <= ma.mh.CadData(k, 4) Then
                            If ma.mh.wyy1 > ma.mh.CadData(k, 2) Then
                                ma.mh.wyy1 = ma.mh.CadData(k, 2)
                            End If
                            If ma.mh.wyy2 < ma.mh.CadData(k, 4) Then
                                ma.mh.wyy2 = ma.mh.CadData(k, 4)
                            End If
                        Else
                            If ma.mh.wyy1 > ma.mh.CadData(k, 4) Then
                                ma.mh.wyy1 = ma.mh.CadData(k, 4)
                            End If
                            If ma.mh.wyy2 < ma.mh.CadData(k, 2) Then
                                ma.mh.wyy2 = ma.mh.CadData(k, 2)
                            End If
                        End If
                    End If
                ElseIf ma.mh.YukaKukakuHoko = 2 And ma.mh.CadData(k, 9) = jidx And ma.mh.CadData(k, 8) = ma.mh.Kaisu And ma.mh.CadData(k, 0) = 14 And ma.mh.CadData(k, 6) = 2 Then
                    If itai = 0 Then
                        If ma.mh.CadData(k, 1) <= ma.mh.CadData(k, 3) Then
                            ma.mh.wxx1 = ma.mh.CadData(k, 1)
                            ma.mh.wxx2 = ma.mh.CadData(k, 3)
                        Else
                            ma.mh.wxx2 = ma.mh.CadData(k, 1)
                            ma.mh.wxx1 = ma.mh.CadData(k, 3)
                        End If
                        If ma.mh.CadData(k, 2) <= ma.mh.CadData(k, 4) Then
                            ma.mh.wyy1 = ma.mh.CadData(k, 2)
                            ma.mh.wyy2 = ma.mh.CadData(k, 4)
                        Else
                            ma.mh.wyy2 = ma.mh.CadData(k, 2)
                            ma.mh.wyy1 = ma.mh.CadData(k, 4)
                        End If
                        itai = 1
                    Else
                        If ma.mh.CadData(k, 1) <= ma.mh.CadData(k, 3) Then
                            If ma.mh.wxx1 > ma.mh.CadData(k, 1) Then
                                ma.mh.wxx1 = ma.mh.CadData(k, 1)
                            End If
                            If ma.mh.wxx2 < ma.mh.CadData(k, 3) Then
                                ma.mh.wxx2 = ma.mh.CadData(k, 3)
                            End If
                        Else
                            If ma.mh.wxx1 > ma.mh.CadData(k, 3) Then
                                ma.mh.wxx1 = ma.mh.CadData(k, 3)
                            End If
                            If ma.mh.wxx2 < ma.mh.CadData(k, 1) Then
                                ma.mh.wxx2 = ma.mh.CadData(k, 1)
                            End If
                        End If
                        If ma.mh.CadData(k, 2) <= ma.mh.CadData(k, 4) Then
                            If ma.mh.wyy1 > ma.mh.CadData(k, 2) Then
                                ma.mh.wyy1 = ma.mh.CadData(k, 2)
                            End If
                            If ma.mh.wyy2 < ma.mh.CadData(k, 4) Then
                                ma.mh.wyy2 = ma.mh.CadData(k, 4)
                            End If
                        Else
                            If ma.mh.wyy1 > ma.mh.CadData(k, 4) Then
                                ma.mh.wyy1 = ma.mh.CadData(k, 4)
                            End If
                            If ma.mh.wyy2 < ma.mh.CadData(k, 2) Then
                                ma.mh.wyy2 = ma.mh.CadData(k, 2)
                            End If
                        End If
                    End If
                End If
            Next k
            ' A section with no qualifying records is skipped, because the shared bounds would
            ' still hold values from an earlier section.
            If itai <> 0 Then
                ' The test is strict, so a click on an edge misses. With x bounds 0..10, a click
                ' at x = 10 fails because 10 < 10 is false. Likewise, if all of a section's
                ' records are horizontal, wyy1 equals wyy2 and the box can never be hit.
                If ma.mh.wxx1 < ClickX And ClickX < ma.mh.wxx2 And ma.mh.wyy1 < ClickY And ClickY < ma.mh.wyy2 Then
                    ' Sections are tried in ascending order, so where boxes overlap the
                    ' lowest-numbered section wins.
                    ma.mh.SentakuYukaKukakuCount = jidx
                    属性編集ToolStripMenuItem.Enabled = True
                    ma.mh.SentakuZumiChk = True
                    ' Returning here skips the reset below, so ina is left unchanged on a
                    ' successful pick.
                    Exit Sub
                End If
            End If
        Next jidx
        ' This is reached only when no section's box strictly contains the click.
        ma.mh.SentakuYukaKukakuCount = 0
        ina = 0
    End Sub
End Class
