' Two form procedures read and rewrite the row table mh.CadData, and both return at once when
' Radio枠組壁工法 is checked. CheckKaidakaTeigenNeeded looks at type-4 rows only when a story height
' entry exceeds 3200. It stops at the first row that passes the length ratio, value and kind-code
' tests, and it warns with a message chosen by that row's column 8. The menu handler asks for
' confirmation and then zeroes columns 5 and 6 of type-4 rows. It also resets column 13 for
' kind-30 rows, empties mh.KabeTeigen1 and mh.KabeTeigen2, and reports how many rows it changed.
Option Strict Off
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Drawing2D
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub CheckKaidakaTeigenNeeded()
        Dim i As Integer, kn As Integer
        Dim n As Integer, AAAA As Single, kH As Single
        Dim B As Single
        Dim Ap As Single

        i = 0 : kn = 0 : n = 0 : AAAA = 0 : kH = 0 : B = 0 : Ap = 0

        If Radio枠組壁工法.Checked = True Then Exit Sub

        ' With Kaidate 0 the single height decides; with 1 both heights must be at most 3200 to
        ' skip; any other Kaidate value goes on to the scan.
        If mh.Kaidate = 0 And Val(Text階高平家.Text) <= 3200.0# Then Exit Sub
        If mh.Kaidate = 1 And Val(Text階高１階.Text) <= 3200.0# And _
        Val(Text階高２階.Text) <= 3200.0# Then
            Exit Sub
        End If

        If mh.LineCount = 0 Then Exit Sub
        For i = 1 To mh.LineCount
            If mh.CadData(i, 0) <> 4 Then GoTo NextI

            n = 0
            ' If neither branch assigns kH, it keeps the previous row's value.
            If mh.Kaidate = 0 Then
                kH = Val(Text階高平家.Text)
            ElseIf mh.Kaidate = 1 Then
                If mh.CadData(i, 8) = 1 Then
                    kH = Val(Text階高１階.Text)
                    If kH <= 3200.0# Then
                        GoTo NextI
                    End If
                ElseIf mh.CadData(i, 8) = 2 Then
                    kH = Val(Text階高２階.Text)
                    If kH <= 3200.0# Then
                        GoTo NextI
                    End If
                End If
            End If

            ' Truncated length of the segment from (col1,col2) to (col3,col4); for example
            ' (0,0)-(300,400) gives 500.
            mh.SumSyahen = Fix(Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + _
                               (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))

            ' Ratio 3.5 × length / kH cut to two decimals: length 910 with kH 3300 gives 0.96 and
            ' goes on, while length 1000 gives 1.06 and the row is skipped.
            Ap = Fix((3.5 * mh.SumSyahen / kH) * 100) / 100
            If Ap > 1.0# Then
                GoTo NextI
            End If

            ' Only slots 0 and 5 of SujikaiZusi are read below.
            mh.SujikaiZusi(0) = mh.CadData(i, 10)
            mh.SujikaiZusi(1) = mh.CadData(i, 1)
            mh.SujikaiZusi(2) = mh.CadData(i, 2)
            mh.SujikaiZusi(3) = mh.CadData(i, 3)
            mh.SujikaiZusi(4) = mh.CadData(i, 4)
            mh.SujikaiZusi(5) = mh.CadData(i, 11)
            mh.SujikaiZusi(6) = mh.CadData(i, 12)

            ' Column 5 scaled by 1000, so 2.8 becomes 2800; anything above 3200 is skipped.
            AAAA = Val(mh.CadData(i, 5)) * 1000

            If AAAA > 3200.0# Then GoTo NextI

            ' Each kind-code group sets its own n (1–3, or 4–6 under kind 30 by SujikaiZusi(5)),
            ' and only when AAAA is below kH; unlisted codes leave the row unmatched.
            If mh.SujikaiZusi(0) = 1 Or mh.SujikaiZusi(0) = 5 Or mh.SujikaiZusi(0) = 9 Or mh.SujikaiZusi(0) = 12 Or _
            mh.SujikaiZusi(0) = 14 Or mh.SujikaiZusi(0) = 16 Then

                If AAAA >= kH Then GoTo NextI
                n = 1
                kn = mh.CadData(i, 8)
                GoTo NextNextI
            ElseIf mh.SujikaiZusi(0) = 2 Or mh.SujikaiZusi(0) = 6 Or mh.SujikaiZusi(0) = 10 Or mh.SujikaiZusi(0) = 13 Or _
            mh.SujikaiZusi(0) = 15 Or mh.SujikaiZusi(0) = 17 Then

                If AAAA >= kH Then GoTo NextI
                n = 2
                kn = mh.CadData(i, 8)
                GoTo NextNextI
            ElseIf mh.SujikaiZusi(0) = 3 Or mh.SujikaiZusi(0) = 7 Or mh.SujikaiZusi(0) = 11 Or mh.SujikaiZusi(0) = 18 Then

                If AAAA >= kH Then GoTo NextI
                n = 3
                kn = mh.CadData(i, 8)
                GoTo NextNextI

            ElseIf mh.SujikaiZusi(0) = 30 Then

                If mh.SujikaiZusi(5) = 1 Or mh.SujikaiZusi(5) = 4 Or mh.SujikaiZusi(5) = 7 Then

                    If AAAA >= kH Then GoTo NextI
                    n = 4
                    kn = mh.CadData(i, 8)
                    GoTo NextNextI

                ElseIf mh.SujikaiZusi(5) = 2 Or mh.SujikaiZusi(5) = 5 Or mh.SujikaiZusi(5) = 8 Then

                    If AAAA >= kH Then GoTo NextI
                    n = 5
                    kn = mh.CadData(i, 8)
                    GoTo NextNextI

                ElseIf mh.SujikaiZusi(5) = 3 Or mh.SujikaiZusi(5) = 6 Or mh.SujikaiZusi(5) = 9 Then

                    If AAAA < kH Then
                        n = 6
                        kn = mh.CadData(i, 8)
                        GoTo NextNextI
                    End If

                End If

            End If


' Falling out of the loop means no row matched, so no warning is shown.
NextI:
        Next i
        Exit Sub


' Reached only from a matching row, which always set n to 1–6; a column-8 value other than 1 or 2
' shows nothing.
NextNextI:
        If n >= 1 Then

            If kn = 1 Then
                MessageBox.Show(ml.nae, ml.ª, _
                              MessageBoxButtons.OK, MessageBoxIcon.Warning, _
                              MessageBoxDefaultButton.Button1)
            End If

            If kn = 2 Then
                MessageBox.Show(ml.naf, ml.ª, _
                              MessageBoxButtons.OK, MessageBoxIcon.Warning, _
                              MessageBoxDefaultButton.Button1)
            End If

        End If

    End Sub

    Private Sub 階高低減内容クリアToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles 階高低減内容クリアToolStripMenuItem.Click

        Dim i As Integer, j As Integer
        Dim n As Integer
        Dim AAAA As Single
        Dim kH As Single

        i = 0 : n = 0 : AAAA = 0 : kH = 0

        If Radio枠組壁工法.Checked = True Then Exit Sub
        ' Nothing is cleared and no question is asked when both tables are already empty.
        If mh.KabeTeigen1Count = 0 And mh.KabeTeigen2Count = 0 Then Exit Sub

        If MessageBox.Show(ml.nac, ml.kfm, _
                         MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                         MessageBoxDefaultButton.Button1) = _
                         System.Windows.Forms.DialogResult.Yes Then

        Else
            Exit Sub
        End If

        ' Only type-4 rows with a positive column-5 value are reset and counted in n.
        For i = 1 To mh.LineCount
            kH = Val(mh.CadData(i, 5))
            If mh.CadData(i, 0) = 4 And kH > 0 Then
                n = n + 1
                mh.CadData(i, 6) = 0
                mh.CadData(i, 5) = 0
                If mh.CadData(i, 10) = 30 Then
                    ' Column 13 of a kind-30 row takes column 13 of the KabeYoso row at index
                    ' CadData(i,15) − 1.
                    AAAA = Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 13))
                    If AAAA = 0 Then
                        mh.CadData(i, 13) = 0
                    Else
                        mh.CadData(i, 13) = AAAA
                    End If
                End If
            End If
        Next i

        ' Both tables are emptied over indices 0–100 by 0–25 even when no row was reset.
        For i = 0 To 100
            For j = 0 To 25
                mh.KabeTeigen1(i, j) = ""
                mh.KabeTeigen2(i, j) = ""
            Next j
        Next i
        mh.KabeTeigen1Count = 0 : mh.KabeTeigen2Count = 0

        ' The result message reports the count of reset rows, with a separate message when none
        ' were reset.
        If n = 0 Then
            MessageBox.Show(ml.nad, ml.ғ, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, _
                            MessageBoxDefaultButton.Button1)
        Else
            MessageBox.Show(n & ml.tqr, ml.ғ, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, _
                            MessageBoxDefaultButton.Button1)
        End If

    End Sub

End Class
