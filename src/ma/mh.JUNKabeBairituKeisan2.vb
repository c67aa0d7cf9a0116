' Computes KabeBairitu from the module-level selectors MenZai, Kaiko, Kaidate and MMM, and from
' the arrays JUNTAITakasa, UtinoriTakasa and MenZaiSeino, which must already hold values when the
' routine is called. Kaidate and MMM pick the UtinoriTakasa divisor, Kaiko picks the JUNTAITakasa
' entry that is subtracted, and MenZai picks which MenZaiSeino rows are scaled. Each term is
' truncated to two decimals, and the result is left in KabeBairitu for the caller.
Imports KabeChk6
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' These late-bound fields are compared with integers and used in index arithmetic, so they
    ''' must hold numeric values.
    ''' </summary>
    Public MenZai As Object
    Public Kaiko As Object
    ''' <summary>
    ''' Left unchanged when Kaidate is neither 0 nor 1, or when Kaidate is 1 and MMM is neither 1
    ''' nor 2.
    ''' </summary>
    Public KabeBairitu As Object
    Public Kaidate As Object
    Sub JUNKabeBairituKeisan2()
        ' Only the Kaidate = 1 path fills Require(1).
        Dim Require(1) As Object
        If Kaidate = 0 Then
            If Kaiko = 1 Then
                ' When Kaiko is not 1, JUNTAITakasa(Kaiko + 1) is subtracted; for example, Kaiko =
                ' 3 gives JUNTAITakasa(0) - JUNTAITakasa(4).
                Require(0) = JUNTAITakasa(0)
            Else
                Require(0) = JUNTAITakasa(0) - JUNTAITakasa(Kaiko + 1)
            End If
            If MenZai = 1 Then
                ' Fix truncates toward zero, so Fix(x * 100) / 100 keeps two decimals without
                ' rounding: 1.2378 becomes 123.78, then 123, then 1.23.
                KabeBairitu = Fix(MenZaiSeino(0, 1) * (UtinoriTakasa(0) - JUNTAITakasa(Kaiko + 1)) * 0.6 / UtinoriTakasa(0) * 100) / 100
            ElseIf MenZai = 2 Then
                KabeBairitu = Fix(MenZaiSeino(1, 1) * (UtinoriTakasa(0) - JUNTAITakasa(Kaiko + 1)) / UtinoriTakasa(0) * 100) / 100
            ElseIf MenZai = 6 Then
                ' If the first character of MenZaiSeino(5, 0) is "1", the base term uses row 0
                ' with the 0.6 factor; any other character uses row 1 without it.
                If Val(Left(MenZaiSeino(5, 0), 1)) = 1 Then
                    KabeBairitu = Fix(MenZaiSeino(0, 1) * (UtinoriTakasa(0) - JUNTAITakasa(Kaiko + 1)) * 0.6 / UtinoriTakasa(0) * 100) / 100
                Else
                    KabeBairitu = Fix(MenZaiSeino(1, 1) * (UtinoriTakasa(0) - JUNTAITakasa(Kaiko + 1)) / UtinoriTakasa(0) * 100) / 100
                End If
                ' The last character of MenZaiSeino(5, 0), minus 1, selects the added row, so "13"
                ' adds row 2 scaled by Require(0). Each term is truncated before summing.
                KabeBairitu = KabeBairitu + Fix(MenZaiSeino(Val(Right(MenZaiSeino(5, 0), 1) - 1), 1) * Require(0) * 0.6 / UtinoriTakasa(0) * 100) / 100
            ElseIf MenZai = 54 Then
                ' Follows the same two-term scheme as MenZai 6, but is driven by MenZaiSeino(6,
                ' 0).
                If Val(Left(MenZaiSeino(6, 0), 1)) = 1 Then
                    KabeBairitu = Fix(MenZaiSeino(0, 1) * (UtinoriTakasa(0) - JUNTAITakasa(Kaiko + 1)) * 0.6 / UtinoriTakasa(0) * 100) / 100
                Else
                    KabeBairitu = Fix(MenZaiSeino(1, 1) * (UtinoriTakasa(0) - JUNTAITakasa(Kaiko + 1)) / UtinoriTakasa(0) * 100) / 100
                End If
                KabeBairitu = KabeBairitu + Fix(MenZaiSeino(Val(Right(MenZaiSeino(6, 0), 1) - 1), 1) * Require(0) * 0.6 / UtinoriTakasa(0) * 100) / 100
            Else
                ' Uses row MenZai - 1 directly, so MenZai = 4 reads row 3, and MenZai must stay
                ' within the array's first dimension.
                KabeBairitu = Fix(MenZaiSeino(MenZai - 1, 1) * Require(0) * 0.6 / UtinoriTakasa(0) * 100) / 100
            End If
        ElseIf Kaidate = 1 Then
            ' Both differences are prepared here because MMM later chooses which one is used.
            If Kaiko = 1 Then
                Require(0) = JUNTAITakasa(1)
                Require(1) = JUNTAITakasa(2)
            Else
                Require(0) = JUNTAITakasa(1) - JUNTAITakasa(Kaiko + 1)
                Require(1) = JUNTAITakasa(2) - JUNTAITakasa(Kaiko + 1)
            End If
            If MMM = 1 Then
                ' Repeats the Kaidate = 0 branches, with UtinoriTakasa(1) as the divisor and
                ' Require(0) in the added terms.
                If MenZai = 1 Then
                    KabeBairitu = Fix(MenZaiSeino(0, 1) * (UtinoriTakasa(1) - JUNTAITakasa(Kaiko + 1)) * 0.6 / UtinoriTakasa(1) * 100) / 100
                ElseIf MenZai = 2 Then
                    KabeBairitu = Fix(MenZaiSeino(1, 1) * (UtinoriTakasa(1) - JUNTAITakasa(Kaiko + 1)) / UtinoriTakasa(1) * 100) / 100
                ElseIf MenZai = 6 Then
                    If Val(Left(MenZaiSeino(5, 0), 1)) = 1 Then
                        KabeBairitu = Fix(MenZaiSeino(0, 1) * (UtinoriTakasa(1) - JUNTAITakasa(Kaiko + 1)) * 0.6 / UtinoriTakasa(1) * 100) / 100
                    Else
                        KabeBairitu = Fix(MenZaiSeino(1, 1) * (UtinoriTakasa(1) - JUNTAITakasa(Kaiko + 1)) / UtinoriTakasa(1) * 100) / 100
                    End If
                    KabeBairitu = KabeBairitu + Fix(MenZaiSeino(Val(Right(MenZaiSeino(5, 0), 1) - 1), 1) * Require(0) * 0.6 / UtinoriTakasa(1) * 100) / 100
                ElseIf MenZai = 54 Then
                    If Val(Left(MenZaiSeino(6, 0), 1)) = 1 Then
                        KabeBairitu = Fix(MenZaiSeino(0, 1) * (UtinoriTakasa(1) - JUNTAITakasa(Kaiko + 1)) * 0.6 / UtinoriTakasa(1) * 100) / 100
                    Else
                        KabeBairitu = Fix(MenZaiSeino(1, 1) * (UtinoriTakasa(1) - JUNTAITakasa(Kaiko + 1)) / UtinoriTakasa(1) * 100) / 100
                    End If
                    KabeBairitu = KabeBairitu + Fix(MenZaiSeino(Val(Right(MenZaiSeino(6, 0), 1) - 1), 1) * Require(0) * 0.6 / UtinoriTakasa(1) * 100) / 100
                Else
                    KabeBairitu = Fix(MenZaiSeino(MenZai - 1, 1) * Require(0) * 0.6 / UtinoriTakasa(1) * 100) / 100
                End If
            ElseIf MMM = 2 Then
                ' Uses UtinoriTakasa(2) as the divisor and Require(1) in the added terms.
                If MenZai = 1 Then
                    KabeBairitu = Fix(MenZaiSeino(0, 1) * (UtinoriTakasa(2) - JUNTAITakasa(Kaiko + 1)) * 0.6 / UtinoriTakasa(2) * 100) / 100
                ElseIf MenZai = 2 Then
                    KabeBairitu = Fix(MenZaiSeino(1, 1) * (UtinoriTakasa(2) - JUNTAITakasa(Kaiko + 1)) / UtinoriTakasa(2) * 100) / 100
                ElseIf MenZai = 6 Then
                    If Val(Left(MenZaiSeino(5, 0), 1)) = 1 Then
                        KabeBairitu = Fix(MenZaiSeino(0, 1) * (UtinoriTakasa(2) - JUNTAITakasa(Kaiko + 1)) * 0.6 / UtinoriTakasa(2) * 100) / 100
                    Else
                        KabeBairitu = Fix(MenZaiSeino(1, 1) * (UtinoriTakasa(2) - JUNTAITakasa(Kaiko + 1)) / UtinoriTakasa(2) * 100) / 100
                    End If
                    KabeBairitu = KabeBairitu + Fix(MenZaiSeino(Val(Right(MenZaiSeino(5, 0), 1) - 1), 1) * Require(1) * 0.6 / UtinoriTakasa(2) * 100) / 100
                ElseIf MenZai = 54 Then
                    If Val(Left(MenZaiSeino(6, 0), 1)) = 1 Then
                        KabeBairitu = Fix(MenZaiSeino(0, 1) * (UtinoriTakasa(2) - JUNTAITakasa(Kaiko + 1)) * 0.6 / UtinoriTakasa(2) * 100) / 100
                    Else
                        KabeBairitu = Fix(MenZaiSeino(1, 1) * (UtinoriTakasa(2) - JUNTAITakasa(Kaiko + 1)) / UtinoriTakasa(2) * 100) / 100
                    End If
                    KabeBairitu = KabeBairitu + Fix(MenZaiSeino(Val(Right(MenZaiSeino(6, 0), 1) - 1), 1) * Require(1) * 0.6 / UtinoriTakasa(2) * 100) / 100
                Else
                    KabeBairitu = Fix(MenZaiSeino(MenZai - 1, 1) * Require(1) * 0.6 / UtinoriTakasa(2) * 100) / 100
                End If
            End If
        End If
    End Sub
End Module
End Namespace
