' Classifies each mh.CadData row whose column 0 is 8. It searches the rows whose column 0 is 9 for
' one whose columns 1 and 2 both lie within mh.SakuzuGosa of its own. A match with column 8 equal
' to 1 sets flag column 9, and a match with column 8 equal to 2 sets flag column 10. Column 11 is
' then derived from the two flags.
Partial Public Class maincad

    Private Sub 斜め入力判定()

        Dim TEMPCNTX As Integer
        Dim TEMPCNTY As Integer

        For TEMPCNTX = 1 To mh.LineCount

            If mh.CadData(TEMPCNTX, 0) = 8 Then
                ' Both flags are cleared first, so each call recomputes them from the current rows
                ' only.
                mh.CadData(TEMPCNTX, 9) = 0
                mh.CadData(TEMPCNTX, 10) = 0
                For TEMPCNTY = 1 To mh.LineCount
                    If mh.CadData(TEMPCNTY, 0) = 9 Then
                        If mh.CadData(TEMPCNTY, 8) = 1 And mh.CadData(TEMPCNTY, 1) >= mh.CadData(TEMPCNTX, 1) - mh.SakuzuGosa And mh.CadData(TEMPCNTY, 1) <= mh.CadData(TEMPCNTX, 1) + mh.SakuzuGosa And mh.CadData(TEMPCNTY, 2) >= mh.CadData(TEMPCNTX, 2) - mh.SakuzuGosa And mh.CadData(TEMPCNTY, 2) <= mh.CadData(TEMPCNTX, 2) + mh.SakuzuGosa Then
                            mh.CadData(TEMPCNTX, 9) = 1
                        ElseIf mh.CadData(TEMPCNTY, 8) = 2 And mh.CadData(TEMPCNTY, 1) >= mh.CadData(TEMPCNTX, 1) - mh.SakuzuGosa And mh.CadData(TEMPCNTY, 1) <= mh.CadData(TEMPCNTX, 1) + mh.SakuzuGosa And mh.CadData(TEMPCNTY, 2) >= mh.CadData(TEMPCNTX, 2) - mh.SakuzuGosa And mh.CadData(TEMPCNTY, 2) <= mh.CadData(TEMPCNTX, 2) + mh.SakuzuGosa Then
                            mh.CadData(TEMPCNTX, 10) = 1
                        End If
                    End If
                Next TEMPCNTY
                ' Column 11 is rewritten only when it is 30 or less. Both flags set gives 1, and
                ' only column 10 set gives 2. Any other combination leaves the old value.
                If mh.CadData(TEMPCNTX, 11) <= 30 Then
                    If mh.CadData(TEMPCNTX, 9) = 1 And mh.CadData(TEMPCNTX, 10) = 1 Then
                        mh.CadData(TEMPCNTX, 11) = 1
                    ElseIf mh.CadData(TEMPCNTX, 10) = 1 Then
                        mh.CadData(TEMPCNTX, 11) = 2
                    End If
                End If
            End If
        Next TEMPCNTX

    End Sub

End Class
