' Writes the wall spec edited on the form into row wallSpecIndex of mh.KabeYoso, then carries the
' change onto the lines in mh.CadData that refer to it. ApplyWallSpec snapshots the row and
' rewrites its fifteen columns from the text boxes, labels, brace radio buttons and N-value
' fields. It then compares the new row with the snapshot. Only when a column changed and a line
' refers to this spec does it warn the user and recompute each referring line's multiplier columns
' and brace code. Every path ends in UpdateDisplay, which redraws from the shared arrays.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Zero-based row of mh.KabeYoso being edited; lines in mh.CadData store it plus one in column
    ''' 15, so every match below compares against wallSpecIndex + 1.
    ''' </summary>
    Private wallSpecIndex As Integer

    Private Sub ApplyWallSpec()
        ' Only row 1000 is used, as a snapshot of the fifteen columns before editing; the change
        ' check at the end compares against it.
        Dim wallSpecBuffer(1000, 14) As Object
        ' sgt, sgj, jyu and img feed the column 6 reduction for long lines; jiz and shg repeat the
        ' same arithmetic for column 13.
        Dim sgt As Single
        Dim sgj As Single
        Dim sfb As Single
        Dim jyu As Single
        Dim jiz As Single
        Dim shg As Single
        Dim img As Single
        Dim i As Integer
        sgt = 0
        sgj = 0
        sfb = 0
        jyu = 0
        jiz = 0
        img = 0
        shg = 0

        Dim sring As Single = 0

        i = 0
        For i = 0 To 14
            ' Taken before any column is overwritten, so the later comparison sees the old values.
            wallSpecBuffer(1000, i) = mh.KabeYoso(wallSpecIndex, i)
        Next


        ' Set on every call, including when nothing turns out to have changed.
        mh.HozonCHK = True
        mh.KabeYoso(wallSpecIndex, 7) = 0

        mh.KabeYoso(wallSpecIndex, 0) = Text壁仕要素１.Text
        mh.KabeYoso(wallSpecIndex, 1) = Text壁仕要素２.Text
        mh.KabeYoso(wallSpecIndex, 2) = Text壁仕要素３.Text
        ' Fix(x * 100 + 0.01) / 100 truncates to two decimals, and the 0.01 absorbs binary error:
        ' 2.3 * 100 gives 229.99999…, plus 0.01 is 230.00999…, Fix gives 230, so 2.3 is kept
        ' rather than becoming 2.29.
        mh.KabeYoso(wallSpecIndex, 3) = Fix(Val(Text壁仕倍率１.Text) * 100 + 0.01) / 100
        If Val(Text壁仕倍率２.Text) = 0 Then
            mh.KabeYoso(wallSpecIndex, 4) = 0
        Else
            mh.KabeYoso(wallSpecIndex, 4) = Fix(Val(Text壁仕倍率２.Text) * 100 + 0.01) / 100
        End If
        If Val(Text壁仕倍率３.Text) = 0 Then
            mh.KabeYoso(wallSpecIndex, 5) = 0
        Else
            mh.KabeYoso(wallSpecIndex, 5) = Fix(Val(Text壁仕倍率３.Text) * 100 + 0.01) / 100
        End If
        ' Columns 6 and 8 start as the same sum of the three multipliers and the fourth label.
        ' Column 5 is read here, before the brace choice below can overwrite it, so the brace
        ' value does not enter this sum.
        mh.KabeYoso(wallSpecIndex, 6) = Val(mh.KabeYoso(wallSpecIndex, 3)) + Val(mh.KabeYoso(wallSpecIndex, 4)) + Val(mh.KabeYoso(wallSpecIndex, 5)) + Fix(Val(Label壁仕倍率４.Text) * 100 + 0.01) / 100

        mh.KabeYoso(wallSpecIndex, 8) = Val(mh.KabeYoso(wallSpecIndex, 3)) + Val(mh.KabeYoso(wallSpecIndex, 4)) + Val(mh.KabeYoso(wallSpecIndex, 5)) + Fix(Val(Label壁仕倍率４.Text) * 100 + 0.01) / 100

        mh.KabeYoso(wallSpecIndex, 14) = 1

        ' Column 6 is capped at 7, and column 8 keeps the uncapped sum only when the cap applies.
        ' For 3 + 2 + 0 + 3.5 = 8.5, column 6 becomes 7 and column 8 stays 8.5. For a sum of 6,
        ' column 8 becomes 0.
        If mh.KabeYoso(wallSpecIndex, 6) > 7 Then
            mh.KabeYoso(wallSpecIndex, 6) = 7
        Else
            mh.KabeYoso(wallSpecIndex, 8) = 0
        End If
        ' With the switch on, the chosen radio button sets the brace code in column 7, the name
        ' from ml in column 2 and the value in column 5, replacing what the text boxes put there.
        ' With it off, columns 2 and 5 keep the typed values and column 7 stays 0.
        If Check筋かい切替.Checked = True Then
            If Radio壁仕筋なし.Checked = True Then
                mh.KabeYoso(wallSpecIndex, 7) = 0
                mh.KabeYoso(wallSpecIndex, 2) = ""
                mh.KabeYoso(wallSpecIndex, 5) = 0
            ElseIf Radio壁仕筋30.Checked = True Then
                mh.KabeYoso(wallSpecIndex, 7) = 1
                mh.KabeYoso(wallSpecIndex, 2) = ml.BraceName30()
                mh.KabeYoso(wallSpecIndex, 5) = 1.5
            ElseIf Radio壁仕筋302.Checked = True Then
                mh.KabeYoso(wallSpecIndex, 7) = 3
                mh.KabeYoso(wallSpecIndex, 2) = ml.BraceName30Double()
                mh.KabeYoso(wallSpecIndex, 5) = 3
            ElseIf Radio壁仕筋45.Checked = True Then
                mh.KabeYoso(wallSpecIndex, 7) = 4
                mh.KabeYoso(wallSpecIndex, 2) = ml.BraceName45()
                mh.KabeYoso(wallSpecIndex, 5) = 2
            ElseIf Radio壁仕筋452.Checked = True Then
                mh.KabeYoso(wallSpecIndex, 7) = 6
                mh.KabeYoso(wallSpecIndex, 2) = ml.BraceName45Double()
                mh.KabeYoso(wallSpecIndex, 5) = 4
            ElseIf Radio壁仕筋90.Checked = True Then
                mh.KabeYoso(wallSpecIndex, 7) = 7
                mh.KabeYoso(wallSpecIndex, 2) = ml.BraceName90()
                mh.KabeYoso(wallSpecIndex, 5) = 3
            ElseIf Radio壁仕筋902.Checked = True Then
                mh.KabeYoso(wallSpecIndex, 7) = 9
                mh.KabeYoso(wallSpecIndex, 2) = ml.BraceName90Double()
                mh.KabeYoso(wallSpecIndex, 5) = 5
            End If
        Else
            mh.KabeYoso(wallSpecIndex, 7) = 0
        End If

        ' The N-value columns 9 to 13 are cleared unless the switch is on, at least one N-value
        ' box is non-zero, and the N-value total label exceeds the wall total label. Column 9 = 1
        ' marks the filled case.
        If CheckＮ値用倍率.Checked = True Then
            If Val(TextＮ値倍率１.Text) = 0 And Val(TextＮ値倍率２.Text) = 0 And Val(TextＮ値倍率３.Text) = 0 Then
                mh.KabeYoso(wallSpecIndex, 9) = 0
                mh.KabeYoso(wallSpecIndex, 10) = 0
                mh.KabeYoso(wallSpecIndex, 11) = 0
                mh.KabeYoso(wallSpecIndex, 12) = 0
                mh.KabeYoso(wallSpecIndex, 13) = 0

            ElseIf Val(Label壁仕倍率計.Text) >= Val(LabelＮ値倍率計.Text) Then
                mh.KabeYoso(wallSpecIndex, 9) = 0
                mh.KabeYoso(wallSpecIndex, 10) = 0
                mh.KabeYoso(wallSpecIndex, 11) = 0
                mh.KabeYoso(wallSpecIndex, 12) = 0
                mh.KabeYoso(wallSpecIndex, 13) = 0
            Else
                mh.KabeYoso(wallSpecIndex, 9) = 1
                ' Filling the N-value columns also clears column 8, so the uncapped sum kept above
                ' is dropped whenever column 9 is 1.
                mh.KabeYoso(wallSpecIndex, 8) = 0
                If Val(TextＮ値倍率１.Text) = 0 Then
                    mh.KabeYoso(wallSpecIndex, 10) = 0
                Else
                    mh.KabeYoso(wallSpecIndex, 10) = Fix(Val(TextＮ値倍率１.Text) * 100 + 0.01) / 100
                End If
                If Val(TextＮ値倍率２.Text) = 0 Then
                    mh.KabeYoso(wallSpecIndex, 11) = 0
                Else
                    mh.KabeYoso(wallSpecIndex, 11) = Fix(Val(TextＮ値倍率２.Text) * 100 + 0.01) / 100
                End If
                If Val(TextＮ値倍率３.Text) = 0 Then
                    mh.KabeYoso(wallSpecIndex, 12) = 0
                Else
                    mh.KabeYoso(wallSpecIndex, 12) = Fix(Val(TextＮ値倍率３.Text) * 100 + 0.01) / 100
                End If
                ' Column 13 takes the label text as is, so later readers wrap it in Val.
                mh.KabeYoso(wallSpecIndex, 13) = LabelＮ値倍率計.Text
            End If
        Else
            mh.KabeYoso(wallSpecIndex, 9) = 0
            mh.KabeYoso(wallSpecIndex, 10) = 0
            mh.KabeYoso(wallSpecIndex, 11) = 0
            mh.KabeYoso(wallSpecIndex, 12) = 0
            mh.KabeYoso(wallSpecIndex, 13) = 0
        End If
        ' With no lines drawn there is nothing to propagate, so control falls straight to the
        ' redraw.
        If mh.LineCount <> 0 Then
            For i = 0 To 14
                ' When no column differs, the For leaves i at 15, which the next test uses to skip
                ' the warning and propagation.
                If wallSpecBuffer(1000, i) <> mh.KabeYoso(wallSpecIndex, i) Then
                    Exit For

                End If
            Next
            If i = 15 Then
                UpdateDisplay()
                Exit Sub
            End If
            ' Finding any line with column 0 = 4, column 10 = 30 and column 15 = wallSpecIndex + 1
            ' exits early. Otherwise i ends at LineCount + 1 and the method only redraws.
            For i = 1 To mh.LineCount
                If mh.CadData(i, 0) = 4 And mh.CadData(i, 10) = 30 Then
                    If Val(mh.CadData(i, 15)) = Val(wallSpecIndex) + 1 Then
                        Exit For
                    End If
                End If
            Next
            If i > mh.LineCount Then
                UpdateDisplay()
                Exit Sub
            End If
            ' Shown once, before any line is rewritten.
            MessageBox.Show(ml.WallSpecChangedMessage(), ml.MessageTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ' A positive fourth multiplier selects the branch that may reduce column 6 by length.
            ' Otherwise every referring line is simply reset to the new total.
            If Val(Label壁仕倍率４.Text) > 0 Then
                For i = 1 To mh.LineCount
                    If mh.CadData(i, 0) = 4 Then
                        If mh.CadData(i, 10) = 30 And Val(mh.CadData(i, 15)) - 1 = Val(wallSpecIndex) Then
                            If Val(mh.CadData(i, 5)) > 3.2 And Val(Label壁仕倍率４.Text) > 0 Then
                                mh.CadData(i, 13) = 0
                                ' Column 13 of the line is 0 unless one of two rules applies. The
                                ' first is the mh.TokusyuKabeNkeisanChk flag together with an
                                ' uncapped sum over 5 and no N-value row. The second is an N-value
                                ' row whose total exceeds column 6.
                                If mh.TokusyuKabeNkeisanChk = True And Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 8)) > 5 And Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 9)) = 0 Then
                                    mh.CadData(i, 13) = Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 8))
                                ElseIf Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 9)) = 1 And Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 6)) < Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 13)) Then
                                    mh.CadData(i, 13) = Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 13))
                                End If

                                ' The empty branches keep the line's code. Overall, when the spec
                                ' code is 1, 4 or 7 and the line holds any of 2, 5 or 8, the line
                                ' becomes spec code + 1. Every other case copies the spec code.
                                If mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 1 And mh.CadData(i, 11) = 2 Then
                                ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 4 And mh.CadData(i, 11) = 5 Then
                                ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 7 And mh.CadData(i, 11) = 8 Then
                                ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 1 And (mh.CadData(i, 11) = 5 Or mh.CadData(i, 11) = 8) Then
                                    mh.CadData(i, 11) = 2
                                ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 4 And (mh.CadData(i, 11) = 2 Or mh.CadData(i, 11) = 8) Then
                                    mh.CadData(i, 11) = 5
                                ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 7 And (mh.CadData(i, 11) = 2 Or mh.CadData(i, 11) = 5) Then
                                    mh.CadData(i, 11) = 8
                                Else
                                    mh.CadData(i, 11) = mh.KabeYoso(mh.CadData(i, 15) - 1, 7)
                                End If
                                mh.CadData(i, 9) = Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 6))

                                sgt = Val(mh.CadData(i, 9))
                                sgj = Val(Label壁仕倍率４.Text)
                                shg = sgj
                                ' Length from the endpoint columns 1 to 4, taking the direct
                                ' difference when the line is axis-aligned. For (0,0) to
                                ' (3000,4000) it is 5000, and after dividing by 1000 it is 5.
                                If mh.CadData(i, 1) = mh.CadData(i, 3) Then
                                    sfb = Math.Abs(Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4)))
                                ElseIf mh.CadData(i, 2) = mh.CadData(i, 4) Then
                                    sfb = Math.Abs(Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3)))
                                Else
                                    sfb = Math.Sqrt(Math.Pow(Math.Abs(Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3))), 2) + Math.Pow(Math.Abs(Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4))), 2))
                                End If
                                sfb = sfb / 1000

                                img = Val(mh.CadData(i, 5))
                                ' The ratio is truncated to two decimals. With length 0.91 and
                                ' column 5 at 3.64, 3.5 * 0.91 / 3.64 = 0.875 becomes 0.87. A
                                ' ratio of 1 or more clears columns 5 and 6 instead.
                                jyu = Fix((3.5 * sfb / img) * 100) / 100
                                If jyu >= 1 Then
                                    mh.CadData(i, 5) = 0
                                    mh.CadData(i, 6) = 0
                                Else
                                    ' The fourth multiplier is swapped for its scaled share. With
                                    ' total 5, share 2 and ratio 0.87: 5 - 2 = 3, then 2 * 0.87
                                    ' truncated to one decimal is 1.7, so column 6 = 4.7. A total
                                    ' below the share skips the rest of this line, leaving column
                                    ' 6 unchanged.
                                    If sgt = sgj Then
                                        sgt = 0
                                    ElseIf sgt > sgj Then
                                        sgt = sgt - sgj
                                    Else
                                        Continue For
                                    End If
                                    sgj = Fix(sgj * jyu * 10 + 0.01) / 10

                                    sgt = sgt + sgj
                                    mh.CadData(i, 6) = sgt
                                End If


                                ' The same replacement runs on the spec's column 13 when it
                                ' exceeds 5, overwriting the value set for column 13 above. It
                                ' reuses jyu, so a ratio of 1 or more leaves column 13 as already
                                ' set.
                                jiz = Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 13))

                                If jiz > 5 Then
                                    If jyu >= 1 Then
                                    Else
                                        If jiz = shg Then
                                            jiz = 0
                                        ElseIf jiz > shg Then
                                            jiz = jiz - shg
                                        Else
                                            Continue For
                                        End If
                                        shg = Fix(shg * jyu * 10 + 0.01) / 10

                                        jiz = jiz + shg
                                        mh.CadData(i, 13) = jiz
                                    End If

                                End If
                            Else
                                ' Lines whose column 5 is at most 3.2 get no length reduction;
                                ' columns 5 and 6 are cleared and column 9 takes the new total.
                                mh.CadData(i, 5) = 0
                                mh.CadData(i, 6) = 0
                                mh.CadData(i, 9) = Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 6))
                                mh.CadData(i, 13) = 0
                                If mh.TokusyuKabeNkeisanChk = True And Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 8)) > 5 And Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 9)) = 0 Then
                                    mh.CadData(i, 13) = Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 8))
                                ElseIf Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 9)) = 1 And Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 6)) < Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 13)) Then
                                    mh.CadData(i, 13) = Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 13))
                                End If

                                If mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 1 And mh.CadData(i, 11) = 2 Then
                                ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 4 And mh.CadData(i, 11) = 5 Then
                                ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 7 And mh.CadData(i, 11) = 8 Then
                                ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 1 And (mh.CadData(i, 11) = 5 Or mh.CadData(i, 11) = 8) Then
                                    mh.CadData(i, 11) = 2
                                ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 4 And (mh.CadData(i, 11) = 2 Or mh.CadData(i, 11) = 8) Then
                                    mh.CadData(i, 11) = 5
                                ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 7 And (mh.CadData(i, 11) = 2 Or mh.CadData(i, 11) = 5) Then
                                    mh.CadData(i, 11) = 8
                                Else
                                    mh.CadData(i, 11) = mh.KabeYoso(mh.CadData(i, 15) - 1, 7)
                                End If
                            End If
                        End If
                    End If
                Next
            Else
                ' Without a fourth multiplier every referring line is reset the same way. The
                ' three Continue For cases leave the brace code unchanged, matching the empty
                ' branches above.
                For i = 1 To mh.LineCount
                    If mh.CadData(i, 0) = 4 AndAlso (mh.CadData(i, 10) = 30 And Val(mh.CadData(i, 15)) - 1 = Val(wallSpecIndex)) Then
                        mh.CadData(i, 5) = 0
                        mh.CadData(i, 6) = 0
                        mh.CadData(i, 9) = Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 6))
                        mh.CadData(i, 13) = 0
                        If mh.TokusyuKabeNkeisanChk = True And Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 8)) > 5 And Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 9)) = 0 Then
                            mh.CadData(i, 13) = Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 8))
                        ElseIf Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 9)) = 1 And Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 6)) < Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 13)) Then
                            mh.CadData(i, 13) = Val(mh.KabeYoso(mh.CadData(i, 15) - 1, 13))
                        End If

                        If mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 1 And mh.CadData(i, 11) = 2 Then
                            Continue For
                        ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 4 And mh.CadData(i, 11) = 5 Then
                            Continue For
                        ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 7 And mh.CadData(i, 11) = 8 Then
                            Continue For
                        ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 1 And (mh.CadData(i, 11) = 5 Or mh.CadData(i, 11) = 8) Then
                            mh.CadData(i, 11) = 2
                        ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 4 And (mh.CadData(i, 11) = 2 Or mh.CadData(i, 11) = 8) Then
                            mh.CadData(i, 11) = 5
                        ElseIf mh.KabeYoso(mh.CadData(i, 15) - 1, 7) = 7 And (mh.CadData(i, 11) = 2 Or mh.CadData(i, 11) = 5) Then
                            mh.CadData(i, 11) = 8
                        Else
                            mh.CadData(i, 11) = mh.KabeYoso(mh.CadData(i, 15) - 1, 7)
                        End If
                    End If
                Next
            End If

        End If
        ' Reached when something changed and was propagated, or when there are no lines at all.
        UpdateDisplay()
    End Sub

    ''' <summary>
    ''' Shows the edited wall spec: redraws the special wall table and then the plan, whose wall
    ''' labels carry the multipliers.
    ''' </summary>
    Private Sub UpdateDisplay()
        DrawTokusyuKabeTable()
        GamenSaihyoji()
    End Sub
End Class
