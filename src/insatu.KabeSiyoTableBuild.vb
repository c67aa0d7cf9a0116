' Turns the drawing's line records into a table of at most 21 distinct rows, each holding a value
' from mh.CadData column 9, a subtype code from column 10, a description and an index from column
' 15. One routine runs three passes over the form's shared fields. The first pass collects unique
' rows from mh.CadData. The second picks each row's description from ml text and appends the
' suffix kept in btv for some combinations. The last pass blanks descriptions that repeat under
' the same column 0 value. KabeSiyoTable must already hold at least 21 by 4 elements, because rows
' 0 to 20 are written without being allocated here.
Partial Public Class insatu
    Inherits Form

    ''' <summary>
    ''' Column 0 holds the value copied from CadData column 9 that selects the case, column 1 the
    ''' code from column 10 that narrows it, column 2 the description text, and column 3 the index
    ''' from column 15 that is used only when column 1 is 30.
    ''' </summary>
    Dim KabeSiyoTable(,) As Object
    ''' <summary>
    ''' Set from the row counter after collection, so it ranges from 0 to 21 and bounds both later
    ''' passes.
    ''' </summary>
    Dim KabeSiyoTableCount As Object
    ''' <summary>
    ''' Suffix text is chosen once per build and appended to several descriptions, and it is the
    ''' whole description for rows whose column 0 is 0.5.
    ''' </summary>
    Dim btv$

    ''' <summary>
    ''' Fills KabeSiyoTable from the drawing lines, sets each row's description, then blanks repeated
    ''' descriptions. KabeSiyoTableCount ends up holding the number of filled rows.
    ''' </summary>
    Private Sub BuildKabeSiyoTable()
        ' This flag decides which ml text becomes the suffix, so changing mh.TutinuriKABEChk
        ' changes every description built with btv.
        If mh.TutinuriKABEChk Then
            btv = ml.mik
        Else
            btv = ml.Μс
        End If

        Dim aa%, ab%

        ' Clearing all 21 rows to 0 matters because the duplicate check below scans every row, not
        ' only filled ones, and any combination the mapping does not recognise keeps 0 as its
        ' description.
        For aa = 0 To 20
            For ab = 0 To 3
                KabeSiyoTable(aa, ab) = 0
            Next
        Next

        Dim ac% = 0
        Dim aj() As Single, ai() As String

        If mh.LineCount <> 0 Then
            For aa = 1 To mh.LineCount
                ' Lines are read from index 1 through mh.LineCount, and only records whose column
                ' 0 equals 4 add rows.
                If mh.CadData(aa, 0) = 4 Then
                    '重複チェック
                    For ab = 0 To 20
                        ' Empty rows hold 0 in every column, so a line whose columns 9, 10 and 15
                        ' are all 0 matches an empty row and is never added. Any match jumps to
                        ' tn1, which skips the line without advancing ac.
                        If mh.CadData(aa, 9) = KabeSiyoTable(ab, 0) And mh.CadData(aa, 10) = KabeSiyoTable(ab, 1) AndAlso mh.CadData(aa, 15) = KabeSiyoTable(ab, 3) Then
                            GoTo tn1
                        End If
                    Next
                    KabeSiyoTable(ac, 0) = mh.CadData(aa, 9)
                    KabeSiyoTable(ac, 1) = mh.CadData(aa, 10)
                    KabeSiyoTable(ac, 3) = mh.CadData(aa, 15)

                    ac = ac + 1
                    ' Exit For leaves the line loop, so once 21 distinct rows exist the remaining
                    ' lines are ignored and row 21 is never written.
                    If ac = 21 Then Exit For

                End If
tn1:
            Next
        End If
        KabeSiyoTableCount = ac

        'フラグ変換
        For aa = 0 To KabeSiyoTableCount - 1
            ' Column 0 picks the case and column 1 narrows it. For example, 2 with 3 gets ml.Μш,
            ' while 1.5 with 5 gets ml.Μч followed by btv. A column 1 value not listed for its
            ' case, or a column 0 value outside these cases, leaves the description at 0.
            Select Case KabeSiyoTable(aa, 0)
                Case 0.5
                    'Tutakami（柱このみ）
                    KabeSiyoTable(aa, 2) = btv
                Case 1
                    If KabeSiyoTable(aa, 1) = 1 Or KabeSiyoTable(aa, 1) = 2 Then
                        KabeSiyoTable(aa, 2) = ml.Μт
                    ElseIf KabeSiyoTable(aa, 1) = 4 Then
                        KabeSiyoTable(aa, 2) = ml.Μу
                    ElseIf KabeSiyoTable(aa, 1) = 30 Then
                        ' Code 30 bypasses the fixed texts and takes its description from column 3
                        ' at tn2. Every case except 0.5 has this jump.
                        GoTo tn2
                    End If
                Case 1.5
                    If KabeSiyoTable(aa, 1) = 1 Or KabeSiyoTable(aa, 1) = 2 Then
                        KabeSiyoTable(aa, 2) = ml.Μф
                    ElseIf KabeSiyoTable(aa, 1) = 4 Then
                        KabeSiyoTable(aa, 2) = ml.Μу
                    ElseIf KabeSiyoTable(aa, 1) = 5 Or KabeSiyoTable(aa, 1) = 6 Then
                        KabeSiyoTable(aa, 2) = ml.Μч & btv
                    ElseIf KabeSiyoTable(aa, 1) = 8 Then
                        KabeSiyoTable(aa, 2) = ml.Μц & btv
                    ElseIf KabeSiyoTable(aa, 1) = 30 Then
                        GoTo tn2
                    End If
                Case 2
                    If KabeSiyoTable(aa, 1) = 1 Or KabeSiyoTable(aa, 1) = 2 Then
                        KabeSiyoTable(aa, 2) = ml.ttm
                    ElseIf KabeSiyoTable(aa, 1) = 3 Then
                        KabeSiyoTable(aa, 2) = ml.Μш
                    ElseIf KabeSiyoTable(aa, 1) = 4 Then
                        KabeSiyoTable(aa, 2) = ml.Μу
                    ElseIf KabeSiyoTable(aa, 1) = 5 Or KabeSiyoTable(aa, 1) = 6 Then
                        KabeSiyoTable(aa, 2) = ml.Μщ & btv
                    ElseIf KabeSiyoTable(aa, 1) = 8 Then
                        KabeSiyoTable(aa, 2) = ml.Μц & btv
                    ElseIf KabeSiyoTable(aa, 1) = 30 Then
                        GoTo tn2
                    End If
                Case 2.5
                    If KabeSiyoTable(aa, 1) = 4 Then
                        KabeSiyoTable(aa, 2) = ml.njo
                    ElseIf KabeSiyoTable(aa, 1) = 5 Or KabeSiyoTable(aa, 1) = 6 Then
                        KabeSiyoTable(aa, 2) = ml.Μъ & btv
                    ElseIf KabeSiyoTable(aa, 1) = 7 Then
                        KabeSiyoTable(aa, 2) = ml.Μы & btv
                    ElseIf KabeSiyoTable(aa, 1) = 8 Then
                        KabeSiyoTable(aa, 2) = ml.Μц & btv
                    ElseIf KabeSiyoTable(aa, 1) = 9 Or KabeSiyoTable(aa, 1) = 10 Then
                        KabeSiyoTable(aa, 2) = ml.Μь
                    ElseIf KabeSiyoTable(aa, 1) = 30 Then
                        GoTo tn2
                    End If
                Case 3
                    If KabeSiyoTable(aa, 1) = 1 Or KabeSiyoTable(aa, 1) = 2 Then
                        KabeSiyoTable(aa, 2) = ml.Μэ
                    ElseIf KabeSiyoTable(aa, 1) = 3 Then
                        KabeSiyoTable(aa, 2) = ml.Μю
                    ElseIf KabeSiyoTable(aa, 1) = 8 Then
                        KabeSiyoTable(aa, 2) = ml.Μя & btv
                    ElseIf KabeSiyoTable(aa, 1) = 9 Or KabeSiyoTable(aa, 1) = 10 Then
                        KabeSiyoTable(aa, 2) = ml.Μё
                    ElseIf KabeSiyoTable(aa, 1) = 30 Then
                        GoTo tn2
                    End If
                Case 3.5
                    If KabeSiyoTable(aa, 1) = 5 Or KabeSiyoTable(aa, 1) = 6 Then
                        KabeSiyoTable(aa, 2) = ml.Μђ & btv
                    ElseIf KabeSiyoTable(aa, 1) = 7 Then
                        KabeSiyoTable(aa, 2) = ml.Μѓ & btv
                    ElseIf KabeSiyoTable(aa, 1) = 9 Or KabeSiyoTable(aa, 1) = 10 Then
                        KabeSiyoTable(aa, 2) = ml.Μё
                    ElseIf KabeSiyoTable(aa, 1) = 11 Then
                        KabeSiyoTable(aa, 2) = ml.Μє
                    ElseIf KabeSiyoTable(aa, 1) = 30 Then
                        GoTo tn2
                    End If
                Case 4
                    If KabeSiyoTable(aa, 1) = 3 Then
                        KabeSiyoTable(aa, 2) = ml.Μѕ
                    ElseIf KabeSiyoTable(aa, 1) = 9 Or KabeSiyoTable(aa, 1) = 10 Then
                        KabeSiyoTable(aa, 2) = ml.Μі
                    ElseIf KabeSiyoTable(aa, 1) = 14 Or KabeSiyoTable(aa, 1) = 15 Then
                        KabeSiyoTable(aa, 2) = ml.Μї
                    ElseIf KabeSiyoTable(aa, 1) = 30 Then
                        GoTo tn2
                    End If
                Case 4.5
                    If KabeSiyoTable(aa, 1) = 7 Then
                        KabeSiyoTable(aa, 2) = ml.Μј & btv
                    ElseIf KabeSiyoTable(aa, 1) = 9 Or KabeSiyoTable(aa, 1) = 10 Then
                        KabeSiyoTable(aa, 2) = ml.Μї
                    ElseIf KabeSiyoTable(aa, 1) = 12 Or KabeSiyoTable(aa, 1) = 13 Then
                        KabeSiyoTable(aa, 2) = ml.Μљ & btv
                    ElseIf KabeSiyoTable(aa, 1) = 30 Then
                        GoTo tn2
                    End If
                Case 5
                    If KabeSiyoTable(aa, 1) = 3 Then
                        KabeSiyoTable(aa, 2) = ml.Μњ
                    ElseIf KabeSiyoTable(aa, 1) = 12 Or KabeSiyoTable(aa, 1) = 13 Then
                        KabeSiyoTable(aa, 2) = ml.Μћ & btv
                    ElseIf KabeSiyoTable(aa, 1) = 30 Then
                        GoTo tn2
                    End If
            End Select
            ' Rows settled by the Select stop here, so only the GoTo jumps reach the column 3
            ' mapping below.
            Continue For

tn2:
            ' Column 3 values 0 through 20 each select one ml text, and any other value leaves the
            ' description at 0. Only one test can match, so the order of these checks has no
            ' effect.
            If KabeSiyoTable(aa, 3) = 0 Then
                KabeSiyoTable(aa, 2) = ml.mwc
            End If
            If KabeSiyoTable(aa, 3) = 1 Then
                KabeSiyoTable(aa, 2) = ml.Μќ
            End If
            If KabeSiyoTable(aa, 3) = 2 Then
                KabeSiyoTable(aa, 2) = ml.Μў
            End If
            If KabeSiyoTable(aa, 3) = 3 Then
                KabeSiyoTable(aa, 2) = ml.Μџ
            End If
            If KabeSiyoTable(aa, 3) = 4 Then
                KabeSiyoTable(aa, 2) = ml.ΜҐ
            End If
            If KabeSiyoTable(aa, 3) = 5 Then
                KabeSiyoTable(aa, 2) = ml.Μґ
            End If
            If KabeSiyoTable(aa, 3) = 6 Then
                KabeSiyoTable(aa, 2) = ml.ΜҒ
            End If
            If KabeSiyoTable(aa, 3) = 7 Then
                KabeSiyoTable(aa, 2) = ml.Μғ
            End If
            If KabeSiyoTable(aa, 3) = 8 Then
                KabeSiyoTable(aa, 2) = ml.ΜҖ
            End If
            If KabeSiyoTable(aa, 3) = 9 Then
                KabeSiyoTable(aa, 2) = ml.Μҗ
            End If
            If KabeSiyoTable(aa, 3) = 10 Then
                KabeSiyoTable(aa, 2) = ml.ΜҚ
            End If
            If KabeSiyoTable(aa, 3) = 11 Then
                KabeSiyoTable(aa, 2) = ml.Μқ
            End If
            If KabeSiyoTable(aa, 3) = 12 Then
                KabeSiyoTable(aa, 2) = ml.ΜҜ
            End If
            If KabeSiyoTable(aa, 3) = 13 Then
                KabeSiyoTable(aa, 2) = ml.Μҝ
            End If
            If KabeSiyoTable(aa, 3) = 14 Then
                KabeSiyoTable(aa, 2) = ml.ΜҢ
            End If
            If KabeSiyoTable(aa, 3) = 15 Then
                KabeSiyoTable(aa, 2) = ml.Μң
            End If
            If KabeSiyoTable(aa, 3) = 16 Then
                KabeSiyoTable(aa, 2) = ml.ΜҮ
            End If
            If KabeSiyoTable(aa, 3) = 17 Then
                KabeSiyoTable(aa, 2) = ml.Μү
            End If
            If KabeSiyoTable(aa, 3) = 18 Then
                KabeSiyoTable(aa, 2) = ml.ΜҰ
            End If
            If KabeSiyoTable(aa, 3) = 19 Then
                KabeSiyoTable(aa, 2) = ml.Μұ
            End If
            If KabeSiyoTable(aa, 3) = 20 Then
                KabeSiyoTable(aa, 2) = ml.ΜҲ
            End If

        Next

        'Tutakami（柱このみ）の重複削除
        ReDim aj(1), ai(1)
        ' Each pair is compared with aa before ab, so the first row with a repeated description
        ' keeps its text and later copies are blanked. When KabeSiyoTableCount is below 2 the loop
        ' does not run.
        For aa = 0 To KabeSiyoTableCount - 2
            For ab = aa + 1 To KabeSiyoTableCount - 1
                aj(0) = Val(KabeSiyoTable(aa, 0))
                aj(1) = Val(KabeSiyoTable(ab, 0))
                ai(0) = KabeSiyoTable(aa, 2)
                ai(1) = KabeSiyoTable(ab, 2)
                ' Blanking needs equal text and an equal column 0 value. For example, rows (1.5,
                ' 5) and (1.5, 6) both receive ml.Μч plus btv, so the second is blanked, while
                ' equal text under different column 0 values is kept. A description still at 0
                ' becomes "0" in ai, so it counts as non-empty. A blanked row still counts in
                ' KabeSiyoTableCount.
                If ai(0) <> "" And ai(0) = ai(1) And aj(0) = aj(1) Then
                    KabeSiyoTable(ab, 2) = ""
                End If
            Next
        Next

    End Sub

End Class
