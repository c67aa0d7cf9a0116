Option Strict Off
Option Explicit On

Imports KabeChk6
Imports VB = Microsoft.VisualBasic
Imports System.Math


Namespace Global.ma

Partial Module mh
    ''' <summary>
    ''' Declared as Object, so under Option Strict Off it is converted to a number only at run time
    ''' when used as a loop bound.
    ''' </summary>
    Public KenkokuSetugoCount As Object
    Public NTori As Object

    Public Sub NanameDesumiARI()

        Dim i, j As Integer

        For i = 1 To KenkokuSetugoCount

            ' Both tables are reset on each pass, so an earlier 0.8 never carries over.
            KenkokuSetugo2(i, 8) = 0.5
            KenkokuSetugo1(i, 8) = 0.5

            For j = 1 To LineCount

                If CadData(j, 0) = 9 And CadData(j, 8) = 1 Then

                    ' The range test is inclusive. With CadData(j, 1) = 100 and SakuzuGosa = 0.5,
                    ' a column 1 value of 99.5 through 100.5 passes, and column 16 must pass the
                    ' same test against CadData(j, 2).
                    If KenkokuSetugo1(i, 1) >= (CadData(j, 1) - SakuzuGosa) And KenkokuSetugo1(i, 1) <= (CadData(j, 1) + SakuzuGosa) And KenkokuSetugo1(i, 16) >= (CadData(j, 2) - SakuzuGosa) And KenkokuSetugo1(i, 16) <= (CadData(j, 2) + SakuzuGosa) Then

                        ' Later rows of CadData never lower the value, so one matching row is
                        ' enough.
                        KenkokuSetugo1(i, 8) = 0.8

                    End If

                ElseIf CadData(j, 0) = 9 And CadData(j, 8) = 2 Then

                    If KenkokuSetugo2(i, 1) >= (CadData(j, 1) - SakuzuGosa) And KenkokuSetugo2(i, 1) <= (CadData(j, 1) + SakuzuGosa) And KenkokuSetugo2(i, 16) >= (CadData(j, 2) - SakuzuGosa) And KenkokuSetugo2(i, 16) <= (CadData(j, 2) + SakuzuGosa) Then

                        KenkokuSetugo2(i, 8) = 0.8

                    End If

                End If

            Next

        Next

    End Sub

    Public Sub NanameDesumiNASHI()

        Dim i As Integer

        For i = 1 To KenkokuSetugoCount

            KenkokuSetugo2(i, 8) = 0.5
            KenkokuSetugo1(i, 8) = 0.5

            ' Kind 3 compares column 1 and kind 4 compares column 16; any other kind leaves every
            ' row at 0.5.
            If NanameSinData(NTori, 0) = 3 Then

                ' When both widths are equal, no row is raised.
                If XWidth1(0) <> XWidth1(1) Then

                    ' A row passes if it is near either of the two values.
                    If (KenkokuSetugo2(i, 1) >= (XWidth2(0) - SakuzuGosa) And KenkokuSetugo2(i, 1) <= (XWidth2(0) + SakuzuGosa)) Or (KenkokuSetugo2(i, 1) >= (XWidth2(1) - SakuzuGosa) And KenkokuSetugo2(i, 1) <= (XWidth2(1) + SakuzuGosa)) Then

                        KenkokuSetugo2(i, 8) = 0.8

                    End If

                    If (KenkokuSetugo1(i, 1) >= (XWidth1(0) - SakuzuGosa) And KenkokuSetugo1(i, 1) <= (XWidth1(0) + SakuzuGosa)) Or (KenkokuSetugo1(i, 1) >= (XWidth1(1) - SakuzuGosa) And KenkokuSetugo1(i, 1) <= (XWidth1(1) + SakuzuGosa)) Then

                        KenkokuSetugo1(i, 8) = 0.8

                    End If

                End If

            ElseIf NanameSinData(NTori, 0) = 4 Then

                If YWidth1(0) <> YWidth1(1) Then

                    If (KenkokuSetugo2(i, 16) >= (YWidth2(0) - SakuzuGosa) And KenkokuSetugo2(i, 16) <= (YWidth2(0) + SakuzuGosa)) Or (KenkokuSetugo2(i, 16) >= (YWidth2(1) - SakuzuGosa) And KenkokuSetugo2(i, 16) <= (YWidth2(1) + SakuzuGosa)) Then

                        KenkokuSetugo2(i, 8) = 0.8

                    End If

                    If (KenkokuSetugo1(i, 16) >= (YWidth1(0) - SakuzuGosa) And KenkokuSetugo1(i, 16) <= (YWidth1(0) + SakuzuGosa)) Or (KenkokuSetugo1(i, 16) >= (YWidth1(1) - SakuzuGosa) And KenkokuSetugo1(i, 16) <= (YWidth1(1) + SakuzuGosa)) Then

                        KenkokuSetugo1(i, 8) = 0.8

                    End If

                End If

            End If

        Next

    End Sub

End Module
End Namespace
