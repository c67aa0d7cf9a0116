Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    '表示壁倍率クリック時作動
    Private Sub RadioButton壁05_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                 Handles RadioButton壁05.CheckedChanged, RadioButton壁10.CheckedChanged, RadioButton壁15.CheckedChanged, RadioButton壁20.CheckedChanged, RadioButton壁25.CheckedChanged, RadioButton壁30.CheckedChanged, RadioButton壁35.CheckedChanged, RadioButton壁40.CheckedChanged, RadioButton壁45.CheckedChanged, RadioButton壁50.CheckedChanged, RadioButton特殊壁.CheckedChanged, RadioButton特殊A.CheckedChanged, RadioButton特殊B.CheckedChanged, RadioButton特殊C.CheckedChanged, RadioButton特殊D.CheckedChanged, RadioButton特殊E.CheckedChanged, RadioButton特殊F.CheckedChanged, RadioButton特殊G.CheckedChanged, RadioButton特殊H.CheckedChanged, RadioButton特殊I.CheckedChanged, RadioButton特殊J.CheckedChanged, RadioButton特殊K.CheckedChanged, RadioButton特殊L.CheckedChanged, RadioButton特殊M.CheckedChanged, RadioButton特殊N.CheckedChanged, RadioButton特殊O.CheckedChanged, RadioButton特殊P.CheckedChanged, RadioButton特殊Q.CheckedChanged, RadioButton特殊R.CheckedChanged, RadioButton特殊S.CheckedChanged, RadioButton特殊T.CheckedChanged

        ' Every button goes back to Standard first, so that only the button whose branch sets
        ' Popup further down looks pressed afterwards. Because CheckedChanged fires for the button
        ' losing its check as well as the one gaining it, this reset runs on both calls. Without
        ' it, a button chosen earlier would keep its Popup look.
        RadioButton壁05.FlatStyle = FlatStyle.Standard
        RadioButton壁10.FlatStyle = FlatStyle.Standard
        RadioButton壁15.FlatStyle = FlatStyle.Standard
        RadioButton壁20.FlatStyle = FlatStyle.Standard
        RadioButton壁25.FlatStyle = FlatStyle.Standard
        RadioButton壁30.FlatStyle = FlatStyle.Standard
        RadioButton壁35.FlatStyle = FlatStyle.Standard
        RadioButton壁40.FlatStyle = FlatStyle.Standard
        RadioButton壁45.FlatStyle = FlatStyle.Standard
        RadioButton壁50.FlatStyle = FlatStyle.Standard

        RadioButton特殊壁.FlatStyle = FlatStyle.Standard

        ' Buttons A to T are reset here. In the Case 41 To 60 branch, exactly one of them is set
        ' back to Popup, matched by its value.
        RadioButton特殊A.FlatStyle = FlatStyle.Standard
        RadioButton特殊B.FlatStyle = FlatStyle.Standard
        RadioButton特殊C.FlatStyle = FlatStyle.Standard
        RadioButton特殊D.FlatStyle = FlatStyle.Standard
        RadioButton特殊E.FlatStyle = FlatStyle.Standard
        RadioButton特殊F.FlatStyle = FlatStyle.Standard
        RadioButton特殊G.FlatStyle = FlatStyle.Standard
        RadioButton特殊H.FlatStyle = FlatStyle.Standard
        RadioButton特殊I.FlatStyle = FlatStyle.Standard
        RadioButton特殊J.FlatStyle = FlatStyle.Standard
        RadioButton特殊K.FlatStyle = FlatStyle.Standard
        RadioButton特殊L.FlatStyle = FlatStyle.Standard
        RadioButton特殊M.FlatStyle = FlatStyle.Standard
        RadioButton特殊N.FlatStyle = FlatStyle.Standard
        RadioButton特殊O.FlatStyle = FlatStyle.Standard
        RadioButton特殊P.FlatStyle = FlatStyle.Standard
        RadioButton特殊Q.FlatStyle = FlatStyle.Standard
        RadioButton特殊R.FlatStyle = FlatStyle.Standard
        RadioButton特殊S.FlatStyle = FlatStyle.Standard
        RadioButton特殊T.FlatStyle = FlatStyle.Standard

        ' The brace inputs start hidden on every call. Only Case 40 shows them again, so picking
        ' any ratio or any special A to T leaves them out of sight.
        Group筋かい.Visible = False
        Label1.Visible = False
        TextBox1.Visible = False
        ' Clearing TextBox1 drops any brace value typed before. Case 40 refills it only when
        ' WorkSentakuSyile is 1 and WorkStyle is 35, so in any other state the box comes back
        ' empty.
        TextBox1.Text = ""
        RadioButton特殊壁.Visible = False
        ' The specification group also starts hidden. The 30 to 39 branches show it again only
        ' when maincad.Radio軸組工法 is checked and TutiKABEBairituChk is False.
        Group壁仕様.Visible = False
        ' While 壁倍表示Chk is False, the first two calls only capture the sender's value into 当方形記憶数 and
        ' the two height labels into 井桁段違い記憶 and 切片梁間通し記憶. The first call sets 表示Count to 1 and the second
        ' sets 壁倍表示Chk to True.
        If ma.mh.壁倍表示Chk = False Then
            ' On the first call both flags are still at their starting state, so this branch
            ' records the sender's value and the two labels without changing the labels.
            If ma.mh.表示Count = 0 Then
                当方形記憶数 = CallByName(sender, ma.ml.kff(), CallType.Get) '表示壁倍率
                井桁段違い記憶 = Label階高壁倍率.Text
                切片梁間通し記憶 = Label階高Ｎ値用.Text
                ' The second call repeats the same capture, so the stored value and texts end up
                ' as those seen on the second call, not the first.
                ma.mh.表示Count = 1
            Else
                当方形記憶数 = CallByName(sender, ma.ml.kff(), CallType.Get) '表示壁倍率
                井桁段違い記憶 = Label階高壁倍率.Text
                切片梁間通し記憶 = Label階高Ｎ値用.Text
                ' From the next call onward the Else branch runs instead, so the three stored
                ' fields stay fixed until other code clears 壁倍表示Chk.
                ma.mh.壁倍表示Chk = True
            End If
        Else
            ' Once 壁倍表示Chk is True, every call resets 表示Count to 0 and compares the sender's value
            ' with the captured 当方形記憶数.
            ma.mh.表示Count = 0
            ' A matching value restores the two labels from 井桁段違い記憶 and 切片梁間通し記憶. Any other value blanks
            ' both labels.
            If 当方形記憶数 = CallByName(sender, ma.ml.kff(), CallType.Get) Then
                ' For example, if the value 33 was captured and 33 is read again, both height
                ' labels get back the texts saved during capture.
                Label階高壁倍率.Text = 井桁段違い記憶
                Label階高Ｎ値用.Text = 切片梁間通し記憶
            Else
                ' Any value other than the captured one leaves both height labels empty, so they
                ' never show texts saved under a different selection.
                Label階高壁倍率.Text = ""
                Label階高Ｎ値用.Text = ""
            End If
        End If
        Select Case CallByName(sender, ma.ml.kff(), CallType.Get)
            Case 30 To 39
                ' The ratio is half of (value minus 29): 30 gives 0.5, 31 gives 1.0, 33 gives 2.0
                ' and 39 gives 5.0.
                ma.mh.KabeBairitu = (CallByName(sender, ma.ml.kff(), CallType.Get) - 29) / 2
                ' The colour index runs from 10 to 19: 30 gives 0.5 × 2 + 9 = 10, and 39 gives 5.0
                ' × 2 + 9 = 19. Cases 40 and 41 to 60 use 20 instead.
                ma.mh.KabeColor = ma.mh.KabeBairitu * 2 + 9
                ' The brace-none radio is checked for every ratio value. This happens before the
                ' Checked guards below, so it also runs for the button that is losing its check.
                Radio筋かい無.Checked = True
                '*****************************
                '筋かい無で壁倍率が筋かい有りの場合は変更不可、無選択不可
                '*****************************
                If ma.mh.CadData(ma.mh.WWorkLine, 9) <> ma.mh.KabeBairitu Then
                    ' A column 10 code of 30 keeps both change radios usable even when the ratio
                    ' differs.
                    If ma.mh.CadData(ma.mh.WWorkLine, 10) = 30 Then '軸組図で設定した筋かい無はクリックしても変更チェックがある
                        Radio筋かい変更無.Enabled = True
                        Radio筋かい変更有.Enabled = True
                    Else
                        ' Any other code forces "no change" and locks both radios, so the user
                        ' cannot pick the other option while the ratio differs.
                        Radio筋かい変更無.Checked = True '壁倍率クリックをした場合は、筋かい有で無を選択できない
                        Radio筋かい変更無.Enabled = False
                        Radio筋かい変更有.Enabled = False
                    End If
                Else
                    ' When the stored ratio already equals the new one, both change radios stay
                    ' usable whatever column 10 holds.
                    Radio筋かい変更無.Enabled = True '壁倍率と仕様が変更されていない場合は筋かい無はクリックしても変更チェックが可能
                    Radio筋かい変更有.Enabled = True
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 30 Then '0.5
                    If RadioButton壁05.Checked = False Then Exit Sub
                    ' The 0.5 branch only marks the button. It does not touch the enabled state,
                    ' tooltips or checked state of the specification radios, so whatever an
                    ' earlier call left stays in place.
                    RadioButton壁05.FlatStyle = FlatStyle.Popup
                ElseIf CallByName(sender, ma.ml.kff(), CallType.Get) = 31 Then '1.0
                    If RadioButton壁10.Checked = False Then Exit Sub
                    RadioButton壁10.FlatStyle = FlatStyle.Popup
                    ' Number of specification radios enabled per ratio: 1.0 enables 2, 1.5 enables
                    ' 4, 2.0 and 2.5 enable 5, 3.0 enables 7, 3.5 enables 8, 4.0 enables 8, 4.5
                    ' enables 5 and 5.0 enables 8. Higher radios are disabled.
                    Radio壁仕様1.Enabled = True
                    Radio壁仕様2.Enabled = True
                    Radio壁仕様3.Enabled = False
                    Radio壁仕様4.Enabled = False
                    Radio壁仕様5.Enabled = False
                    Radio壁仕様6.Enabled = False
                    Radio壁仕様7.Enabled = False
                    Radio壁仕様8.Enabled = False
                    ' Tekkin9Chk only swaps which ma.ml string becomes the first radio's tooltip.
                    ' The radio's meaning in the mapping below stays the same.
                    If ma.mh.Tekkin9Chk = True Then
                        ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.khm) '軸組      トータルＮ１３　面材小＋筋交小
                    Else
                        ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.khn) '軸組      トータルＮ１３　面材大＋筋交小
                    End If
                    ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kho) '軸組      補助壁　面材なし
                    If maincad.Radio軸組工法.Checked = True And ma.mh.TutiKABEBairituChk = False Then
                        Group壁仕様.Visible = True
                        ' WorkStyle 35 always selects radio 1, whatever column 10 of the current
                        ' row holds. The same rule is repeated in every ratio branch.
                        If ma.mh.WorkStyle = 35 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 1 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 2 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 4 Then
                            Radio壁仕様2.Checked = True
                        Else
                            Radio壁仕様1.Checked = True
                        End If
                    Else
                        ' Radio 1 is still checked while the group is hidden, so a specification
                        ' is always selected after a ratio button is checked.
                        Radio壁仕様1.Checked = True
                    End If
                ElseIf CallByName(sender, ma.ml.kff(), CallType.Get) = 32 Then '1.5
                    ' Ratio 1.5 enables radios 1 to 4. Radio 2 carries the same kho tooltip that
                    ' ratio 1.0 uses for its radio 2.
                    If RadioButton壁15.Checked = False Then Exit Sub
                    RadioButton壁15.FlatStyle = FlatStyle.Popup
                    Radio壁仕様1.Enabled = True
                    Radio壁仕様2.Enabled = True
                    Radio壁仕様3.Enabled = True
                    Radio壁仕様4.Enabled = True
                    Radio壁仕様5.Enabled = False
                    Radio壁仕様6.Enabled = False
                    Radio壁仕様7.Enabled = False
                    Radio壁仕様8.Enabled = False
                    ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.khp) '軸組      面材小＋筋交小
                    ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kho) '軸組      補助壁　面材なし
                    ' TutinuriKABEChk decides whether radios 3 and 4 describe the first set of
                    ' tooltip strings or the second. Tekkin9Chk then chooses between two strings
                    ' for radio 3.
                    If ma.mh.TutinuriKABEChk = True Then
                        If ma.mh.Tekkin9Chk = True Then
                            ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khq) '軸組      面材小＋土塗
                        Else
                            ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khr) '軸組      面材大＋土塗
                        End If
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.khs) '軸組      土塗のみ
                    Else
                        If ma.mh.Tekkin9Chk = True Then
                            ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kht) '軸組      面材小＋筋交大
                        Else
                            ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khu) '軸組      面材大＋筋交大
                        End If
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.khv) '軸組      筋交大のみ
                    End If
                    If maincad.Radio軸組工法.Checked = True And ma.mh.TutiKABEBairituChk = False Then
                        Group壁仕様.Visible = True
                        If ma.mh.WorkStyle = 35 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 1 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 2 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 4 Then
                            Radio壁仕様2.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 5 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 6 Then
                            Radio壁仕様3.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 8 Then
                            Radio壁仕様4.Checked = True
                        Else
                            Radio壁仕様1.Checked = True
                        End If
                    Else
                        Radio壁仕様1.Checked = True
                    End If
                ElseIf CallByName(sender, ma.ml.kff(), CallType.Get) = 33 Then '2.0
                    ' Ratio 2.0 enables five radios. Here the kho tooltip sits on radio 3, and the
                    ' mapping below sends code 4 to that radio.
                    If RadioButton壁20.Checked = False Then Exit Sub
                    RadioButton壁20.FlatStyle = FlatStyle.Popup
                    Radio壁仕様1.Enabled = True
                    Radio壁仕様2.Enabled = True
                    Radio壁仕様3.Enabled = True
                    Radio壁仕様4.Enabled = True
                    Radio壁仕様5.Enabled = True
                    Radio壁仕様6.Enabled = False
                    Radio壁仕様7.Enabled = False
                    Radio壁仕様8.Enabled = False
                    ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.khw) '軸組      面材小＋筋交小＋筋交大
                    If ma.mh.Tekkin9Chk = True Then
                        ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.khx) '軸組      面材小×２	2010/6/3追加
                    Else
                        ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.khy) '軸組      面材大×２
                    End If
                    ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kho) '軸組      補助壁　面材なし
                    ' As in the 1.5 branch, TutinuriKABEChk swaps the strings on radios 4 and 5
                    ' while their positions in the mapping stay the same.
                    If ma.mh.TutinuriKABEChk = True Then
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.khz) '軸組      面材小＋筋交大＋土塗
                        ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.khs) '軸組      土塗のみ
                    Else
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kia) '軸組      面材小＋筋交大＋筋交大
                        ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.khv) '軸組      筋交大のみ
                    End If
                    If maincad.Radio軸組工法.Checked = True And ma.mh.TutiKABEBairituChk = False Then
                        Group壁仕様.Visible = True
                        If ma.mh.WorkStyle = 35 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 1 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 2 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 3 Then
                            Radio壁仕様2.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 4 Then
                            Radio壁仕様3.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 5 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 6 Then
                            Radio壁仕様4.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 8 Then
                            Radio壁仕様5.Checked = True
                        Else
                            Radio壁仕様1.Checked = True
                        End If
                    Else
                        Radio壁仕様1.Checked = True
                    End If
                ElseIf CallByName(sender, ma.ml.kff(), CallType.Get) = 34 Then '2.5
                    ' Ratio 2.5 puts the kho tooltip on radio 1 and adds the kih tooltip on radio
                    ' 5.
                    If RadioButton壁25.Checked = False Then Exit Sub
                    RadioButton壁25.FlatStyle = FlatStyle.Popup
                    Radio壁仕様1.Enabled = True
                    Radio壁仕様2.Enabled = True
                    Radio壁仕様3.Enabled = True
                    Radio壁仕様4.Enabled = True
                    Radio壁仕様5.Enabled = True
                    Radio壁仕様6.Enabled = False
                    Radio壁仕様7.Enabled = False
                    Radio壁仕様8.Enabled = False
                    ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kho) '軸組      補助壁　面材なし
                    If ma.mh.TutinuriKABEChk = True Then
                        ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kib) '軸組      筋交大+土塗
                        If ma.mh.Tekkin9Chk = True Then
                            ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kic) '軸組      面材小＋筋交大＋土塗
                        Else
                            ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kid) '軸組      面材大＋筋交大＋土塗
                        End If
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.khs) '軸組      土塗のみ
                    Else
                        ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kie) '軸組      筋交大＋筋交大
                        If ma.mh.Tekkin9Chk = True Then
                            ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kif) '軸組      面材小＋筋交大＋筋交大
                        Else
                            ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kig) '軸組      面材大＋筋交大＋筋交大
                        End If
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.khv) '軸組      筋交大のみ
                    End If
                    ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kih) '軸組      構造用合板
                    If maincad.Radio軸組工法.Checked = True And ma.mh.TutiKABEBairituChk = False Then
                        Group壁仕様.Visible = True
                        If ma.mh.WorkStyle = 35 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 4 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 5 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 6 Then
                            Radio壁仕様2.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 7 Then
                            Radio壁仕様3.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 8 Then
                            Radio壁仕様4.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 9 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 10 Then
                            Radio壁仕様5.Checked = True
                        Else
                            Radio壁仕様1.Checked = True
                        End If
                    Else
                        Radio壁仕様1.Checked = True
                    End If
                ElseIf CallByName(sender, ma.ml.kff(), CallType.Get) = 35 Then '3.0
                    ' Ratio 3.0 enables radios 1 to 7. Radio 5 gets the kik tooltip whether
                    ' TutinuriKABEChk is True or False.
                    If RadioButton壁30.Checked = False Then Exit Sub
                    RadioButton壁30.FlatStyle = FlatStyle.Popup
                    Radio壁仕様1.Enabled = True
                    Radio壁仕様2.Enabled = True
                    Radio壁仕様3.Enabled = True
                    Radio壁仕様4.Enabled = True
                    Radio壁仕様5.Enabled = True
                    Radio壁仕様6.Enabled = True
                    Radio壁仕様7.Enabled = True
                    Radio壁仕様8.Enabled = False
                    ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kii) '軸組      面材小＋筋交大×２
                    ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kij) '軸組      筋交大×３
                    ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kho) '軸組      補助壁　面材なし
                    If ma.mh.TutinuriKABEChk = True Then
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.khs) '軸組     土塗のみ
                        ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kik) '軸組     土塗＋筋交大
                        ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kil) '軸組     土塗＋土塗
                    Else
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.khv) '軸組     筋交のみ
                        ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kik) '軸組     筋交大＋筋交大
                        ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kim) '軸組     筋交大×３
                    End If
                    ToolTip1.SetToolTip(Radio壁仕様7, ma.ml.kih) '軸組      構造用合板
                    If maincad.Radio軸組工法.Checked = True And ma.mh.TutiKABEBairituChk = False Then
                        Group壁仕様.Visible = True
                        If ma.mh.WorkStyle = 35 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 1 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 2 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 3 Then
                            Radio壁仕様2.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 4 Then
                            Radio壁仕様3.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 8 Then
                            Radio壁仕様4.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 9 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 10 Then
                            Radio壁仕様5.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 12 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 13 Then
                            Radio壁仕様6.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 14 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 15 Then
                            Radio壁仕様7.Checked = True
                        Else
                            Radio壁仕様1.Checked = True
                        End If
                    Else
                        Radio壁仕様1.Checked = True
                    End If
                ElseIf CallByName(sender, ma.ml.kff(), CallType.Get) = 36 Then '3.5
                    If RadioButton壁35.Checked = False Then Exit Sub
                    RadioButton壁35.FlatStyle = FlatStyle.Popup
                    Radio壁仕様1.Enabled = True
                    Radio壁仕様2.Enabled = True
                    Radio壁仕様3.Enabled = True
                    Radio壁仕様4.Enabled = True
                    Radio壁仕様5.Enabled = True
                    Radio壁仕様6.Enabled = True
                    Radio壁仕様7.Enabled = True
                    Radio壁仕様8.Enabled = True
                    If ma.mh.TutinuriKABEChk = True Then
                        ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kin) '軸組     筋交大×２＋土塗
                        ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kio) '軸組     筋交×２＋土塗２
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khs) '軸組      土塗のみ
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kik) '軸組     土塗＋筋交大
                        ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kil) '軸組     土塗＋土塗
                        ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kih) '軸組      構造用合板
                        ToolTip1.SetToolTip(Radio壁仕様7, ma.ml.kip) '軸組     土塗＋筋交＋筋交  
                    Else
                        ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kiq) '軸組     筋交大×４
                        ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kir) '軸組     筋交大×２＋筋交小×２
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khv) '軸組      筋交のみ
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kik) '軸組     筋交大＋筋交大
                        ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kim) '軸組     筋交大×３
                        ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kih) '軸組      構造用合板
                        ToolTip1.SetToolTip(Radio壁仕様7, ma.ml.kis) '軸組     筋交＋筋交＋筋交  
                    End If
                    ToolTip1.SetToolTip(Radio壁仕様8, ma.ml.kho) '軸組      補助壁　面材なし
                    If maincad.Radio軸組工法.Checked = True And ma.mh.TutiKABEBairituChk = False Then
                        Group壁仕様.Visible = True
                        If ma.mh.WorkStyle = 35 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 5 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 6 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 7 Then
                            Radio壁仕様2.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 8 Then
                            Radio壁仕様3.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 9 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 10 Then
                            Radio壁仕様4.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 12 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 13 Then
                            Radio壁仕様5.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 14 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 15 Then
                            Radio壁仕様6.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 16 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 17 Then
                            Radio壁仕様7.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 4 Then
                            Radio壁仕様8.Checked = True
                        Else
                            Radio壁仕様1.Checked = True
                        End If
                    Else
                        Radio壁仕様1.Checked = True
                    End If
                ElseIf CallByName(sender, ma.ml.kff(), CallType.Get) = 37 Then '4.0
                    ' Ratio 4.0 also enables all eight radios. Radios 1, 2, 4 and 5 get the same
                    ' strings whatever TutinuriKABEChk holds.
                    If RadioButton壁40.Checked = False Then Exit Sub
                    RadioButton壁40.FlatStyle = FlatStyle.Popup
                    Radio壁仕様1.Enabled = True
                    Radio壁仕様2.Enabled = True
                    Radio壁仕様3.Enabled = True
                    Radio壁仕様4.Enabled = True
                    Radio壁仕様5.Enabled = True
                    Radio壁仕様6.Enabled = True
                    Radio壁仕様7.Enabled = True
                    Radio壁仕様8.Enabled = True
                    ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kit) '軸組      筋交大×４
                    ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kho) '軸組      補助壁　面材なし
                    If ma.mh.TutinuriKABEChk = True Then
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khs) '軸組      土塗のみ
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kih) '軸組      構造用合板
                        ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kiu) '軸組      構造用合板＋土塗
                        ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kil) '軸組      土塗＋土塗
                        ToolTip1.SetToolTip(Radio壁仕様7, ma.ml.kik) '軸組      筋交大＋筋交大
                        ToolTip1.SetToolTip(Radio壁仕様8, ma.ml.kip) '軸組     土塗＋筋交＋筋交  
                    Else
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khv) '軸組      筋交のみ
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kih) '軸組      構造用合板
                        ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kiu) '軸組      構造用合板＋土塗
                        ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kim) '軸組     筋交大×３
                        ToolTip1.SetToolTip(Radio壁仕様7, ma.ml.kik) '軸組     筋交大＋筋交大
                        ToolTip1.SetToolTip(Radio壁仕様8, ma.ml.kis) '軸組     筋交＋筋交＋筋交
                    End If
                    If maincad.Radio軸組工法.Checked = True And ma.mh.TutiKABEBairituChk = False Then
                        Group壁仕様.Visible = True
                        If ma.mh.WorkStyle = 35 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 3 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 4 Then
                            Radio壁仕様2.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 8 Then
                            Radio壁仕様3.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 9 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 10 Then
                            Radio壁仕様4.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 11 Then
                            Radio壁仕様5.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 12 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 13 Then
                            Radio壁仕様6.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 14 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 15 Then
                            Radio壁仕様7.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 16 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 17 Then
                            Radio壁仕様8.Checked = True
                        Else
                            Radio壁仕様1.Checked = True
                        End If
                    Else
                        Radio壁仕様1.Checked = True
                    End If
                ElseIf CallByName(sender, ma.ml.kff(), CallType.Get) = 38 Then '4.5
                    ' Ratio 4.5 enables only five radios, and every one of their tooltips depends
                    ' on TutinuriKABEChk.
                    If RadioButton壁45.Checked = False Then Exit Sub
                    RadioButton壁45.FlatStyle = FlatStyle.Popup
                    Radio壁仕様1.Enabled = True
                    Radio壁仕様2.Enabled = True
                    Radio壁仕様3.Enabled = True
                    Radio壁仕様4.Enabled = True
                    Radio壁仕様5.Enabled = True
                    Radio壁仕様6.Enabled = False
                    Radio壁仕様7.Enabled = False
                    Radio壁仕様8.Enabled = False
                    If ma.mh.TutinuriKABEChk = True Then
                        ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kiv) '軸組      土塗＋筋交＋筋交
                        ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.khs) '軸組      土塗のみ
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kik) '軸組     筋交大＋筋交大
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kiu) '軸組      構造用合板＋土塗
                        ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kil) '軸組      土塗＋土塗
                    Else
                        ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kiw) '軸組      筋交＋筋交＋筋交
                        ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.khv) '軸組      筋交のみ
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kik) '軸組     筋交大＋筋交大
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kiu) '軸組      構造用合板＋土塗
                        ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kim) '軸組     筋交大×３
                    End If
                    If maincad.Radio軸組工法.Checked = True And ma.mh.TutiKABEBairituChk = False Then
                        Group壁仕様.Visible = True
                        If ma.mh.WorkStyle = 35 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 7 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 8 Then
                            Radio壁仕様2.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 9 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 10 Then
                            Radio壁仕様3.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 11 Then
                            Radio壁仕様4.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 12 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 13 Then
                            Radio壁仕様5.Checked = True
                        Else
                            Radio壁仕様1.Checked = True
                        End If
                    Else
                        Radio壁仕様1.Checked = True
                    End If
                ElseIf CallByName(sender, ma.ml.kff(), CallType.Get) = 39 Then '5.0
                    ' Ratio 5.0 enables all eight radios. Radios 1, 2, 7 and 8 get fixed strings,
                    ' and radios 3 to 6 depend on TutinuriKABEChk.
                    If RadioButton壁50.Checked = False Then Exit Sub
                    RadioButton壁50.FlatStyle = FlatStyle.Popup
                    Radio壁仕様1.Enabled = True
                    Radio壁仕様2.Enabled = True
                    Radio壁仕様3.Enabled = True
                    Radio壁仕様4.Enabled = True
                    Radio壁仕様5.Enabled = True
                    Radio壁仕様6.Enabled = True
                    Radio壁仕様7.Enabled = True
                    Radio壁仕様8.Enabled = True
                    ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kix) '軸組      筋交大×4  筋交大×2＋土塗×2  
                    ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kiy) '軸組      筋交大×2＋土塗×2  
                    If ma.mh.TutinuriKABEChk = True Then
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khs) '軸組      土塗のみ
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kiz) '軸組      土塗＋筋交＋筋交
                        ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kiu) '軸組      構造用合板＋土塗
                        ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kip) '軸組      土塗＋筋交＋筋交
                    Else
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khv) '軸組      筋交のみ
                        ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kiz) '軸組      筋交＋筋交＋筋交
                        ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kiu) '軸組      構造用合板＋土塗
                        ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kis) '軸組     筋交＋筋交＋筋交
                    End If
                    ToolTip1.SetToolTip(Radio壁仕様7, ma.ml.kik) '軸組     筋交大＋筋交大 
                    ToolTip1.SetToolTip(Radio壁仕様8, ma.ml.kja) '軸組      筋交大×４  面材壁
                    If maincad.Radio軸組工法.Checked = True And ma.mh.TutiKABEBairituChk = False Then
                        Group壁仕様.Visible = True
                        If ma.mh.WorkStyle = 35 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 3 Then
                            Radio壁仕様1.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 4 Then
                            Radio壁仕様2.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 8 Then
                            Radio壁仕様3.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 9 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 10 Then
                            Radio壁仕様4.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 11 Then
                            Radio壁仕様5.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 12 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 13 Then
                            Radio壁仕様6.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 14 Or ma.mh.CadData(ma.mh.WWorkLine, 10) = 15 Then
                            Radio壁仕様7.Checked = True
                        ElseIf ma.mh.CadData(ma.mh.WWorkLine, 10) = 18 Then '面材壁指定有時（軸組、枠内）	枠外の時はここにはこない
                            Radio壁仕様8.Checked = True
                        Else
                            Radio壁仕様1.Checked = True
                        End If
                    Else
                        Radio壁仕様1.Checked = True
                    End If
                End If
            ' Value 40 is the special wall button. Unlike the ratio branches it has no Checked
            ' guard, so this branch runs in full for the button losing its check as well.
            Case 40
                '筋かい
                Group筋かい.Visible = True
                Label1.Visible = True
                TextBox1.Visible = True
                RadioButton特殊壁.Visible = True
                ma.mh.KabeColor = 20
                ' Brace settings are loaded from SutiNyurokuData only when WorkSentakuSyile is 1
                ' and WorkStyle is 35. In any other state the brace radios keep their previous
                ' choice.
                If ma.mh.WorkSentakuSyile = 1 And ma.mh.WorkStyle = 35 Then
                    ' SutiNyurokuData(15) values 0 to 6 each check one brace radio. Each test is
                    ' separate, so a value outside 0 to 6 checks none and leaves the current
                    ' choice in place.
                    If ma.mh.SutiNyurokuData(15) = 0 Then
                        Radio筋かい無.Checked = True
                    End If
                    If ma.mh.SutiNyurokuData(15) = 1 Then
                        Radio筋かい30.Checked = True
                    End If
                    If ma.mh.SutiNyurokuData(15) = 2 Then
                        Radio筋かい302.Checked = True
                    End If
                    If ma.mh.SutiNyurokuData(15) = 3 Then
                        Radio筋かい45.Checked = True
                    End If
                    If ma.mh.SutiNyurokuData(15) = 4 Then
                        Radio筋かい452.Checked = True
                    End If
                    If ma.mh.SutiNyurokuData(15) = 5 Then
                        Radio筋かい90.Checked = True
                    End If
                    If ma.mh.SutiNyurokuData(15) = 6 Then
                        Radio筋かい902.Checked = True
                    End If
                    ' The brace text comes from SutiNyurokuData(14), formatted with the pattern in
                    ' ma.ml.kfa. It is filled only under the same condition as the brace radios.
                    TextBox1.Text = Format(ma.mh.SutiNyurokuData(14), ma.ml.kfa)
                End If
                ' Without a Checked guard, this Popup is set on both the gaining and the losing
                ' call. Whichever call runs last decides the button's final style.
                RadioButton特殊壁.FlatStyle = FlatStyle.Popup
            ' Special walls A to T, also without a Checked guard. 基準線名称右下 gets the zero-based index:
            ' 41 gives 0 for A, 60 gives 19 for T. Brace buttons are still set from
            ' SutiNyurokuData(15) here even though Group筋かい stays hidden on this path.
            Case 41 To 60
                '梁・その他
                基準線名称右下 = CallByName(sender, ma.ml.kff(), CallType.Get) - 41
                ' Specials A to T share colour index 20 with the special wall, so KabeColor cannot
                ' tell these buttons apart; 基準線名称右下 does.
                ma.mh.KabeColor = 20
                If ma.mh.WorkSentakuSyile = 1 And ma.mh.WorkStyle = 35 Then
                    If ma.mh.SutiNyurokuData(15) = 0 Then
                        Radio筋かい無.Checked = True
                    End If
                    If ma.mh.SutiNyurokuData(15) = 1 Then
                        Radio筋かい30.Checked = True
                    End If
                    If ma.mh.SutiNyurokuData(15) = 2 Then
                        Radio筋かい302.Checked = True
                    End If
                    If ma.mh.SutiNyurokuData(15) = 3 Then
                        Radio筋かい45.Checked = True
                    End If
                    If ma.mh.SutiNyurokuData(15) = 4 Then
                        Radio筋かい452.Checked = True
                    End If
                    If ma.mh.SutiNyurokuData(15) = 5 Then
                        Radio筋かい90.Checked = True
                    End If
                    If ma.mh.SutiNyurokuData(15) = 6 Then
                        Radio筋かい902.Checked = True
                    End If
                End If
                ' Each value from 41 to 60 matches exactly one of these tests, so exactly one of
                ' buttons A to T gets Popup: 41 marks A, 50 marks J, 60 marks T.
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 41 Then
                    RadioButton特殊A.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 42 Then
                    RadioButton特殊B.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 43 Then
                    RadioButton特殊C.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 44 Then
                    RadioButton特殊D.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 45 Then
                    RadioButton特殊E.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 46 Then
                    RadioButton特殊F.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 47 Then
                    RadioButton特殊G.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 48 Then
                    RadioButton特殊H.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 49 Then
                    RadioButton特殊I.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 50 Then
                    RadioButton特殊J.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 51 Then
                    RadioButton特殊K.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 52 Then
                    RadioButton特殊L.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 53 Then
                    RadioButton特殊M.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 54 Then
                    RadioButton特殊N.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 55 Then
                    RadioButton特殊O.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 56 Then
                    RadioButton特殊P.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 57 Then
                    RadioButton特殊Q.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 58 Then
                    RadioButton特殊R.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 59 Then
                    RadioButton特殊S.FlatStyle = FlatStyle.Popup
                End If
                If CallByName(sender, ma.ml.kff(), CallType.Get) = 60 Then
                    RadioButton特殊T.FlatStyle = FlatStyle.Popup
                End If
        End Select
        '*****************軸組壁仕様************************

        ma.mh.SutiNyurokuData(5) = CallByName(sender, ma.ml.kff(), CallType.Get) - 30
        ' Codes below 10 are ratio buttons. Which list routine fills ListBox8 depends on
        ' TutiKABEBairituChk and on whether maincad.Radio軸組工法 is checked.
        If ma.mh.SutiNyurokuData(5) < 10 Then
            If ma.mh.TutiKABEBairituChk = False Then
                If maincad.Radio軸組工法.Checked = True Then
                    壁仕様リスト表示() '筋交数のチェックの為、指摘をしない
                Else
                    ' When maincad.Radio軸組工法 is not checked, WakuKabeSiyoHyoji fills the list
                    ' instead of 壁仕様リスト表示.
                    WakuKabeSiyoHyoji()
                End If
            Else
                ' With TutiKABEBairituChk True, no specification list is shown for any ratio. The
                ' list is emptied and hidden.
                ListBox8.Items.Clear()
                ListBox8.Visible = False
            End If
        ElseIf ma.mh.SutiNyurokuData(5) = 10 Then
            ListBox8.Items.Clear()
            ListBox8.Visible = False
        Else
            ' Every code above 10 comes here. Special buttons A to T give 11 to 30, and any value
            ' above 60 from a sender would also land here.
            KabeSiyoHyoji()
        End If
        '**************************************************

    End Sub
End Class
