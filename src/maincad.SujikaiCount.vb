' Counts the rows of ma.mh.CadData that pass a set of code filters into four totals in
' ma.mh.KataSujiHonsu, then shows those totals in four labels. Column 8 picks the pair of totals,
' column 10 (or column 11 when column 10 is 30) picks the first or second total of that pair, and
' column 12 must equal ma.mh.JikuHyoji. The totals stay in the shared ma.mh object after the
' method returns, so other code can read them.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class maincad
	Inherits System.Windows.Forms.Form
	
	    Private Sub UpdateSujikaiCounts()


        ' The loop only adds one at a time, so all four totals are zeroed first; without this,
        ' each call would add to the previous call's counts.
        ma.mh.KataSujiHonsu(0) = 0
        ma.mh.KataSujiHonsu(1) = 0
        ma.mh.KataSujiHonsu(2) = 0
        ma.mh.KataSujiHonsu(3) = 0

        Dim i As Integer

        ' Rows are read from index 1 up to and including LineCount, so row 0 is never examined. A
        ' LineCount of 0 or less skips the loop and every label shows "0".
        For i = 1 To ma.mh.LineCount
            ' Only rows whose column 0 is 4 are counted at all. A column 8 value of 1 sends a row
            ' to totals 2 and 3.
            If ma.mh.CadData(i, 8) = 1 And ma.mh.CadData(i, 0) = 4 Then
                ' Column 12 must equal JikuHyoji (1 here, 2 in the matching branch below). If
                ' JikuHyoji is neither 1 nor 2, nothing is counted and all totals stay 0.
                If ma.mh.JikuHyoji = 1 Then
                    ' Column 10 codes 1, 5, 9, 12 and 14 go to the first total of the pair, and
                    ' codes 2, 6, 10, 13 and 15 go to the second. Any other code except 30 is
                    ' ignored.
                    If ma.mh.CadData(i, 10) = 1 Or ma.mh.CadData(i, 10) = 5 Or ma.mh.CadData(i, 10) = 9 Or ma.mh.CadData(i, 10) = 12 Or ma.mh.CadData(i, 10) = 14 Then
                        If ma.mh.CadData(i, 12) = 1 Then ma.mh.KataSujiHonsu(2) = ma.mh.KataSujiHonsu(2) + 1
                    ElseIf ma.mh.CadData(i, 10) = 2 Or ma.mh.CadData(i, 10) = 6 Or ma.mh.CadData(i, 10) = 10 Or ma.mh.CadData(i, 10) = 13 Or ma.mh.CadData(i, 10) = 15 Then
                        If ma.mh.CadData(i, 12) = 1 Then ma.mh.KataSujiHonsu(3) = ma.mh.KataSujiHonsu(3) + 1
                    ElseIf ma.mh.CadData(i, 10) = 30 Then
                        If ma.mh.CadData(i, 11) = 1 Or ma.mh.CadData(i, 11) = 4 Or ma.mh.CadData(i, 11) = 7 Then
                            If ma.mh.CadData(i, 12) = 1 Then ma.mh.KataSujiHonsu(2) = ma.mh.KataSujiHonsu(2) + 1
                        ElseIf ma.mh.CadData(i, 11) = 2 Or ma.mh.CadData(i, 11) = 5 Or ma.mh.CadData(i, 11) = 8 Then
                            If ma.mh.CadData(i, 12) = 1 Then ma.mh.KataSujiHonsu(3) = ma.mh.KataSujiHonsu(3) + 1
                        End If
                    End If
                ElseIf ma.mh.JikuHyoji = 2 Then
                    If ma.mh.CadData(i, 10) = 1 Or ma.mh.CadData(i, 10) = 5 Or ma.mh.CadData(i, 10) = 9 Or ma.mh.CadData(i, 10) = 12 Or ma.mh.CadData(i, 10) = 14 Then
                        If ma.mh.CadData(i, 12) = 2 Then ma.mh.KataSujiHonsu(2) = ma.mh.KataSujiHonsu(2) + 1
                    ElseIf ma.mh.CadData(i, 10) = 2 Or ma.mh.CadData(i, 10) = 6 Or ma.mh.CadData(i, 10) = 10 Or ma.mh.CadData(i, 10) = 13 Or ma.mh.CadData(i, 10) = 15 Then
                        If ma.mh.CadData(i, 12) = 2 Then ma.mh.KataSujiHonsu(3) = ma.mh.KataSujiHonsu(3) + 1
                    ElseIf ma.mh.CadData(i, 10) = 30 Then
                        If ma.mh.CadData(i, 11) = 1 Or ma.mh.CadData(i, 11) = 4 Or ma.mh.CadData(i, 11) = 7 Then
                            If ma.mh.CadData(i, 12) = 2 Then ma.mh.KataSujiHonsu(2) = ma.mh.KataSujiHonsu(2) + 1
                        ElseIf ma.mh.CadData(i, 11) = 2 Or ma.mh.CadData(i, 11) = 5 Or ma.mh.CadData(i, 11) = 8 Then
                            If ma.mh.CadData(i, 12) = 2 Then ma.mh.KataSujiHonsu(3) = ma.mh.KataSujiHonsu(3) + 1
                        End If
                    End If
                End If
            ElseIf ma.mh.CadData(i, 8) = 2 And ma.mh.CadData(i, 0) = 4 Then
                If ma.mh.JikuHyoji = 1 Then
                    ' Example: with JikuHyoji = 1 and a row holding column 10 = 30, column 11 = 5
                    ' and column 12 = 1, the flow reaches the code-30 branch, matches the 2/5/8
                    ' group, and adds one to KataSujiHonsu(1).
                    If ma.mh.CadData(i, 10) = 1 Or ma.mh.CadData(i, 10) = 5 Or ma.mh.CadData(i, 10) = 9 Or ma.mh.CadData(i, 10) = 12 Or ma.mh.CadData(i, 10) = 14 Then
                        If ma.mh.CadData(i, 12) = 1 Then ma.mh.KataSujiHonsu(0) = ma.mh.KataSujiHonsu(0) + 1
                    ElseIf ma.mh.CadData(i, 10) = 2 Or ma.mh.CadData(i, 10) = 6 Or ma.mh.CadData(i, 10) = 10 Or ma.mh.CadData(i, 10) = 13 Or ma.mh.CadData(i, 10) = 15 Then
                        If ma.mh.CadData(i, 12) = 1 Then ma.mh.KataSujiHonsu(1) = ma.mh.KataSujiHonsu(1) + 1
                    ElseIf ma.mh.CadData(i, 10) = 30 Then
                        If ma.mh.CadData(i, 11) = 1 Or ma.mh.CadData(i, 11) = 4 Or ma.mh.CadData(i, 11) = 7 Then
                            If ma.mh.CadData(i, 12) = 1 Then ma.mh.KataSujiHonsu(0) = ma.mh.KataSujiHonsu(0) + 1
                        ElseIf ma.mh.CadData(i, 11) = 2 Or ma.mh.CadData(i, 11) = 5 Or ma.mh.CadData(i, 11) = 8 Then
                            If ma.mh.CadData(i, 12) = 1 Then ma.mh.KataSujiHonsu(1) = ma.mh.KataSujiHonsu(1) + 1
                        End If
                    End If
                ElseIf ma.mh.JikuHyoji = 2 Then
                    If ma.mh.CadData(i, 10) = 1 Or ma.mh.CadData(i, 10) = 5 Or ma.mh.CadData(i, 10) = 9 Or ma.mh.CadData(i, 10) = 12 Or ma.mh.CadData(i, 10) = 14 Then
                        If ma.mh.CadData(i, 12) = 2 Then ma.mh.KataSujiHonsu(0) = ma.mh.KataSujiHonsu(0) + 1
                    ElseIf ma.mh.CadData(i, 10) = 2 Or ma.mh.CadData(i, 10) = 6 Or ma.mh.CadData(i, 10) = 10 Or ma.mh.CadData(i, 10) = 13 Or ma.mh.CadData(i, 10) = 15 Then
                        If ma.mh.CadData(i, 12) = 2 Then ma.mh.KataSujiHonsu(1) = ma.mh.KataSujiHonsu(1) + 1
                    ElseIf ma.mh.CadData(i, 10) = 30 Then
                        If ma.mh.CadData(i, 11) = 1 Or ma.mh.CadData(i, 11) = 4 Or ma.mh.CadData(i, 11) = 7 Then
                            If ma.mh.CadData(i, 12) = 2 Then ma.mh.KataSujiHonsu(0) = ma.mh.KataSujiHonsu(0) + 1
                        ElseIf ma.mh.CadData(i, 11) = 2 Or ma.mh.CadData(i, 11) = 5 Or ma.mh.CadData(i, 11) = 8 Then
                            If ma.mh.CadData(i, 12) = 2 Then ma.mh.KataSujiHonsu(1) = ma.mh.KataSujiHonsu(1) + 1
                        End If
                    End If
                End If
            End If
        Next

        ' Totals 0 through 3 are shown in the labels numbered 1 through 4, in that order, as
        ' decimal text.
        Label筋かい数１.Text = CStr(ma.mh.KataSujiHonsu(0))
        Label筋かい数２.Text = CStr(ma.mh.KataSujiHonsu(1))
        Label筋かい数３.Text = CStr(ma.mh.KataSujiHonsu(2))
        Label筋かい数４.Text = CStr(ma.mh.KataSujiHonsu(3))

    End Sub

End Class
