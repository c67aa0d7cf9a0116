' Resets highlight markers in the line table and collects zone bounds for the form. Most Clear
' methods scan rows 1 to mh.LineCount of mh.CadData and turn a column 7 value of 5 back into a
' value chosen by the row's column 0 type. ClearHariHighlight instead rewrites every type-7 row,
' and ClearBunkatuSelection zeroes column 9 of mh.BunkatuData. ApplyHiutiKindToFloor copies the
' radio-button choice into column 9 of matching type-12 rows. FindKukakuSenBounds fills the
' KukakuSenX and KukakuSenY arrays from type-14 rows in the zone of the row at mh.WWorkLine.
Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    Private Sub ClearYukaKukakuHighlight()
        Dim y As Integer
        Dim x As Integer
        For y = 1 To mh.YukaKukakuCount
            For x = 1 To mh.LineCount
                ' The value written depends on mh.YukaKukakuHoko: 1 gives 44 and 2 gives 45, and
                ' any other value leaves the 5 in place. The outer loop repeats the same pass
                ' mh.YukaKukakuCount times, so a count of 0 or less changes no row.
                If mh.YukaKukakuHoko = 1 And mh.CadData(x, 7) = 5 And mh.CadData(x, 0) = 14 Then
                    mh.CadData(x, 7) = 44
                ElseIf mh.YukaKukakuHoko = 2 And mh.CadData(x, 7) = 5 And mh.CadData(x, 0) = 14 Then
                    mh.CadData(x, 7) = 45
                End If
            Next x
        Next y
    End Sub

    Private Sub ClearYukaGoseiHighlight()
        Dim y As Integer
        Dim x As Integer
        For y = 1 To mh.YukaGoseiCount
            For x = 1 To mh.LineCount
                ' Type-13 rows go to 28 and type-12 rows go to 25, while rows of other types keep
                ' 5. When mh.YukaGoseiCount is 0 or less, nothing changes.
                If mh.CadData(x, 7) = 5 And mh.CadData(x, 0) = 13 Then
                    mh.CadData(x, 7) = 28
                ElseIf mh.CadData(x, 7) = 5 And mh.CadData(x, 0) = 12 Then
                    mh.CadData(x, 7) = 25
                End If
            Next x
        Next y

    End Sub

    Private Sub ClearHasiraHighlight()
        Dim x As Integer
        For x = 1 To mh.LineCount
            ' Type-6 rows go to 26 and type-400 rows go to 18; every other highlighted row stays
            ' at 5.
            If mh.CadData(x, 7) = 5 And mh.CadData(x, 0) = 6 Then
                mh.CadData(x, 7) = 26
            ElseIf mh.CadData(x, 7) = 5 And mh.CadData(x, 0) = 400 Then
                mh.CadData(x, 7) = 18
            End If
        Next x

    End Sub

    Private Sub ClearHariHighlight()
        Dim x As Integer
        For x = 1 To mh.LineCount
            ' Unlike the other clears, this one does not test column 7 for 5. Every type-7 row is
            ' set to 31 and its column 10 is reset to 0.
            If mh.CadData(x, 0) = 7 Then
                mh.CadData(x, 7) = 31
                mh.CadData(x, 10) = 0
            End If

        Next
    End Sub

    Private Sub ClearBunkatuSelection()
        Dim x As Integer
        ' mh.BunkatuData is walked from index 0 to mh.BunkatuCount - 1, unlike the 1-based CadData
        ' rows, so a count of 0 runs no iteration.
        For x = 0 To mh.BunkatuCount - 1
            mh.BunkatuData(x, 9) = 0
        Next

    End Sub

    Private Sub ApplyHiutiKindToFloor()
        Dim x As Integer
        Dim flg As Integer = 0
        If mh.LineCount = 0 Then Exit Sub

        ' The checks run in order, so if several buttons report checked the last one wins. With
        ' none checked, flg stays 0, the same as the first button. Values 0 to 2 come from the
        ' first group of three buttons and 3 to 5 from the second.
        If Radio火打金１.Checked = True Then flg = 0
        If Radio火打金２.Checked = True Then flg = 1
        If Radio火打金３.Checked = True Then flg = 2

        If Radio火打木１.Checked = True Then flg = 3
        If Radio火打木２.Checked = True Then flg = 4
        If Radio火打木３.Checked = True Then flg = 5


        For x = 1 To mh.LineCount
            ' Only type-12 rows whose column 8 equals mh.Kaisu are changed; all other rows keep
            ' their column 9.
            If mh.CadData(x, 0) = 12 And mh.CadData(x, 8) = mh.Kaisu Then
                mh.CadData(x, 9) = flg
            End If
        Next
    End Sub

    ''' <summary>
    ''' Finds the outer type-14 lines in the work line's zone (same column 9), with the work line's
    ''' column 6 choosing the orientation. KukakuSenX and KukakuSenY must already hold at least 8 elements. If
    ''' column 6 is neither 1 nor 2, every slot stays 0.
    ''' </summary>
    Private Sub FindKukakuSenBounds()
        Dim zz As Integer
        ' All eight slots are cleared first so values from an earlier call cannot survive. Slots 4
        ' to 7 stay 0 unless the second pass fills them.
        For zz = 0 To 7
            KukakuSenX(zz) = 0
            KukakuSenY(zz) = 0
        Next
        Dim flg As Integer = 0
        Dim x As Integer
        Dim flg2 As Integer
        For x = 1 To mh.LineCount
            ' For lines whose column 2 equals column 4, KukakuSenY(0) and KukakuSenY(1) take the smallest and
            ' largest column 2. Each of those lines' columns 1 and 3 are kept in KukakuSenX(0)-(1) and
            ' KukakuSenX(2)-(3).
            If mh.CadData(x, 0) = 14 And mh.CadData(mh.WWorkLine, 6) = 1 And mh.CadData(x, 9) = mh.CadData(mh.WWorkLine, 9) And mh.CadData(x, 2) = mh.CadData(x, 4) Then
                ' flg records whether a level row has been seen, and the first one seeds both the
                ' minimum and the maximum. Example: level rows at column 2 = 10 (ends 0,5), then
                ' 30 (ends 0,8), then 20 give KukakuSenY(0)=10 with KukakuSenX(0..1)=0,5 and
                ' KukakuSenY(1)=30 with KukakuSenX(2..3)=0,8. The row at 20 changes nothing.
                If flg = 0 Then
                    flg = 1
                    KukakuSenY(0) = mh.CadData(x, 2)
                    KukakuSenY(1) = mh.CadData(x, 2)
                    KukakuSenX(0) = mh.CadData(x, 1)
                    KukakuSenX(1) = mh.CadData(x, 3)
                    KukakuSenX(2) = mh.CadData(x, 1)
                    KukakuSenX(3) = mh.CadData(x, 3)
                Else
                    ' The strict comparisons keep the earliest row when two rows share an extreme
                    ' value.
                    If KukakuSenY(0) > mh.CadData(x, 2) Then
                        KukakuSenY(0) = mh.CadData(x, 2)
                        KukakuSenX(0) = mh.CadData(x, 1)
                        KukakuSenX(1) = mh.CadData(x, 3)
                    End If
                    If KukakuSenY(1) < mh.CadData(x, 2) Then
                        KukakuSenY(1) = mh.CadData(x, 2)
                        KukakuSenX(2) = mh.CadData(x, 1)
                        KukakuSenX(3) = mh.CadData(x, 3)
                    End If
                End If
            ElseIf mh.CadData(x, 0) = 14 And mh.CadData(mh.WWorkLine, 6) = 2 And mh.CadData(x, 9) = mh.CadData(mh.WWorkLine, 9) And mh.CadData(x, 1) = mh.CadData(x, 3) Then
                ' For orientation 2 the roles swap: KukakuSenX(0) and KukakuSenX(1) take the smallest and
                ' largest column 1, and KukakuSenY(0)-(1) and KukakuSenY(2)-(3) take the matching columns 2 and
                ' 4.
                If flg = 0 Then
                    flg = 1
                    KukakuSenX(0) = mh.CadData(x, 1)
                    KukakuSenX(1) = mh.CadData(x, 1)
                    KukakuSenY(0) = mh.CadData(x, 2)
                    KukakuSenY(1) = mh.CadData(x, 4)
                    KukakuSenY(2) = mh.CadData(x, 2)
                    KukakuSenY(3) = mh.CadData(x, 4)
                Else
                    If KukakuSenX(0) > mh.CadData(x, 1) Then
                        KukakuSenX(0) = mh.CadData(x, 1)
                        KukakuSenY(0) = mh.CadData(x, 2)
                        KukakuSenY(1) = mh.CadData(x, 4)
                    End If
                    If KukakuSenX(1) < mh.CadData(x, 1) Then
                        KukakuSenX(1) = mh.CadData(x, 1)
                        KukakuSenY(2) = mh.CadData(x, 2)
                        KukakuSenY(3) = mh.CadData(x, 4)
                    End If
                End If

            ElseIf mh.CadData(x, 0) = 14 And mh.CadData(mh.WWorkLine, 6) = 1 And mh.CadData(x, 9) = mh.CadData(mh.WWorkLine, 9) Then
                ' Non-level zone rows reach this branch only after the level test above has
                ' failed. They can widen the KukakuSenY range by their column 2 but never change
                ' the stored ends.
                If KukakuSenY(0) > mh.CadData(x, 2) Then
                    KukakuSenY(0) = mh.CadData(x, 2)
                End If
                If KukakuSenY(1) < mh.CadData(x, 2) Then
                    KukakuSenY(1) = mh.CadData(x, 2)
                End If
            ElseIf mh.CadData(x, 0) = 14 And mh.CadData(mh.WWorkLine, 6) = 2 And mh.CadData(x, 9) = mh.CadData(mh.WWorkLine, 9) Then
                If KukakuSenX(0) > mh.CadData(x, 1) Then
                    KukakuSenX(0) = mh.CadData(x, 1)
                End If
                If KukakuSenX(1) < mh.CadData(x, 1) Then
                    KukakuSenX(1) = mh.CadData(x, 1)
                End If
            End If
        Next
        ' The second pass reuses flg for the lower edge and flg2 for the upper edge, so each edge
        ' saves at most one extra row.
        flg = 0
        flg2 = 0
        For x = 1 To mh.LineCount
            If mh.CadData(x, 0) = 14 And mh.CadData(mh.WWorkLine, 6) = 1 And mh.CadData(x, 9) = mh.CadData(mh.WWorkLine, 9) And mh.CadData(x, 2) = mh.CadData(x, 4) And mh.CadData(x, 2) = KukakuSenY(0) Then
                ' Reaching the row whose ends match the stored pair ends the whole scan. Only edge
                ' rows met before it can be saved into KukakuSenX(4)-(5), and the first such row
                ' wins.
                If KukakuSenX(0) = mh.CadData(x, 1) And KukakuSenX(1) = mh.CadData(x, 3) Then
                    Exit For
                End If
                If flg = 0 Then
                    flg = 1
                    KukakuSenX(4) = mh.CadData(x, 1)
                    KukakuSenX(5) = mh.CadData(x, 3)
                End If
            ElseIf mh.CadData(x, 0) = 14 And mh.CadData(mh.WWorkLine, 6) = 1 And mh.CadData(x, 9) = mh.CadData(mh.WWorkLine, 9) And mh.CadData(x, 2) = mh.CadData(x, 4) And mh.CadData(x, 2) = KukakuSenY(1) Then
                ' The upper edge works the same way against KukakuSenX(2)-(3), saving into
                ' KukakuSenX(6)-(7), and a match here also stops the scan for both edges.
                If KukakuSenX(2) = mh.CadData(x, 1) And KukakuSenX(3) = mh.CadData(x, 3) Then
                    Exit For
                End If
                If flg2 = 0 Then
                    flg2 = 1
                    KukakuSenX(6) = mh.CadData(x, 1)
                    KukakuSenX(7) = mh.CadData(x, 3)
                End If
            End If

            ' Orientation 2 mirrors this on column 1 and saves into KukakuSenY(4)-(7). Because
            ' column 6 of the work line holds a single value, only one of the two If blocks can
            ' match in any call.
            If mh.CadData(x, 0) = 14 And mh.CadData(mh.WWorkLine, 6) = 2 And mh.CadData(x, 9) = mh.CadData(mh.WWorkLine, 9) And mh.CadData(x, 1) = mh.CadData(x, 3) And mh.CadData(x, 1) = KukakuSenX(0) Then
                If KukakuSenY(0) = mh.CadData(x, 2) And KukakuSenY(1) = mh.CadData(x, 4) Then
                    Exit For
                End If
                If flg = 0 Then
                    flg = 1
                    KukakuSenY(4) = mh.CadData(x, 2)
                    KukakuSenY(5) = mh.CadData(x, 4)
                End If
            ElseIf mh.CadData(x, 0) = 14 And mh.CadData(mh.WWorkLine, 6) = 2 And mh.CadData(x, 9) = mh.CadData(mh.WWorkLine, 9) And mh.CadData(x, 1) = mh.CadData(x, 3) And mh.CadData(x, 1) = KukakuSenX(1) Then
                If KukakuSenY(2) = mh.CadData(x, 2) And KukakuSenY(3) = mh.CadData(x, 4) Then
                    Exit For
                End If
                If flg2 = 0 Then
                    flg2 = 1
                    KukakuSenY(6) = mh.CadData(x, 2)
                    KukakuSenY(7) = mh.CadData(x, 4)
                End If
            End If
        Next
    End Sub

End Class
