' Keeps each floor's directly entered area breakdown in step with the totals computed elsewhere,
' and flags any figure that no longer matches its computed value. Each spinner change is routed by
' the number read from the sender into a first-floor or second-floor branch. That branch stores
' the spinner value into its `ma.mh.Tyoku…` field, recolours the spinner, and recomputes and
' displays that floor's total. Then every stored direct value is checked again against its
' computed sum, whichever control fired. The first mismatch sets `CheckＤＦ床面積` and
' `ma.mh.TyokuYukaMensekiChk` to True; if none is found, both are cleared.
Option Strict Off
Option Explicit On
Partial Public Class maincad
    Inherits Form

    '****************************************************************************************
    '*                              🌸 　床 面 積　🌸                                         *
    '****************************************************************************************
    Private Sub Numeric床面積_ValueChanged(sender As Object, e As System.EventArgs) Handles Numeric１階申請床.ValueChanged, Numeric１階ＢＡＬ.ValueChanged, Numeric１階ＯＨ.ValueChanged, Numeric１階小屋裏.ValueChanged, Numeric１階ポーチ.ValueChanged, Numeric１階考無置換床.ValueChanged, Numeric２階申請床.ValueChanged, Numeric２階吹抜.ValueChanged, Numeric２階考無床.ValueChanged, Numeric２階考無置換床.ValueChanged, Numeric２階小屋裏.ValueChanged, Numeric２階ＯＨ.ValueChanged, Numeric２階ＢＡＬ.ValueChanged
        Dim sinseiBase As Single
        ' While `UtiwakeYukaSiyoChk` is set the handler returns at once, so nothing is stored,
        ' recoloured or re-validated and the checkbox keeps its state.
        If ma.mh.UtiwakeYukaSiyoChk Then Exit Sub

        ' `CallByName` reads, late-bound, the property whose name `ma.ml.kff()` returns from the
        ' sender. Values 0–5 select the first-floor branch and 6–12 the second-floor branch.
        ' Values 13–16, or any other value, change nothing here, and the check chain below still
        ' runs.
        If (CallByName(sender, ma.ml.kff(), CallType.Get) >= 0 And CallByName(sender, ma.ml.kff(), CallType.Get) <= 5) Then
            Select Case CallByName(sender, ma.ml.kff(), CallType.Get)
                Case 0 '申請床が表示されなかった時
                    ' The spinner value is copied into the stored direct value only when a
                    ' computed sum exists. With a zero sum the earlier stored value is kept and
                    ' still compared below.
                    If ma.mh.SumSinseiMenseki(１) > 0 Then
                        ma.mh.TyokuSinseiMenseki(１) = Numeric１階申請床.Value
                    End If
                    ' The application area is rounded up rather than truncated: 12.341 gives
                    ' 1234.1 + 0.9 = 1235, so 12.35. 12.3400001 gives 1234.0000 + 0.9, which
                    ' truncates to 1234, so 12.34. Only an excess of at least 0.001 raises the
                    ' value.
                    sinseiBase = Fix(ma.mh.SumSinseiMenseki(１) * 100 + 0.9) / 100
                    ' Values within ±0.001 of the rounded sum count as equal, which absorbs Single
                    ' rounding noise. A match paints the spinner white; any other value paints it
                    ' light cyan (192, 255, 255) to mark a hand-edited figure.
                    If ma.mh.TyokuSinseiMenseki(１) > sinseiBase - 0.001 And ma.mh.TyokuSinseiMenseki(１) < sinseiBase + 0.001 Then '小数点第３位四捨五入誤差
                        Numeric１階申請床.BackColor = Color.White
                    Else
                        Numeric１階申請床.BackColor = Color.FromArgb(192, 255, 255)
                    End If
                Case 1
                    If ma.mh.SumKoyauraMenseki(１) + ma.mh.SumKoyauraSakujoMenseki(１) > 0 Then
                        ma.mh.TyokuKoyaMenseki(１) = Numeric１階小屋裏.Value
                    End If
                    ' The attic total is the normal attic sum plus the deleted attic sum,
                    ' truncated to two decimals. For example 10.0 + 2.347 = 12.347 gives 1234.7,
                    ' truncated to 1234, so 12.34. A spinner value of 12.34 stays white and 12.35
                    ' turns cyan.
                    If ma.mh.TyokuKoyaMenseki(１) > Fix((ma.mh.SumKoyauraMenseki(１) + ma.mh.SumKoyauraSakujoMenseki(１)) * 100) / 100 - 0.001 And ma.mh.TyokuKoyaMenseki(１) < Fix((ma.mh.SumKoyauraMenseki(１) + ma.mh.SumKoyauraSakujoMenseki(１)) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
                        Numeric１階小屋裏.BackColor = Color.White
                    Else
                        Numeric１階小屋裏.BackColor = Color.FromArgb(192, 255, 255)
                    End If
                Case 2
                    If ma.mh.SumBalMenseki(１) > 0 Then
                        ma.mh.TyokuBalMenseki(１) = Numeric１階ＢＡＬ.Value
                    End If
                    ' Balcony, overhang, porch and substitution fields all compare against a plain
                    ' truncation of their sums; only the application area uses the round-up.
                    If ma.mh.TyokuBalMenseki(１) > Fix(ma.mh.SumBalMenseki(１) * 100) / 100 - 0.001 And ma.mh.TyokuBalMenseki(１) < Fix(ma.mh.SumBalMenseki(１) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
                        Numeric１階ＢＡＬ.BackColor = Color.White
                    Else
                        Numeric１階ＢＡＬ.BackColor = Color.FromArgb(192, 255, 255)
                    End If
                Case 3
                    If ma.mh.SumOHMenseki(１) > 0 Then
                        ma.mh.TyokuOHMenseki(１) = Numeric１階ＯＨ.Value
                    End If
                    If ma.mh.TyokuOHMenseki(１) > Fix(ma.mh.SumOHMenseki(１) * 100) / 100 - 0.001 And ma.mh.TyokuOHMenseki(１) < Fix(ma.mh.SumOHMenseki(１) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
                        Numeric１階ＯＨ.BackColor = Color.White
                    Else
                        Numeric１階ＯＨ.BackColor = Color.FromArgb(192, 255, 255)
                    End If
                Case 4
                    If ma.mh.SumPochMenseki(１) > 0 Then
                        ma.mh.TyokuPochMenseki(１) = Numeric１階ポーチ.Value
                    End If
                    If ma.mh.TyokuPochMenseki(１) > Fix(ma.mh.SumPochMenseki(１) * 100) / 100 - 0.001 And ma.mh.TyokuPochMenseki(１) < Fix(ma.mh.SumPochMenseki(１) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
                        Numeric１階ポーチ.BackColor = Color.White
                    Else
                        Numeric１階ポーチ.BackColor = Color.FromArgb(192, 255, 255)
                    End If
                Case 5
                    If ma.mh.SumKoryoHoseiMenseki(１) > 0 Then
                        ma.mh.TyokuKoryoHoseiMenseki(１) = Numeric１階考無置換床.Value
                    End If
                    If ma.mh.TyokuKoryoHoseiMenseki(１) > Fix(ma.mh.SumKoryoHoseiMenseki(１) * 100) / 100 - 0.001 And ma.mh.TyokuKoryoHoseiMenseki(１) < Fix(ma.mh.SumKoryoHoseiMenseki(１) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
                        Numeric１階考無置換床.BackColor = Color.White
                    Else
                        Numeric１階考無置換床.BackColor = Color.FromArgb(192, 255, 255)
                    End If

            End Select
            If ma.mh.YukamensekiKoryoChk Then
                ' The first-floor total adds the application, balcony, attic, overhang and porch
                ' spinners. When `YukamensekiKoryoChk` is set, the substitution spinner is
                ' subtracted. The total is rebuilt from all spinners, not only the one that
                ' changed.
                ma.mh.TyokuYukaMenseki(１) = Val(Numeric１階申請床.Value) + Val(Numeric１階ＢＡＬ.Value) + Val(Numeric１階小屋裏.Value) + Val(Numeric１階ＯＨ.Value) + Val(Numeric１階ポーチ.Value) - Val(Numeric１階考無置換床.Value)
            Else
                ma.mh.TyokuYukaMenseki(１) = Val(Numeric１階申請床.Value) + Val(Numeric１階ＢＡＬ.Value) + Val(Numeric１階小屋裏.Value) + Val(Numeric１階ＯＨ.Value) + Val(Numeric１階ポーチ.Value)
            End If
            ' The total is shown using the format string `ma.ml.kfa()` returns.
            Label１階床面積.Text = Format(ma.mh.TyokuYukaMenseki(１), ma.ml.kfa())
        ElseIf (CallByName(sender, ma.ml.kff(), CallType.Get) >= 6 And CallByName(sender, ma.ml.kff(), CallType.Get) <= 12) Then
            Select Case CallByName(sender, ma.ml.kff(), CallType.Get)
                Case 6
                    If ma.mh.SumSinseiMenseki(２) > 0 Then
                        ma.mh.TyokuSinseiMenseki(２) = Numeric２階申請床.Value
                    End If
                    sinseiBase = Fix(ma.mh.SumSinseiMenseki(２) * 100 + 0.9) / 100
                    If ma.mh.TyokuSinseiMenseki(２) > sinseiBase - 0.001 And ma.mh.TyokuSinseiMenseki(２) < sinseiBase + 0.001 Then '小数点第３位四捨五入誤差
                        Numeric２階申請床.BackColor = Color.White
                    Else
                        Numeric２階申請床.BackColor = Color.FromArgb(192, 255, 255)
                    End If
                Case 7
                    If ma.mh.SumKoyauraMenseki(２) + ma.mh.SumKoyauraSakujoMenseki(２) > 0 Then
                        ma.mh.TyokuKoyaMenseki(２) = Numeric２階小屋裏.Value
                    End If
                    If ma.mh.TyokuKoyaMenseki(２) > Fix((ma.mh.SumKoyauraMenseki(２) + ma.mh.SumKoyauraSakujoMenseki(２)) * 100) / 100 - 0.001 And ma.mh.TyokuKoyaMenseki(２) < Fix((ma.mh.SumKoyauraMenseki(２) + ma.mh.SumKoyauraSakujoMenseki(２)) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
                        Numeric２階小屋裏.BackColor = Color.White
                    Else
                        Numeric２階小屋裏.BackColor = Color.FromArgb(192, 255, 255)
                    End If
                ' Cases 8 and 9 store and recolour nothing, but the second-floor total below is
                ' still recomputed.
                Case 8 'ＢＡＬ無し
                Case 9 'ＯＨ無し
                Case 10
                    If ma.mh.SumHukiMenseki(２) > 0 Then
                        ma.mh.TyokuHukiMenseki(２) = Numeric２階吹抜.Value
                    End If
                    If ma.mh.TyokuHukiMenseki(２) > Fix(ma.mh.SumHukiMenseki(２) * 100) / 100 - 0.001 And ma.mh.TyokuHukiMenseki(２) < Fix(ma.mh.SumHukiMenseki(２) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
                        Numeric２階吹抜.BackColor = Color.White
                    Else
                        Numeric２階吹抜.BackColor = Color.FromArgb(192, 255, 255)
                    End If
                Case 11
                    If ma.mh.SumKoryoMenseki(２) > 0 Then
                        ma.mh.TyokuKoryoMenseki(２) = Numeric２階考無床.Value
                    End If
                    If ma.mh.TyokuKoryoMenseki(２) > Fix(ma.mh.SumKoryoMenseki(２) * 100) / 100 - 0.001 And ma.mh.TyokuKoryoMenseki(２) < Fix(ma.mh.SumKoryoMenseki(２) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
                        Numeric２階考無床.BackColor = Color.White
                    Else
                        Numeric２階考無床.BackColor = Color.FromArgb(192, 255, 255)
                    End If
                Case 12
                    If ma.mh.SumKoryoHoseiMenseki(２) > 0 Then
                        ma.mh.TyokuKoryoHoseiMenseki(２) = Numeric２階考無置換床.Value
                    End If
                    If ma.mh.TyokuKoryoHoseiMenseki(２) > Fix(ma.mh.SumKoryoHoseiMenseki(２) * 100) / 100 - 0.001 And ma.mh.TyokuKoryoHoseiMenseki(２) < Fix(ma.mh.SumKoryoHoseiMenseki(２) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
                        Numeric２階考無置換床.BackColor = Color.White
                    Else
                        Numeric２階考無置換床.BackColor = Color.FromArgb(192, 255, 255)
                    End If
            End Select
            ' With `YukamensekiKoryoChk` set, the second-floor total includes the 考無床 spinner.
            ' Only when `Kaidate` is 2 is the substitution spinner also subtracted. For `Kaidate`
            ' values other than 1 or 2, the stored total is left unchanged. Without the check,
            ' only the application, attic and void spinners are summed.
            If ma.mh.YukamensekiKoryoChk Then
                If ma.mh.Kaidate = 1 Then
                    ma.mh.TyokuYukaMenseki(２) = Val(Numeric２階申請床.Value) + Val(Numeric２階考無床.Value) + Val(Numeric２階小屋裏.Value) + Val(Numeric２階吹抜.Value)
                ElseIf ma.mh.Kaidate = 2 Then
                    ma.mh.TyokuYukaMenseki(２) = Val(Numeric２階申請床.Value) + Val(Numeric２階考無床.Value) + Val(Numeric２階小屋裏.Value) + Val(Numeric２階吹抜.Value) - Val(Numeric２階考無置換床.Value)
                End If
            Else
                ma.mh.TyokuYukaMenseki(２) = Val(Numeric２階申請床.Value) + Val(Numeric２階小屋裏.Value) + Val(Numeric２階吹抜.Value)
            End If
            Label２階床面積.Text = Format(ma.mh.TyokuYukaMenseki(２), ma.ml.kfa())
        ElseIf (CallByName(sender, ma.ml.kff(), CallType.Get) >= 13 And CallByName(sender, ma.ml.kff(), CallType.Get) <= 16) Then
        End If

        ' `sinseiBase` is recomputed for the first floor because the branch above may have left it
        ' holding the second-floor value, or never set it at all.
        sinseiBase = Fix(ma.mh.SumSinseiMenseki(１) * 100 + 0.9) / 100
        If ma.mh.TyokuSinseiMenseki(１) > sinseiBase - 0.001 And ma.mh.TyokuSinseiMenseki(１) < sinseiBase + 0.001 Then '小数点第３位四捨五入誤差
        Else
            ' On the first mismatch the checkbox and the stored flag are both set. The GoTo then
            ' jumps past `iVset`, so the later checks are skipped and the flag is not cleared.
            CheckＤＦ床面積.Checked = True
            ma.mh.TyokuYukaMensekiChk = True
            GoTo iVend
        End If
        If ma.mh.TyokuKoyaMenseki(１) > Fix((ma.mh.SumKoyauraMenseki(１) + ma.mh.SumKoyauraSakujoMenseki(１)) * 100) / 100 - 0.001 And ma.mh.TyokuKoyaMenseki(１) < Fix((ma.mh.SumKoyauraMenseki(１) + ma.mh.SumKoyauraSakujoMenseki(１)) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
        Else
            CheckＤＦ床面積.Checked = True
            ma.mh.TyokuYukaMensekiChk = True
            GoTo iVend
        End If
        If ma.mh.TyokuPochMenseki(１) > Fix(ma.mh.SumPochMenseki(１) * 100) / 100 - 0.001 And ma.mh.TyokuPochMenseki(１) < Fix(ma.mh.SumPochMenseki(１) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
        Else
            CheckＤＦ床面積.Checked = True
            ma.mh.TyokuYukaMensekiChk = True
            GoTo iVend
        End If
        ' When `Kaidate` is 0, only the first-floor application, attic and porch checks apply.
        ' Control jumps straight to clearing the flag, skipping balcony, overhang, substitution
        ' and every second-floor check.
        If ma.mh.Kaidate = 0 Then 'かつ平屋建て
            GoTo iVset
        End If
        If ma.mh.TyokuBalMenseki(１) > Fix(ma.mh.SumBalMenseki(１) * 100) / 100 - 0.001 And ma.mh.TyokuBalMenseki(１) < Fix(ma.mh.SumBalMenseki(１) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
        Else
            CheckＤＦ床面積.Checked = True
            ma.mh.TyokuYukaMensekiChk = True
            GoTo iVend
        End If
        If ma.mh.TyokuOHMenseki(１) > Fix(ma.mh.SumOHMenseki(１) * 100) / 100 - 0.001 And ma.mh.TyokuOHMenseki(１) < Fix(ma.mh.SumOHMenseki(１) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
        Else
            CheckＤＦ床面積.Checked = True
            ma.mh.TyokuYukaMensekiChk = True
            GoTo iVend
        End If
        If ma.mh.TyokuKoryoHoseiMenseki(１) > Fix(ma.mh.SumKoryoHoseiMenseki(１) * 100) / 100 - 0.001 And ma.mh.TyokuKoryoHoseiMenseki(１) < Fix(ma.mh.SumKoryoHoseiMenseki(１) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
        Else
            CheckＤＦ床面積.Checked = True
            ma.mh.TyokuYukaMensekiChk = True
            GoTo iVend
        End If
        ' The second-floor application area uses the same round-up rule as the first floor, so the
        ' two checks must stay consistent with the branch code above.
        sinseiBase = Fix(ma.mh.SumSinseiMenseki(２) * 100 + 0.9) / 100
        If ma.mh.TyokuSinseiMenseki(２) > sinseiBase - 0.001 And ma.mh.TyokuSinseiMenseki(２) < sinseiBase + 0.001 Then '小数点第３位四捨五入誤差
        Else
            CheckＤＦ床面積.Checked = True
            ma.mh.TyokuYukaMensekiChk = True
            GoTo iVend
        End If
        If ma.mh.TyokuKoyaMenseki(２) > Fix((ma.mh.SumKoyauraMenseki(２) + ma.mh.SumKoyauraSakujoMenseki(２)) * 100) / 100 - 0.001 And ma.mh.TyokuKoyaMenseki(２) < Fix((ma.mh.SumKoyauraMenseki(２) + ma.mh.SumKoyauraSakujoMenseki(２)) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
        Else
            CheckＤＦ床面積.Checked = True
            ma.mh.TyokuYukaMensekiChk = True
            GoTo iVend
        End If
        If ma.mh.TyokuHukiMenseki(２) > Fix(ma.mh.SumHukiMenseki(２) * 100) / 100 - 0.001 And ma.mh.TyokuHukiMenseki(２) < Fix(ma.mh.SumHukiMenseki(２) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
        Else
            CheckＤＦ床面積.Checked = True
            ma.mh.TyokuYukaMensekiChk = True
            GoTo iVend
        End If
        If ma.mh.TyokuKoryoMenseki(２) > Fix(ma.mh.SumKoryoMenseki(２) * 100) / 100 - 0.001 And ma.mh.TyokuKoryoMenseki(２) < Fix(ma.mh.SumKoryoMenseki(２) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
        Else
            CheckＤＦ床面積.Checked = True
            ma.mh.TyokuYukaMensekiChk = True
            GoTo iVend
        End If
        ' When `Kaidate` is 1, the second-floor substitution check is skipped. This matches the
        ' total above, which does not subtract that spinner for this value.
        If ma.mh.Kaidate = 1 Then 'かつ平屋建て
            GoTo iVset
        End If
        If ma.mh.TyokuKoryoHoseiMenseki(２) > Fix(ma.mh.SumKoryoHoseiMenseki(２) * 100) / 100 - 0.001 And ma.mh.TyokuKoryoHoseiMenseki(２) < Fix(ma.mh.SumKoryoHoseiMenseki(２) * 100) / 100 + 0.001 Then '小数点第３位四捨五入誤差
        Else
            CheckＤＦ床面積.Checked = True
            ma.mh.TyokuYukaMensekiChk = True
            GoTo iVend
        End If
' This point is reached only when every applicable stored value lies within ±0.001 of its computed
' sum. The flag is then cleared, even if an earlier change had set it.
iVset:
        CheckＤＦ床面積.Checked = False
        ma.mh.TyokuYukaMensekiChk = False
iVend:
        ' Focus moves to the checkbox after every handled change, whether the flag was set or
        ' cleared.
        CheckＤＦ床面積.Focus()
    End Sub

End Class
