' Scans 1-based CadData rows up to mh.LineCount for one with 9 in column 0 and 1 in column 8 whose
' point (columns 1, 2) is met, within SakuzuGosa, by a column-8 = 2 row coded 6 at its start or
' coded 4 at either end, yet has no column-8 = 2 row coded 9 at that point. The first such row
' ends the scan and raises one OK/Cancel prompt; Cancel sets mh.出隅柱１階２階Chk2 so later calls return
' at once.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Imports System.Runtime.InteropServices
Imports System

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

#Region "金物チェックで使う関数"

    Private Sub 出隅柱１階２階確認()

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        ' Either flag being set, or a Kaidate of zero, skips the whole check.
        If mh.出隅柱１階２階Chk = True Then Exit Sub
        If mh.出隅柱１階２階Chk2 = True Then Exit Sub
        If mh.Kaidate = 0 Then Exit Sub

        For i = 1 To mh.LineCount

            If mh.CadData(i, 0) = 9 And mh.CadData(i, 8) = 1 Then

                For j = 1 To mh.LineCount

                    ' The tolerance is inclusive on both axes: for point (1000, 500) with
                    ' SakuzuGosa 5, a row at (1004, 496) matches.
                    If mh.CadData(j, 0) = 6 And mh.CadData(j, 8) = 2 And _
                        mh.CadData(j, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(j, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa And mh.CadData(j, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(j, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa Then

                        For k = 1 To mh.LineCount

                            If mh.CadData(k, 0) = 9 And mh.CadData(k, 8) = 2 And _
                                mh.CadData(k, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa And mh.CadData(k, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa Then GoTo 最後 'T金物の上部を探す

                        Next k

                        ' No code-9 row was found at this point, so the scan stops and the prompt
                        ' is shown; later rows are not checked.
                        GoTo 確認

                    ElseIf mh.CadData(j, 0) = 4 And mh.CadData(j, 8) = 2 Then

                        ' Code-4 rows are tested here by their start point and in the ElseIf below
                        ' by their end point (columns 3, 4).
                        If mh.CadData(j, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(j, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa And mh.CadData(j, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(j, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa Then

                            For k = 1 To mh.LineCount

                                If mh.CadData(k, 0) = 9 And mh.CadData(k, 8) = 2 And _
                                    mh.CadData(k, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa And mh.CadData(k, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa Then GoTo 最後 'T金物の上部を探す

                            Next k

                            GoTo 確認

                        ElseIf mh.CadData(j, 3) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(j, 3) <= mh.CadData(i, 1) + mh.SakuzuGosa And mh.CadData(j, 4) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(j, 4) <= mh.CadData(i, 2) + mh.SakuzuGosa Then

                            For k = 1 To mh.LineCount

                                If mh.CadData(k, 0) = 9 And mh.CadData(k, 8) = 2 And _
                                    mh.CadData(k, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa And mh.CadData(k, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa Then GoTo 最後 'T金物の上部を探す

                            Next k

                            GoTo 確認

                        End If

                    End If

                Next j


            End If

最後:
        Next i

        ' Reached only if no row needed the prompt.
        Exit Sub

確認:
        Dim Msg = MessageBox.Show(ml.pbt, ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        ' OK leaves both flags clear, so the prompt will appear again on the next call.
        If Msg <> DialogResult.OK Then
            mh.出隅柱１階２階Chk2 = True
        End If

    End Sub

#End Region

End Class
