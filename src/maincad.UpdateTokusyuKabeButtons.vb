' Enables or disables twenty radio buttons from rows 0 to 19 of the KabeYoso table, and gives each
' enabled button a tooltip on both ToolTip1 and ToolTip2. A row counts as present when the numeric
' value of its column 6 is above zero. For such a row, a second value k is picked from column 6, 8
' or 13, depending on columns 9 and 14 and on TokusyuKabeNkeisanChk. Each call rewrites the state
' of all twenty buttons, so calling it again after the table or the flag changes brings them all
' up to date.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KabeYoso must have at least 20 rows and 15 columns, since indexes up to 19 and 14 are read.
    ''' Numeric columns go through Val, so empty or non-numeric text counts as 0 and text such as
    ''' "12abc" counts as 12.
    ''' </summary>
    Private Sub UpdateTokusyuKabeButtons()
        Dim i As Integer
        Dim k As Single = 0
        Dim s As String = ""

        ' Row i maps to one button in fixed order: row 0 to RadioButton特殊A, and so on up to row 19
        ' to RadioButton特殊T.
        For i = 0 To 19
            ' A column 6 value of zero, negative, empty or non-numeric sends the row to the Else
            ' branch, where its button is disabled and its tooltips are cleared.
            If Val(KabeYoso(i, 6)) > 0 Then

                ' First case: column 6 above 5 with column 14 equal to 1. Here k is the larger of
                ' columns 6 and 13, but only when column 9 is 1. Example: col6=8, col9=1, col13=10
                ' gives k=10. With col9=0, k stays 8.
                If Val(KabeYoso(i, 6)) > 5 And Val(KabeYoso(i, 14)) = 1 Then
                    If Val(KabeYoso(i, 9)) = 1 And Val(KabeYoso(i, 6)) < Val(KabeYoso(i, 13)) Then
                        k = Val(KabeYoso(i, 13))
                    Else
                        k = Val(KabeYoso(i, 6))
                    End If

                ElseIf TokusyuKabeNkeisanChk And Val(KabeYoso(i, 8)) > 5 And Val(KabeYoso(i, 9)) = 0 Then
                    ' Second case applies only when the first did not match, the flag is set,
                    ' column 8 is above 5 and column 9 is 0. Example: col6=3, col8=7, col9=0 with
                    ' the flag on gives k=7, while col8=4 falls through and gives k=3.
                    k = Val(KabeYoso(i, 8))
                Else
                    ' Fallback uses the same rule as the first case. So k differs from column 6
                    ' only through column 13 (when column 9 is 1) or through column 8 (in the flag
                    ' case).
                    If Val(KabeYoso(i, 9)) = 1 And Val(KabeYoso(i, 6)) < Val(KabeYoso(i, 13)) Then
                        k = Val(KabeYoso(i, 13))
                    Else
                        k = Val(KabeYoso(i, 6))
                    End If
                End If

                ' The tooltip's first part shows the raw column 6 value and then k, both formatted
                ' with the same format argument. So both appear even when they are equal. s and k
                ' are overwritten on every pass, so nothing carries over between rows.
                s = ml.わせ定() & Format(Val(KabeYoso(i, 6)), ml.小数書式()) & ml.閉じ括弧() & Format(k, ml.小数書式()) & ml.改行()
                ' Columns 0 to 2 are appended in order, each with the same prefix. A separator is
                ' added after a column only when a later column is non-empty, so the text never
                ' ends with a stray separator.
                If KabeYoso(i, 0) <> "" Then
                    s = s & ml.わせ大扉() & KabeYoso(i, 0)
                    ' Example: col0="X", col1="", col2="Y" gives the prefix with X, then a
                    ' separator, then the prefix with Y. Column 1 is skipped entirely.
                    If KabeYoso(i, 1) <> "" Or KabeYoso(i, 2) <> "" Then
                        s = s & ml.改行()
                    End If
                End If
                ' The check on column 0 has already placed any separator needed before this text.
                If KabeYoso(i, 1) <> "" Then
                    s = s & ml.わせ大扉() & KabeYoso(i, 1)
                    ' Only column 2 can follow column 1, so it is the only column checked here.
                    If KabeYoso(i, 2) <> "" Then
                        s = s & ml.改行()
                    End If
                End If
                ' Column 2 is the last part of the text, so no separator follows it.
                If KabeYoso(i, 2) <> "" Then
                    s = s & ml.わせ大扉() & KabeYoso(i, 2)
                End If
                ' Both tooltip components get identical text, so the same tooltip shows whichever
                ' of the two is active on the button.
                Select Case i
                    Case 0
                        RadioButton特殊A.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊A, s)

                        ' A change to one tooltip component's text must be repeated on the other
                        ' to keep them in step. The same holds for every case below.
                        ToolTip2.SetToolTip(RadioButton特殊A, s)
                    Case 1
                        RadioButton特殊B.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊B, s)

                        ToolTip2.SetToolTip(RadioButton特殊B, s)
                    Case 2
                        RadioButton特殊C.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊C, s)

                        ToolTip2.SetToolTip(RadioButton特殊C, s)
                    Case 3
                        RadioButton特殊D.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊D, s)

                        ToolTip2.SetToolTip(RadioButton特殊D, s)
                    Case 4
                        RadioButton特殊E.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊E, s)

                        ToolTip2.SetToolTip(RadioButton特殊E, s)
                    Case 5
                        RadioButton特殊F.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊F, s)

                        ToolTip2.SetToolTip(RadioButton特殊F, s)
                    Case 6
                        RadioButton特殊G.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊G, s)

                        ToolTip2.SetToolTip(RadioButton特殊G, s)
                    Case 7
                        RadioButton特殊H.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊H, s)

                        ToolTip2.SetToolTip(RadioButton特殊H, s)
                    Case 8
                        RadioButton特殊I.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊I, s)

                        ToolTip2.SetToolTip(RadioButton特殊I, s)
                    Case 9
                        RadioButton特殊J.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊J, s)

                        ToolTip2.SetToolTip(RadioButton特殊J, s)
                    Case 10
                        RadioButton特殊K.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊K, s)

                        ToolTip2.SetToolTip(RadioButton特殊K, s)
                    Case 11
                        RadioButton特殊L.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊L, s)

                        ToolTip2.SetToolTip(RadioButton特殊L, s)
                    Case 12
                        RadioButton特殊M.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊M, s)

                        ToolTip2.SetToolTip(RadioButton特殊M, s)
                    Case 13
                        RadioButton特殊N.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊N, s)

                        ToolTip2.SetToolTip(RadioButton特殊N, s)
                    Case 14
                        RadioButton特殊O.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊O, s)

                        ToolTip2.SetToolTip(RadioButton特殊O, s)
                    Case 15
                        RadioButton特殊P.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊P, s)

                        ToolTip2.SetToolTip(RadioButton特殊P, s)
                    Case 16
                        RadioButton特殊Q.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊Q, s)

                        ToolTip2.SetToolTip(RadioButton特殊Q, s)
                    Case 17
                        RadioButton特殊R.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊R, s)

                        ToolTip2.SetToolTip(RadioButton特殊R, s)
                    Case 18
                        RadioButton特殊S.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊S, s)

                        ToolTip2.SetToolTip(RadioButton特殊S, s)
                    Case 19
                        RadioButton特殊T.Enabled = True
                        ToolTip1.SetToolTip(RadioButton特殊T, s)

                        ToolTip2.SetToolTip(RadioButton特殊T, s)
                End Select
            Else
                ' Disabling also resets both tooltips to an empty string, so no stale text from an
                ' earlier call remains on a button whose row is no longer present.
                Select Case i
                    Case 0
                        RadioButton特殊A.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊A, "")

                        ToolTip2.SetToolTip(RadioButton特殊A, "")
                    Case 1
                        RadioButton特殊B.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊B, "")

                        ToolTip2.SetToolTip(RadioButton特殊B, "")
                    Case 2
                        RadioButton特殊C.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊C, "")

                        ToolTip2.SetToolTip(RadioButton特殊C, "")
                    Case 3
                        RadioButton特殊D.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊D, "")

                        ToolTip2.SetToolTip(RadioButton特殊D, "")
                    Case 4
                        RadioButton特殊E.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊E, "")

                        ToolTip2.SetToolTip(RadioButton特殊E, "")
                    Case 5
                        RadioButton特殊F.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊F, "")

                        ToolTip2.SetToolTip(RadioButton特殊F, "")
                    Case 6
                        RadioButton特殊G.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊G, "")

                        ToolTip2.SetToolTip(RadioButton特殊G, "")
                    Case 7
                        RadioButton特殊H.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊H, "")

                        ToolTip2.SetToolTip(RadioButton特殊H, "")
                    Case 8
                        RadioButton特殊I.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊I, "")

                        ToolTip2.SetToolTip(RadioButton特殊I, "")
                    Case 9
                        RadioButton特殊J.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊J, "")

                        ToolTip2.SetToolTip(RadioButton特殊J, "")
                    Case 10
                        RadioButton特殊K.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊K, "")

                        ToolTip2.SetToolTip(RadioButton特殊K, "")
                    Case 11
                        RadioButton特殊L.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊L, "")

                        ToolTip2.SetToolTip(RadioButton特殊L, "")
                    Case 12
                        RadioButton特殊M.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊M, "")

                        ToolTip2.SetToolTip(RadioButton特殊M, "")
                    Case 13
                        RadioButton特殊N.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊N, "")

                        ToolTip2.SetToolTip(RadioButton特殊N, "")
                    Case 14
                        RadioButton特殊O.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊O, "")

                        ToolTip2.SetToolTip(RadioButton特殊O, "")
                    Case 15
                        RadioButton特殊P.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊P, "")

                        ToolTip2.SetToolTip(RadioButton特殊P, "")
                    Case 16
                        RadioButton特殊Q.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊Q, "")

                        ToolTip2.SetToolTip(RadioButton特殊Q, "")
                    Case 17
                        RadioButton特殊R.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊R, "")

                        ToolTip2.SetToolTip(RadioButton特殊R, "")
                    Case 18
                        RadioButton特殊S.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊S, "")

                        ToolTip2.SetToolTip(RadioButton特殊S, "")
                    Case 19
                        ' The last row ends the loop. Each of the twenty buttons has now been
                        ' explicitly enabled or disabled during this call.
                        RadioButton特殊T.Enabled = False
                        ToolTip1.SetToolTip(RadioButton特殊T, "")

                        ToolTip2.SetToolTip(RadioButton特殊T, "")
                End Select
            End If
        Next i
    End Sub

End Class
