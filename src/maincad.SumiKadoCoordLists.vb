' Builds lists of distinct coordinate values from ma.mh.CadData rows whose column 8 equals iqn and
' whose column 0 is 2 or 5. Each value goes into a ListBox as value*10+500000, and is read back
' with Val to check for duplicates. S座標選択処理 fills ListBox3 from columns 2 and 4. S座標選択処理2 fills
' ListBox4 from column 1 or 3 of rows where KadoPointY matches column 2 or 4, so KadoPointY must
' be set before it runs.
Partial Public Class maincad
    Inherits Form

    Private KadoPointY As Object

    ''' <summary>
    ''' Does nothing unless stuuwxy is True; the flag is set before Application.Exit is called.
    ''' </summary>
    Private Sub AP終了チェック()
        If ma.mh.stuuwxy = True Then
            ma.mh.AP終了Chk = True
            Application.Exit()
        End If
    End Sub

    Private Sub S座標選択処理()


        ListBox3.Items.Clear()
        Dim lp, i As Integer
        ' Rows are read from 1 through LineCount inclusive, so row 0 is never examined.
        For lp = 1 To ma.mh.LineCount
            If ma.mh.CadData(lp, 8) = iqn And (ma.mh.CadData(lp, 0) = 2 Or ma.mh.CadData(lp, 0) = 5) Then
                Dim skj As Integer = 0
                For i = 0 To ListBox3.Items.Count - 1
                    ' Decodes the stored item. For example, 12.5 is stored as 500125, and
                    ' (500125-500000)/10 gives 12.5. The scan keeps going after a match, so each
                    ' check costs one full pass over the list.
                    If (Val(ListBox3.Items(i).ToString) - 500000) / 10 = ma.mh.CadData(lp, 2) Then
                        skj = 1
                    End If
                Next
                If skj = 0 Then
                    ListBox3.Items.Add(ma.mh.CadData(lp, 2) * 10 + 500000)
                End If
                ' Reset so a match found for column 2 does not stop column 4 from being added.
                skj = 0
                For i = 0 To ListBox3.Items.Count - 1
                    If (Val(ListBox3.Items(i).ToString) - 500000) / 10 = ma.mh.CadData(lp, 4) Then
                        skj = 1
                    End If
                Next
                If skj = 0 Then
                    ListBox3.Items.Add(ma.mh.CadData(lp, 4) * 10 + 500000)
                End If
            End If
        Next

    End Sub

    Private Sub S座標選択処理2()


        ListBox4.Items.Clear()
        Dim lp, i As Integer
        For lp = 1 To ma.mh.LineCount
            If ma.mh.CadData(lp, 8) = iqn And (ma.mh.CadData(lp, 0) = 2 Or ma.mh.CadData(lp, 0) = 5) Then
                ' When KadoPointY matches column 2, only column 1 is added, even if column 4 also
                ' matches.
                If KadoPointY = ma.mh.CadData(lp, 2) Then
                    Dim skj As Integer = 0
                    For i = 0 To ListBox4.Items.Count - 1
                        If (Val(ListBox4.Items(i).ToString) - 500000) / 10 = ma.mh.CadData(lp, 1) Then
                            skj = 1
                        End If
                    Next
                    If skj = 0 Then
                        ListBox4.Items.Add(ma.mh.CadData(lp, 1) * 10 + 500000)
                    End If
                ElseIf KadoPointY = ma.mh.CadData(lp, 4) Then
                    Dim skj As Integer = 0
                    For i = 0 To ListBox4.Items.Count - 1
                        If (Val(ListBox4.Items(i).ToString) - 500000) / 10 = ma.mh.CadData(lp, 3) Then
                            skj = 1
                        End If
                    Next
                    If skj = 0 Then
                        ListBox4.Items.Add(ma.mh.CadData(lp, 3) * 10 + 500000)
                    End If

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Sets HozonCHK and enables the menu item on every call, with no condition, before
    ''' GentenIDOALL runs.
    ''' </summary>
    Private Sub Start1()
        ma.mh.HozonCHK = True
        前に戻す２ToolStripMenuItem.Enabled = True
        ma.mh.GentenIDOALL()


    End Sub



End Class
