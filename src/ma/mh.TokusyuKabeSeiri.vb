' Updates CAD rows of kind 4 with code 30 in column 10 from the KabeYoso entry they point to.
' Column 15 is a one-based index into KabeYoso, so each lookup subtracts 1. Columns 5 and 6 are
' zeroed, column 9 is copied, and columns 13 and 11 are recomputed.
Imports KabeChk6
Namespace Global.ma
Partial Module mh

    Public Sub TokusyuKabeSeiri()

        If LineCount > 0 Then

            For i As Integer = 1 To LineCount

                ' A column 15 value of zero or less means there is no linked entry, so the row is
                ' left untouched.
                If CadData(i, 0) = 4 AndAlso (CadData(i, 10) = 30 And Val(CadData(i, 15)) > 0) Then
                    CadData(i, 5) = 0
                    CadData(i, 6) = 0
                    CadData(i, 9) = Val(KabeYoso(CadData(i, 15) - 1, 6))

                    ' Defaults to 0. Example: with the flag off, KabeYoso column 9 = 1, column 6 =
                    ' 800 and column 13 = 900, the result is 900.
                    CadData(i, 13) = 0
                    If TokusyuKabeNkeisanChk And Val(KabeYoso(CadData(i, 15) - 1, 8)) > 5 And Val(KabeYoso(CadData(i, 15) - 1, 9)) = 0 Then
                        CadData(i, 13) = Val(KabeYoso(CadData(i, 15) - 1, 8))
                    ElseIf Val(KabeYoso(CadData(i, 15) - 1, 9)) = 1 And Val(KabeYoso(CadData(i, 15) - 1, 6)) < Val(KabeYoso(CadData(i, 15) - 1, 13)) Then

                        CadData(i, 13) = Val(KabeYoso(CadData(i, 15) - 1, 13))
                    End If

                    ' When KabeYoso column 7 is 1, 4 or 7 and column 11 is already 2, 5 or 8, the
                    ' result is 2, 5 or 8 respectively. Otherwise column 7 is copied. For example,
                    ' 4 with 8 gives 5, while 4 with 3 gives 4.
                    If KabeYoso(CadData(i, 15) - 1, 7) = 1 And CadData(i, 11) = 2 Then
                        '片引き戸（右）や、片引き戸（左）から片引き戸（両方）へ変換しない
                    ElseIf KabeYoso(CadData(i, 15) - 1, 7) = 4 And CadData(i, 11) = 5 Then
                        '片開き（右）や、片開き（左）から片開き（両方）へ変換しない
                    ElseIf KabeYoso(CadData(i, 15) - 1, 7) = 7 And CadData(i, 11) = 8 Then
                        '片開き引き戸（左）や片開き引き戸（両方）から片開き引き戸（右）へ変換しない
                    ElseIf KabeYoso(CadData(i, 15) - 1, 7) = 1 And (CadData(i, 11) = 5 Or CadData(i, 11) = 8) Then
                        CadData(i, 11) = 2
                    ElseIf KabeYoso(CadData(i, 15) - 1, 7) = 4 And (CadData(i, 11) = 2 Or CadData(i, 11) = 8) Then
                        CadData(i, 11) = 5
                    ElseIf KabeYoso(CadData(i, 15) - 1, 7) = 7 And (CadData(i, 11) = 2 Or CadData(i, 11) = 5) Then
                        CadData(i, 11) = 8
                    Else
                        CadData(i, 11) = KabeYoso(CadData(i, 15) - 1, 7)
                    End If

                End If

            Next

        End If
    End Sub

End Module
End Namespace
