' Derives the four end coordinates of an entered shape from the form's coordinate text boxes, and
' resets marker values in the row arrays reached through mh. CalcSutiNyurokuEnds reads the base,
' offset, length and increment boxes. It picks a formula from mh.WWorkLine, mh.WorkSentakuSyile
' and mh.Kijunten, then writes SutiNyurokuEnds(0) and (1) for X and (2) and (3) for Y. The two
' clear methods scan mh.CadData, or mh.KabetyoData for selection code 13, and rewrite column 7 or
' column 9 of matching rows. No method here calls another; they share only what they read and
' write through mh and the text boxes.
Partial Public Class zokuseihensyu
    Inherits Form

    ''' <summary>
    ''' Each box is read with Val, so text that does not start with a number counts as 0 and
    ''' trailing text is ignored. Where the anchor is centred on an axis, the ends are base plus
    ''' offset, minus and plus half of length plus increment. Otherwise one end is base plus offset
    ''' and the other lies the full length plus increment away. A Kijunten value outside the listed
    ''' cases writes nothing, so SutiNyurokuEnds keeps whatever it held before.
    ''' </summary>
    Private Sub CalcSutiNyurokuEnds()
        ' A nonzero WWorkLine uses the first select. Zero takes the selection-code path below,
        ' which also resets the offset and increment boxes afterwards.
        If mh.WWorkLine <> 0 Then
            Select Case mh.Kijunten
                Case 0
                    ' With the anchor centred, the X ends swap when WWyy1 is not below WWyy2, so
                    ' SutiNyurokuEnds(0) holds the larger X in that case. The Y ends never swap.
                    If mh.WWyy1 < mh.WWyy2 Then
                        ' Example: X base 100, offset 10, length 40 and increment 0 give 90 here
                        ' and 130 in SutiNyurokuEnds(1). A length of 41 gives 89.5 and 130.5,
                        ' since / is floating-point division.
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) - (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)) / 2
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) + (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)) / 2
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) - (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)) / 2
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) + (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)) / 2
                    Else
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) + (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)) / 2
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) - (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)) / 2
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) - (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)) / 2
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) + (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)) / 2
                    End If
                ' Anchor 1 centres X and runs Y from the anchor down by the full length. Example:
                ' Y base 50, offset 0, length 20 and increment 5 give 25 and 50.
                Case 1
                    SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) - (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)) / 2
                    SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) + (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)) / 2
                    SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) - (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text))
                    SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text)
                ' Anchor 2 mirrors anchor 1 on Y: the anchor becomes the lower end, and the upper
                ' end lies the full length above it.
                Case 2
                    SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) - (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)) / 2
                    SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) + (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)) / 2
                    SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text)
                    SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) + (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text))
                ' Anchors 3 and 4 centre Y instead and extend X fully from the anchor, to the
                ' right for 3 and to the left for 4.
                Case 3
                    SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text)
                    SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) + (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text))
                    SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) - (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)) / 2
                    SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) + (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)) / 2
                Case 4
                    SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) - (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text))
                    SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text)
                    SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) - (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)) / 2
                    SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) + (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)) / 2
                ' Anchor 5 extends both axes toward smaller values, so the anchor is the upper end
                ' of both X and Y.
                Case 5
                    SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) - (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text))
                    SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text)
                    SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) - (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text))
                    SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text)
                ' In this branch, case 6 puts the extended Y end in SutiNyurokuEnds(2) and the anchor in
                ' SutiNyurokuEnds(3). The branch below does the reverse, so the two selects are not
                ' interchangeable.
                Case 6
                    SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) - (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text))
                    SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text)
                    SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) + (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text))
                    SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text)
                Case 7
                    ' Anchor 7 is the opposite of anchor 5 on both axes: the anchor is the lower
                    ' end of X and Y, and both extend by the full length.
                    SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text)
                    SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) + (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text))
                    SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text)
                    SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) + (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text))
                ' Here SutiNyurokuEnds(3) gets base minus length. In the lower select, case 8 puts that value
                ' in SutiNyurokuEnds(2) instead.
                Case 8
                    SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text)
                    SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) + (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text))
                    SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text)
                    SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) - (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text))
            End Select
        Else
            ' For these selection codes, offsets are ignored and one axis collapses to the base
            ' value. Anchors other than 1 to 4 leave SutiNyurokuEnds unchanged.
            If mh.WorkSentakuSyile = 1 Or mh.WorkSentakuSyile = 9 Then
                Select Case mh.Kijunten
                    ' Example for anchor 1: X base 30, Y base 50, length 20 and increment 5 give
                    ' ends 30, 30, 25 and 50, a vertical segment with no width.
                    Case 1
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text)
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text)
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) - Val(TextＹ方向長.Text) - Val(TextＹ方向増減.Text)
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text)
                    Case 2
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text)
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text)
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text)
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)
                    Case 3
                        ' Anchors 3 and 4 collapse Y instead and extend X to the right or left of
                        ' the base by length plus increment.
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text)
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text)
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text)
                    Case 4
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) - Val(TextＸ方向長.Text) - Val(TextＸ方向増減.Text)
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text)
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text)
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text)
                End Select
            Else
                ' Uses the same formulas as the first select, except that anchor 0 never swaps the
                ' X ends and anchors 6 and 8 store the smaller Y in SutiNyurokuEnds(2). So every
                ' case here keeps index 0 at or below index 1, and index 2 at or below index 3,
                ' when length plus increment is not negative.
                Select Case mh.Kijunten
                    Case 0
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) - (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)) / 2
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) + (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)) / 2
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) - (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)) / 2
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) + (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)) / 2
                    Case 1
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) - (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)) / 2
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) + (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)) / 2
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) - (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text))
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text)
                    Case 2
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) - (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)) / 2
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) + (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)) / 2
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text)
                        ' The unparenthesised sum here and on the X end of anchor 3 gives the same
                        ' value as the grouped form used by the other cases.
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) + Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)
                    Case 3
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text)
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) + Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text)
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) - (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)) / 2
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) + (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)) / 2
                    Case 4
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) - (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text))
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text)
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) - (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)) / 2
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) + (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text)) / 2
                    Case 5
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) - (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text))
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text)
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) - (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text))
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text)
                    Case 6
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) - (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text))
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text)
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text)
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) + (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text))
                    Case 7
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text)
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) + (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text))
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text)
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) + (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text))
                    Case 8
                        SutiNyurokuEnds(0) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text)
                        SutiNyurokuEnds(1) = Val(TextＸ座標基準.Text) + Val(TextＸ座標オフセット.Text) + (Val(TextＸ方向長.Text) + Val(TextＸ方向増減.Text))
                        SutiNyurokuEnds(2) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text) - (Val(TextＹ方向長.Text) + Val(TextＹ方向増減.Text))
                        SutiNyurokuEnds(3) = Val(TextＹ座標基準.Text) + Val(TextＹ座標オフセット.Text)
                End Select
            End If

            ' Runs only when WWorkLine is zero, after the formulas above have read the boxes. The
            ' entered offset and increment therefore still count for this calculation, but the
            ' boxes hold ma.ml.җ for the next one. The nonzero branch leaves these four boxes as
            ' they are.
            TextＸ座標オフセット.Text = ma.ml.җ
            TextＹ座標オフセット.Text = ma.ml.җ
            TextＸ方向増減.Text = ma.ml.җ
            TextＹ方向増減.Text = ma.ml.җ
        End If

    End Sub

    ''' <summary>
    ''' Resets column 7 of mh.CadData rows whose column 7 is 5, taking the new value from column 0
    ''' and, when column 0 is 4, from columns 10 and 9. Rows with any other column 0 or column 7
    ''' keep their values. Selection code 13 instead zeroes column 9 of every KabetyoData row and
    ''' leaves CadData untouched.
    ''' </summary>
    Private Sub ClearKabeHighlight()
        If mh.WorkSentakuSyile = 13 Then
            ' KabetyoData rows run from 0 to KabetyoCount - 1, while the CadData loop below runs
            ' from 1 to LineCount. A count of 0 skips either loop.
            For intCnt = 0 To mh.KabetyoCount - 1
                '壁中抽出時は、垂壁工事の反転はクリア
                mh.KabetyoData(intCnt, 9) = 0
            Next
        Else
            For ntCdCnt = 1 To mh.LineCount
                If mh.CadData(ntCdCnt, 7) = 5 And mh.CadData(ntCdCnt, 0) = 4 Then '上下反転
                    ' A column 10 of 30 maps to the fixed value 20. Any other value derives column
                    ' 7 from column 9.
                    If (mh.CadData(ntCdCnt, 10) = 30) Then   'ストレート
                        mh.CadData(ntCdCnt, 7) = 20
                    Else
                        ' Example: column 9 = 3 gives 3 * 2 + 9 = 15.
                        mh.CadData(ntCdCnt, 7) = mh.CadData(ntCdCnt, 9) * 2 + 9
                    End If
                ElseIf mh.CadData(ntCdCnt, 7) = 5 And mh.CadData(ntCdCnt, 0) = 1 Then
                    ' Rows with column 0 = 1 always return to 6, whatever their other columns
                    ' hold.
                    mh.CadData(ntCdCnt, 7) = 6
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs the same scan as the CadData path of ClearKabeHighlight, but for rows with column 0 =
    ''' 41. It does not check the selection code and touches no other row.
    ''' </summary>
    Private Sub ClearJunTairyokuKabeHighlight()
        For ntCdCnt = 1 To mh.LineCount
            If mh.CadData(ntCdCnt, 7) = 5 And mh.CadData(ntCdCnt, 0) = 41 Then '回転
                ' Example: column 10 = 2 gives column 7 = 37.
                mh.CadData(ntCdCnt, 7) = mh.CadData(ntCdCnt, 10) + 35
            End If
        Next
    End Sub

End Class
