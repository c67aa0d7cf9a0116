' Copies the stored attributes of a clicked wall from the mh.CadData table into the controls of
' the zokuseihensyu dialog. 仕様読込 clears PickedCadRow and calls 壁検索座標, which hit-tests ClickX and
' ClickY against wall rows and writes the first hit back into PickedCadRow. 仕様読込 then reads that
' row's columns and checks the matching radio buttons, text box and labels. PickedCadRow, ClickX,
' ClickY and mh.CadData are shared form or module state, so ClickX and ClickY must already hold
' the click point before 仕様読込 runs.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the specification of the wall found by 壁検索座標 into the zokuseihensyu dialog. A found
    ''' wall is shown by PickedCadRow &gt; 0; otherwise nothing is loaded and the machine beeps.
    ''' </summary>
    Private Sub 仕様読込()
        ' The reset is required because 壁検索座標 only writes PickedCadRow on a hit; without it a miss
        ' would leave the row from an earlier pick and reload that wall's data instead of beeping.
        PickedCadRow = 0
        壁検索座標()
        If PickedCadRow > 0 Then
            ' A column 10 value of 30 takes the special-wall path, where column 15 chooses between
            ' a free value (0) and one of the lettered presets. Every other column 10 value falls
            ' to the Select Case on column 9 below.
            If mh.CadData(PickedCadRow, 10) = 30 Then
                ' With column 15 at 0, the column 9 value is shown as text formatted by ml.җ, and
                ' the brace radio is picked from column 11.
                If mh.CadData(PickedCadRow, 15) = 0 Then
                    zokuseihensyu.RadioButton特殊壁.Checked = True
                    zokuseihensyu.TextBox1.Text = Format(Val(mh.CadData(PickedCadRow, 9)), ml.җ)
                    ' Column 11 codes come in groups that share one radio button: 0 is none, 1 or
                    ' 2 is 30, 3 is 302, 4 or 5 is 45, 6 is 452, 7 or 8 is 90, 9 is 902. A code
                    ' outside 0 to 9 checks nothing, so the dialog keeps whatever brace selection
                    ' it already had.
                    If mh.CadData(PickedCadRow, 11) = 0 Then
                        zokuseihensyu.Radio筋かい無.Checked = True
                    ElseIf mh.CadData(PickedCadRow, 11) = 1 Or mh.CadData(PickedCadRow, 11) = 2 Then
                        zokuseihensyu.Radio筋かい30.Checked = True
                    ElseIf mh.CadData(PickedCadRow, 11) = 3 Then
                        zokuseihensyu.Radio筋かい302.Checked = True
                    ElseIf mh.CadData(PickedCadRow, 11) = 4 Or mh.CadData(PickedCadRow, 11) = 5 Then
                        zokuseihensyu.Radio筋かい45.Checked = True
                    ElseIf mh.CadData(PickedCadRow, 11) = 6 Then
                        zokuseihensyu.Radio筋かい452.Checked = True
                    ElseIf mh.CadData(PickedCadRow, 11) = 7 Or mh.CadData(PickedCadRow, 11) = 8 Then
                        zokuseihensyu.Radio筋かい90.Checked = True
                    ElseIf mh.CadData(PickedCadRow, 11) = 9 Then
                        zokuseihensyu.Radio筋かい902.Checked = True
                    End If
                Else
                    ' Column 15 values 1 to 20 map in order to the presets A to T; for example, 3
                    ' checks RadioButton特殊C. A value above 20 or below 0 matches no line, so the
                    ' previous special selection stays.
                    If mh.CadData(PickedCadRow, 15) = 1 Then zokuseihensyu.RadioButton特殊A.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 2 Then zokuseihensyu.RadioButton特殊B.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 3 Then zokuseihensyu.RadioButton特殊C.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 4 Then zokuseihensyu.RadioButton特殊D.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 5 Then zokuseihensyu.RadioButton特殊E.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 6 Then zokuseihensyu.RadioButton特殊F.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 7 Then zokuseihensyu.RadioButton特殊G.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 8 Then zokuseihensyu.RadioButton特殊H.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 9 Then zokuseihensyu.RadioButton特殊I.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 10 Then zokuseihensyu.RadioButton特殊J.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 11 Then zokuseihensyu.RadioButton特殊K.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 12 Then zokuseihensyu.RadioButton特殊L.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 13 Then zokuseihensyu.RadioButton特殊M.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 14 Then zokuseihensyu.RadioButton特殊N.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 15 Then zokuseihensyu.RadioButton特殊O.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 16 Then zokuseihensyu.RadioButton特殊P.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 17 Then zokuseihensyu.RadioButton特殊Q.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 18 Then zokuseihensyu.RadioButton特殊R.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 19 Then zokuseihensyu.RadioButton特殊S.Checked = True
                    If mh.CadData(PickedCadRow, 15) = 20 Then zokuseihensyu.RadioButton特殊T.Checked = True
                End If

            Else

                ' Select Case matches only the exact values listed, from 0.5 to 5 in steps of 0.5.
                ' A column 9 value such as 1.2 or 5.5 hits no case, and no radio button in this
                ' block changes.
                Select Case mh.CadData(PickedCadRow, 9)
                    Case 0.5
                        ' The 0.5 case checks only its own button and leaves the 壁仕様 radios as
                        ' they were, because column 10 is not read here.
                        zokuseihensyu.RadioButton壁05.Checked = True
                    Case 1
                        zokuseihensyu.RadioButton壁10.Checked = True
                        ' Each case maps column 10 codes to that case's own numbering of 壁仕様
                        ' buttons, so one code can select different buttons: code 4 gives 仕様2
                        ' under 1, 仕様3 under 2 and 仕様2 under 4. Any code not listed falls back to
                        ' 仕様1.
                        If mh.CadData(PickedCadRow, 10) = 4 Then
                            zokuseihensyu.Radio壁仕様2.Checked = True
                        Else
                            zokuseihensyu.Radio壁仕様1.Checked = True
                        End If

                    Case 1.5
                        zokuseihensyu.RadioButton壁15.Checked = True
                        If mh.CadData(PickedCadRow, 10) = 4 Then
                            zokuseihensyu.Radio壁仕様2.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 5 Or mh.CadData(PickedCadRow, 10) = 6 Then
                            zokuseihensyu.Radio壁仕様3.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 8 Then
                            zokuseihensyu.Radio壁仕様4.Checked = True
                        Else
                            zokuseihensyu.Radio壁仕様1.Checked = True
                        End If
                    Case 2
                        ' Worked example: column 9 = 2 and column 10 = 5 check RadioButton壁20 and
                        ' then Radio壁仕様4; column 10 = 7 under the same case checks Radio壁仕様1.
                        zokuseihensyu.RadioButton壁20.Checked = True
                        If mh.CadData(PickedCadRow, 10) = 3 Then
                            zokuseihensyu.Radio壁仕様2.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 4 Then
                            zokuseihensyu.Radio壁仕様3.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 5 Or mh.CadData(PickedCadRow, 10) = 6 Then
                            zokuseihensyu.Radio壁仕様4.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 8 Then
                            zokuseihensyu.Radio壁仕様5.Checked = True
                        Else
                            zokuseihensyu.Radio壁仕様1.Checked = True
                        End If
                    Case 2.5
                        zokuseihensyu.RadioButton壁25.Checked = True
                        If mh.CadData(PickedCadRow, 10) = 5 Or mh.CadData(PickedCadRow, 10) = 6 Then
                            zokuseihensyu.Radio壁仕様2.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 7 Then
                            zokuseihensyu.Radio壁仕様3.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 8 Then
                            zokuseihensyu.Radio壁仕様4.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 9 Or mh.CadData(PickedCadRow, 10) = 10 Then
                            zokuseihensyu.Radio壁仕様5.Checked = True
                        Else
                            zokuseihensyu.Radio壁仕様1.Checked = True
                        End If
                    Case 3
                        zokuseihensyu.RadioButton壁30.Checked = True
                        If mh.CadData(PickedCadRow, 10) = 3 Then
                            zokuseihensyu.Radio壁仕様2.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 4 Then
                            zokuseihensyu.Radio壁仕様3.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 8 Then
                            zokuseihensyu.Radio壁仕様4.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 9 Or mh.CadData(PickedCadRow, 10) = 10 Then
                            zokuseihensyu.Radio壁仕様5.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 12 Or mh.CadData(PickedCadRow, 10) = 13 Then
                            zokuseihensyu.Radio壁仕様6.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 14 Or mh.CadData(PickedCadRow, 10) = 15 Then
                            zokuseihensyu.Radio壁仕様7.Checked = True
                        Else
                            zokuseihensyu.Radio壁仕様1.Checked = True
                        End If
                    Case 3.5
                        zokuseihensyu.RadioButton壁35.Checked = True
                        If mh.CadData(PickedCadRow, 10) = 7 Then
                            zokuseihensyu.Radio壁仕様2.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 8 Then
                            zokuseihensyu.Radio壁仕様3.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 9 Or mh.CadData(PickedCadRow, 10) = 10 Then
                            zokuseihensyu.Radio壁仕様4.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 12 Or mh.CadData(PickedCadRow, 10) = 13 Then
                            zokuseihensyu.Radio壁仕様5.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 14 Or mh.CadData(PickedCadRow, 10) = 15 Then
                            zokuseihensyu.Radio壁仕様6.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 16 Or mh.CadData(PickedCadRow, 10) = 17 Then
                            zokuseihensyu.Radio壁仕様7.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 4 Then
                            zokuseihensyu.Radio壁仕様8.Checked = True
                        Else
                            zokuseihensyu.Radio壁仕様1.Checked = True
                        End If
                    Case 4
                        zokuseihensyu.RadioButton壁40.Checked = True
                        If mh.CadData(PickedCadRow, 10) = 4 Then
                            zokuseihensyu.Radio壁仕様2.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 8 Then
                            zokuseihensyu.Radio壁仕様3.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 9 Or mh.CadData(PickedCadRow, 10) = 10 Then
                            zokuseihensyu.Radio壁仕様4.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 11 Then
                            zokuseihensyu.Radio壁仕様5.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 12 Or mh.CadData(PickedCadRow, 10) = 13 Then
                            zokuseihensyu.Radio壁仕様6.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 14 Or mh.CadData(PickedCadRow, 10) = 15 Then
                            zokuseihensyu.Radio壁仕様7.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 16 Or mh.CadData(PickedCadRow, 10) = 17 Then
                            zokuseihensyu.Radio壁仕様8.Checked = True
                        Else
                            zokuseihensyu.Radio壁仕様1.Checked = True
                        End If
                    Case 4.5
                        zokuseihensyu.RadioButton壁45.Checked = True
                        If mh.CadData(PickedCadRow, 10) = 8 Then
                            zokuseihensyu.Radio壁仕様2.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 9 Or mh.CadData(PickedCadRow, 10) = 10 Then
                            zokuseihensyu.Radio壁仕様3.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 11 Then
                            zokuseihensyu.Radio壁仕様4.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 12 Or mh.CadData(PickedCadRow, 10) = 13 Then
                            zokuseihensyu.Radio壁仕様5.Checked = True
                        Else
                            zokuseihensyu.Radio壁仕様1.Checked = True
                        End If
                    Case 5
                        zokuseihensyu.RadioButton壁50.Checked = True
                        If mh.CadData(PickedCadRow, 10) = 4 Then
                            zokuseihensyu.Radio壁仕様2.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 8 Then
                            zokuseihensyu.Radio壁仕様3.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 9 Or mh.CadData(PickedCadRow, 10) = 10 Then
                            zokuseihensyu.Radio壁仕様4.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 11 Then
                            zokuseihensyu.Radio壁仕様5.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 12 Or mh.CadData(PickedCadRow, 10) = 13 Then
                            zokuseihensyu.Radio壁仕様6.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 14 Or mh.CadData(PickedCadRow, 10) = 15 Then
                            zokuseihensyu.Radio壁仕様7.Checked = True
                        ElseIf mh.CadData(PickedCadRow, 10) = 18 Then
                            zokuseihensyu.Radio壁仕様8.Checked = True
                        Else
                            zokuseihensyu.Radio壁仕様1.Checked = True
                        End If
                End Select
            End If
            ' Val turns an empty or non-numeric column 5 into 0, so the storey-height prompt is
            ' skipped. The prompt runs for both the special and the standard path.
            If Val(mh.CadData(PickedCadRow, 5)) > 0 Then
                ' Yes is the default button, so pressing Enter accepts the copy. Choosing No
                ' leaves the three height fields as they were.
                If MessageBox.Show(ml.npw, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                    ' Column 5 is scaled by 1000 for display; for example, 2.8 becomes 2800 in
                    ' Text階高変更. Columns 6 and 13 are copied as they are into the two labels.
                    zokuseihensyu.Text階高変更.Text = Val(mh.CadData(PickedCadRow, 5)) * 1000
                    zokuseihensyu.Label階高壁倍率.Text = mh.CadData(PickedCadRow, 6)
                    zokuseihensyu.Label階高Ｎ値用.Text = mh.CadData(PickedCadRow, 13)
                End If
            End If
            ' This reset runs only on a hit, so the Check仕様読込 toggle is cleared and its highlight
            ' dropped once a load has been done. On a miss it stays checked, and the user can
            ' click again.
            zokuseihensyu.Check仕様読込.BackColor = Color.FromKnownColor(KnownColor.Control)
            zokuseihensyu.Check仕様読込.Checked = False
            ' Exit Sub keeps a successful load from reaching the beep below.
            Exit Sub
        End If
        ' This line is reached only when 壁検索座標 found no wall, with PickedCadRow still 0 from the
        ' reset above.
        Console.Beep()
    End Sub

    ''' <summary>
    ''' Sets PickedCadRow to the first wall (type 4) on the current storey whose box, padded by 60 on every
    ''' side, holds the click (ClickX, ClickY). PickedCadRow stays 0 when no wall is hit.
    ''' </summary>
    Private Sub 壁検索座標()
        Dim aa As Integer
        Dim axx1, ayy1, axx2, ayy2 As Single

        ' Rows are scanned from 1 to mh.LineCount, so row 0 is never tested. Because a hit is
        ' reported as a positive row number, 0 can stand for no hit.
        For aa = 1 To mh.LineCount
            ' Only rows whose column 0 is 4 and whose column 8 equals the current mh.Kaisu are
            ' candidates. Lines of other types, and walls on other storeys, are ignored even if
            ' they lie under the click.
            If mh.CadData(aa, 8) = mh.Kaisu And mh.CadData(aa, 0) = 4 Then
                ' The endpoints in columns 1 to 4 can be stored in either order, so each axis is
                ' sorted before padding to keep axx1 below axx2 and ayy1 below ayy2. Example: x
                ' from 3000 to 1000 gives the range 940 to 3060.
                If mh.CadData(aa, 1) < mh.CadData(aa, 3) Then
                    axx1 = mh.CadData(aa, 1) - 60
                    axx2 = mh.CadData(aa, 3) + 60
                Else
                    axx1 = mh.CadData(aa, 3) - 60
                    axx2 = mh.CadData(aa, 1) + 60
                End If
                If mh.CadData(aa, 2) < mh.CadData(aa, 4) Then
                    ayy1 = mh.CadData(aa, 2) - 60
                    ayy2 = mh.CadData(aa, 4) + 60
                Else
                    ayy1 = mh.CadData(aa, 4) - 60
                    ayy2 = mh.CadData(aa, 2) + 60
                End If
                ' The comparisons are strict, so a click exactly on the padded edge misses. For a
                ' horizontal wall the 60 padding is what gives the zero-height box any area to
                ' click in.
                If axx1 < ClickX And ClickX < axx2 And ayy1 < ClickY And ClickY < ayy2 Then
                    PickedCadRow = aa
                    ' Leaving at the first hit means that where padded boxes overlap, such as at a
                    ' corner, the wall with the lowest row number wins.
                    Exit Sub
                End If
            End If
        Next
    End Sub

End Class
