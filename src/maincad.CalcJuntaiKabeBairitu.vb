' Computes a value for the current CadData row and stores it in column 5 of that row, but only
' when column 0 of the row holds 41. Kaidate selects the layout: 0 uses index 0 of UtinoriTakasa
' and JUNTAITakasa, while 1 lets Kaisu choose index 1 or 2. Column 9 of the row selects which
' JUNTAITakasa entry is subtracted, and column 10 selects the MenZaiSeino factor. All inputs come
' from ma.mh, so LineCount and these arrays must be set before the call.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub CalcJuntaiKabeBairitu()
        ' ja holds the height difference for the added term: ja(0) for Kaidate 0 or Kaisu 1, and
        ' ja(1) for Kaisu 2. Because it is Object, arithmetic on it is late-bound.
        Dim ja(1) As Object

        ' Rows of any other kind keep their column 5.
        If ma.mh.CadData(ma.mh.LineCount, 0) <> 41 Then Exit Sub
       
        ' If Kaidate is not 0 or 1, or Kaisu is not 1 or 2, column 5 is left unchanged.
        If ma.mh.Kaidate = 0 Then
            ' Column 9 = 1 uses all of JUNTAITakasa(0). Any other value subtracts the entry at
            ' column 9 plus one, so column 9 = 3 gives JUNTAITakasa(0) - JUNTAITakasa(4).
            If ma.mh.CadData(ma.mh.LineCount, 9) = 1 Then
                ja(0) = ma.mh.JUNTAITakasa(0)
            Else
                ja(0) = ma.mh.JUNTAITakasa(0) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)
            End If
            If ma.mh.CadData(ma.mh.LineCount, 10) = 1 Then
                ' Code 1 takes MenZaiSeino(0,1) times the height above JUNTAITakasa(column 9 + 1),
                ' times 0.6, over UtinoriTakasa(0), and cuts the result to hundredths with
                ' Fix(x*100)/100. Example: 2.5 * (2800 - 400) * 0.6 / 2800 = 1.2857, which becomes
                ' 128.57, then 128, so 1.28 is stored.
                ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(0, 1) * (ma.mh.UtinoriTakasa(0) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) * 0.6 / ma.mh.UtinoriTakasa(0) * 100) / 100
            ElseIf ma.mh.CadData(ma.mh.LineCount, 10) = 2 Then
                ' Code 2 uses the same ratio with MenZaiSeino(1,1) and without 0.6, so the same
                ' heights give 2.14.
                ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(1, 1) * (ma.mh.UtinoriTakasa(0) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) / ma.mh.UtinoriTakasa(0) * 100) / 100
            ElseIf ma.mh.CadData(ma.mh.LineCount, 10) = 6 Then
                ' Code 6 is a combination described by the text in MenZaiSeino(5,0). A leading "1"
                ' selects the code 1 formula for the first part, and any other leading character
                ' selects the code 2 formula.
                If Val(Strings.Left(ma.mh.MenZaiSeino(5, 0), 1)) = 1 Then
                    ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(0, 1) * (ma.mh.UtinoriTakasa(0) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) * 0.6 / ma.mh.UtinoriTakasa(0) * 100) / 100
                Else
                    ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(1, 1) * (ma.mh.UtinoriTakasa(0) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) / ma.mh.UtinoriTakasa(0) * 100) / 100
                End If
                ' The second part is truncated on its own and then added. Its MenZaiSeino row is
                ' the last character of the text minus one, so a text ending in "3" uses
                ' MenZaiSeino(2,1), scaled by ja(0) * 0.6 / UtinoriTakasa(0).
                ma.mh.CadData(ma.mh.LineCount, 5) = ma.mh.CadData(ma.mh.LineCount, 5) + Fix(ma.mh.MenZaiSeino(Val(Strings.Right(ma.mh.MenZaiSeino(5, 0), 1) - 1), 1) * ja(0) * 0.6 / ma.mh.UtinoriTakasa(0) * 100) / 100

            ElseIf ma.mh.CadData(ma.mh.LineCount, 10) = 54 Then
                ' Code 54 follows the code 6 steps but reads its text from MenZaiSeino(6,0).
                If Val(Strings.Left(ma.mh.MenZaiSeino(6, 0), 1)) = 1 Then
                    ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(0, 1) * (ma.mh.UtinoriTakasa(0) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) * 0.6 / ma.mh.UtinoriTakasa(0) * 100) / 100
                Else
                    ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(1, 1) * (ma.mh.UtinoriTakasa(0) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) / ma.mh.UtinoriTakasa(0) * 100) / 100
                End If
                ma.mh.CadData(ma.mh.LineCount, 5) = ma.mh.CadData(ma.mh.LineCount, 5) + Fix(ma.mh.MenZaiSeino(Val(Strings.Right(ma.mh.MenZaiSeino(6, 0), 1) - 1), 1) * ja(0) * 0.6 / ma.mh.UtinoriTakasa(0) * 100) / 100
            Else

                ' Any other code is a one-based MenZaiSeino row, so code 4 reads MenZaiSeino(3,1),
                ' and only the ja(0) term applies.
                ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(ma.mh.CadData(ma.mh.LineCount, 10) - 1, 1) * ja(0) * 0.6 / ma.mh.UtinoriTakasa(0) * 100) / 100
            End If
        ElseIf ma.mh.Kaidate = 1 Then

            ' Both differences are prepared here with the column 9 rule above, and Kaisu then
            ' picks one.
            If ma.mh.CadData(ma.mh.LineCount, 9) = 1 Then
                ja(0) = ma.mh.JUNTAITakasa(1)

                ja(1) = ma.mh.JUNTAITakasa(2)

            Else
                ja(0) = ma.mh.JUNTAITakasa(1) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)

                ja(1) = ma.mh.JUNTAITakasa(2) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)

            End If
            ' Kaisu 1 repeats the Kaidate 0 branches with UtinoriTakasa(1) as the divisor and
            ' ja(0) as the difference.
            If ma.mh.Kaisu = 1 Then
                If ma.mh.CadData(ma.mh.LineCount, 10) = 1 Then
                    ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(0, 1) * (ma.mh.UtinoriTakasa(1) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) * 0.6 / ma.mh.UtinoriTakasa(1) * 100) / 100
                ElseIf ma.mh.CadData(ma.mh.LineCount, 10) = 2 Then
                    ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(1, 1) * (ma.mh.UtinoriTakasa(1) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) / ma.mh.UtinoriTakasa(1) * 100) / 100

                ElseIf ma.mh.CadData(ma.mh.LineCount, 10) = 6 Then

                    If Val(Strings.Left(ma.mh.MenZaiSeino(5, 0), 1)) = 1 Then
                        ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(0, 1) * (ma.mh.UtinoriTakasa(1) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) * 0.6 / ma.mh.UtinoriTakasa(1) * 100) / 100
                    Else
                        ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(1, 1) * (ma.mh.UtinoriTakasa(1) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) / ma.mh.UtinoriTakasa(1) * 100) / 100
                    End If
                    ma.mh.CadData(ma.mh.LineCount, 5) = ma.mh.CadData(ma.mh.LineCount, 5) + Fix(ma.mh.MenZaiSeino(Val(Strings.Right(ma.mh.MenZaiSeino(5, 0), 1) - 1), 1) * ja(0) * 0.6 / ma.mh.UtinoriTakasa(1) * 100) / 100
                ElseIf ma.mh.CadData(ma.mh.LineCount, 10) = 54 Then

                    If Val(Strings.Left(ma.mh.MenZaiSeino(6, 0), 1)) = 1 Then
                        ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(0, 1) * (ma.mh.UtinoriTakasa(1) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) * 0.6 / ma.mh.UtinoriTakasa(1) * 100) / 100
                    Else
                        ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(1, 1) * (ma.mh.UtinoriTakasa(1) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) / ma.mh.UtinoriTakasa(1) * 100) / 100
                    End If
                    ma.mh.CadData(ma.mh.LineCount, 5) = ma.mh.CadData(ma.mh.LineCount, 5) + Fix(ma.mh.MenZaiSeino(Val(Strings.Right(ma.mh.MenZaiSeino(6, 0), 1) - 1), 1) * ja(0) * 0.6 / ma.mh.UtinoriTakasa(1) * 100) / 100
                Else
                    ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(ma.mh.CadData(ma.mh.LineCount, 10) - 1, 1) * ja(0) * 0.6 / ma.mh.UtinoriTakasa(1) * 100) / 100
                End If

            ElseIf ma.mh.Kaisu = 2 Then
                ' Kaisu 2 repeats them with UtinoriTakasa(2) and ja(1), which is measured from
                ' JUNTAITakasa(2).
                If ma.mh.CadData(ma.mh.LineCount, 10) = 1 Then
                    ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(0, 1) * (ma.mh.UtinoriTakasa(2) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) * 0.6 / ma.mh.UtinoriTakasa(2) * 100) / 100
                ElseIf ma.mh.CadData(ma.mh.LineCount, 10) = 2 Then
                    ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(1, 1) * (ma.mh.UtinoriTakasa(2) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) / ma.mh.UtinoriTakasa(2) * 100) / 100

                ElseIf ma.mh.CadData(ma.mh.LineCount, 10) = 6 Then

                    If Val(Strings.Left(ma.mh.MenZaiSeino(5, 0), 1)) = 1 Then
                        ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(0, 1) * (ma.mh.UtinoriTakasa(2) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) * 0.6 / ma.mh.UtinoriTakasa(2) * 100) / 100
                    Else
                        ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(1, 1) * (ma.mh.UtinoriTakasa(2) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) / ma.mh.UtinoriTakasa(2) * 100) / 100
                    End If
                    ma.mh.CadData(ma.mh.LineCount, 5) = ma.mh.CadData(ma.mh.LineCount, 5) + Fix(ma.mh.MenZaiSeino(Val(Strings.Right(ma.mh.MenZaiSeino(5, 0), 1) - 1), 1) * ja(1) * 0.6 / ma.mh.UtinoriTakasa(2) * 100) / 100
                ElseIf ma.mh.CadData(ma.mh.LineCount, 10) = 54 Then

                    If Val(Strings.Left(ma.mh.MenZaiSeino(6, 0), 1)) = 1 Then
                        ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(0, 1) * (ma.mh.UtinoriTakasa(2) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) * 0.6 / ma.mh.UtinoriTakasa(2) * 100) / 100
                    Else
                        ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(1, 1) * (ma.mh.UtinoriTakasa(2) - ma.mh.JUNTAITakasa(ma.mh.CadData(ma.mh.LineCount, 9) + 1)) / ma.mh.UtinoriTakasa(2) * 100) / 100
                    End If
                    ma.mh.CadData(ma.mh.LineCount, 5) = ma.mh.CadData(ma.mh.LineCount, 5) + Fix(ma.mh.MenZaiSeino(Val(Strings.Right(ma.mh.MenZaiSeino(6, 0), 1) - 1), 1) * ja(1) * 0.6 / ma.mh.UtinoriTakasa(2) * 100) / 100
                Else
                    ' Column 10 minus one selects the MenZaiSeino row, as in the other levels,
                    ' scaled here by ja(1) * 0.6 / UtinoriTakasa(2).
                    ma.mh.CadData(ma.mh.LineCount, 5) = Fix(ma.mh.MenZaiSeino(ma.mh.CadData(ma.mh.LineCount, 10) - 1, 1) * ja(1) * 0.6 / ma.mh.UtinoriTakasa(2) * 100) / 100
                End If
            End If
        End If
    End Sub
End Class
