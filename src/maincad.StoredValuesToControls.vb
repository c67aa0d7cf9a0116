' Loads stored design values back into the form's controls. Ｔ壁率比面積 rebuilds the wall-ratio area of
' each storey and side from the shared area arrays. It loads each area into its NumericUpDown with
' a window of plus or minus 0.1 and mirrors it into MaxKaberituMenseki. When the first-storey
' group is disabled, it instead restores the snow radios, the floor-weight colours and the
' direct-entry note, then runs the wall overlap check. The shared ValueChanged handler keeps
' MaxKaberituMenseki in step with each edit, tints edited controls and sets CheckＤＦ壁率比面積 when any
' active storey's value differs from its label. Kaidate decides the storeys touched: 0 gives one,
' 1 gives two, any other value three.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows 1 to 3 of 壁率壁面積 are storeys and columns 0 to 3 are sides, fed as 0 to 左, 1 to 右, 2 to 下
    ''' and 3 to 上; row 0 is never read.
    ''' </summary>
    Private Sub Ｔ壁率比面積()
        Dim C1 As Integer = 0
        Dim C2 As Integer = 0
        Dim 壁率壁面積(3, 3) As Single
        ' The flag is cleared first, but each Value assignment below can raise the ValueChanged
        ' handler, which sets the flag again from the label comparison.
        CheckＤＦ壁率比面積.Checked = False
        ' With the group disabled no wall-ratio control is loaded. Ｔ確定多雪区域 runs before Ｔ積雪深
        ' because the depth step reads the heavy-snow radio that the first one sets.
        If Group壁率比面積１階.Enabled = False Then
            Ｔ確定多雪区域()
            Ｔ積雪深()
            Ｔ床重量()
            Ｔ備考()
            Ｔ重ねチェック()
            Exit Sub
        End If
        ' Only storeys 1 to Kaidate+1 are summed, and higher rows stay 0. JusokuChk True takes
        ' TakakuMenseki as the base, otherwise JusokuTakakuMenseki; the two other terms are the
        ' same in both cases.
        For C1 = 1 To Kaidate + 1
            For C2 = 0 To 3
                If JusokuChk = True Then
                    壁率壁面積(C1, C2) = TakakuMenseki(C1, C2) + JusikuKoyaMenseki(C1, C2) + JusikuBalMenseki(C1, C2)
                Else
                    壁率壁面積(C1, C2) = JusokuTakakuMenseki(C1, C2) + JusikuKoyaMenseki(C1, C2) + JusikuBalMenseki(C1, C2)
                End If
            Next
        Next C1
        ' Storey 1 also gets rows 2 and 3 of JusikuKoyaMensekiTA1, each truncated to two decimals.
        ' For example, 2.345 becomes 234.5, Fix gives 234, and dividing by 100 gives 2.34. Fix
        ' truncates toward zero, so negatives are cut the same way.
        For C2 = 0 To 3
            壁率壁面積(1, C2) = 壁率壁面積(1, C2) + Fix(JusikuKoyaMensekiTA1(2, C2) * 100) / 100 + Fix(JusikuKoyaMensekiTA1(3, C2) * 100) / 100
        Next C2
        ' All four are re-enabled first, so a control disabled on an earlier load comes back once
        ' its area is positive; an area of 0 or below leaves it disabled.
        Numeric１階壁率面積上.Enabled = True
        Numeric１階壁率面積下.Enabled = True
        Numeric１階壁率面積左.Enabled = True
        Numeric１階壁率面積右.Enabled = True
        If 壁率壁面積(1, 3) > 0 Then
        Else
            Numeric１階壁率面積上.Enabled = False
        End If
        If 壁率壁面積(1, 2) > 0 Then
        Else
            Numeric１階壁率面積下.Enabled = False
        End If
        If 壁率壁面積(1, 0) > 0 Then
        Else
            Numeric１階壁率面積左.Enabled = False
        End If
        If 壁率壁面積(1, 1) > 0 Then
        Else
            Numeric１階壁率面積右.Enabled = False
        End If
        ' Each control may move only 0.1 either side of the computed area; an area of 12.34 gives
        ' a range of 12.24 to 12.44. Minimum goes in before Maximum, and NumericUpDown raises
        ' Maximum itself when a new Minimum passes it.
        Numeric１階壁率面積上.Minimum = 壁率壁面積(1, 3) - 0.1
        Numeric１階壁率面積下.Minimum = 壁率壁面積(1, 2) - 0.1
        Numeric１階壁率面積左.Minimum = 壁率壁面積(1, 0) - 0.1
        Numeric１階壁率面積右.Minimum = 壁率壁面積(1, 1) - 0.1
        Numeric１階壁率面積上.Maximum = 壁率壁面積(1, 3) + 0.1
        Numeric１階壁率面積下.Maximum = 壁率壁面積(1, 2) + 0.1
        Numeric１階壁率面積左.Maximum = 壁率壁面積(1, 0) + 0.1
        Numeric１階壁率面積右.Maximum = 壁率壁面積(1, 1) + 0.1
        ' Setting Value raises ValueChanged when it differs from the old value, which runs the
        ' handler below for this control.
        Numeric１階壁率面積上.Value = 壁率壁面積(1, 3)
        Numeric１階壁率面積下.Value = 壁率壁面積(1, 2)
        Numeric１階壁率面積左.Value = 壁率壁面積(1, 0)
        Numeric１階壁率面積右.Value = 壁率壁面積(1, 1)
        ' Written directly because the handler leaves MaxKaberituMenseki alone while
        ' KaberituSiyoChk is True, and does not run at all when Value is unchanged.
        MaxKaberituMenseki(1, 3) = 壁率壁面積(1, 3)
        MaxKaberituMenseki(1, 2) = 壁率壁面積(1, 2)
        MaxKaberituMenseki(1, 0) = 壁率壁面積(1, 0)
        MaxKaberituMenseki(1, 1) = 壁率壁面積(1, 1)
        ' A one-storey building stops here, leaving the storey 2 and 3 controls as they were.
        If Kaidate = 0 Then Exit Sub
        ' Storey 2 adds only row 3 of JusikuKoyaMensekiTA2, truncated to two decimals as for
        ' storey 1.
        For C2 = 0 To 3
            壁率壁面積(2, C2) = 壁率壁面積(2, C2) + Fix(JusikuKoyaMensekiTA2(3, C2) * 100) / 100
        Next C2
        Numeric２階壁率面積上.Enabled = True
        Numeric２階壁率面積下.Enabled = True
        Numeric２階壁率面積左.Enabled = True
        Numeric２階壁率面積右.Enabled = True
        If 壁率壁面積(2, 3) > 0 Then
        Else
            Numeric２階壁率面積上.Enabled = False
        End If
        If 壁率壁面積(2, 2) > 0 Then
        Else
            Numeric２階壁率面積下.Enabled = False
        End If
        If 壁率壁面積(2, 0) > 0 Then
        Else
            Numeric２階壁率面積左.Enabled = False
        End If
        If 壁率壁面積(2, 1) > 0 Then
        Else
            Numeric２階壁率面積右.Enabled = False
        End If
        Numeric２階壁率面積上.Minimum = 壁率壁面積(2, 3) - 0.1
        Numeric２階壁率面積下.Minimum = 壁率壁面積(2, 2) - 0.1
        Numeric２階壁率面積左.Minimum = 壁率壁面積(2, 0) - 0.1
        Numeric２階壁率面積右.Minimum = 壁率壁面積(2, 1) - 0.1
        Numeric２階壁率面積上.Maximum = 壁率壁面積(2, 3) + 0.1
        Numeric２階壁率面積下.Maximum = 壁率壁面積(2, 2) + 0.1
        Numeric２階壁率面積左.Maximum = 壁率壁面積(2, 0) + 0.1
        Numeric２階壁率面積右.Maximum = 壁率壁面積(2, 1) + 0.1
        Numeric２階壁率面積上.Value = 壁率壁面積(2, 3)
        Numeric２階壁率面積下.Value = 壁率壁面積(2, 2)
        Numeric２階壁率面積左.Value = 壁率壁面積(2, 0)
        Numeric２階壁率面積右.Value = 壁率壁面積(2, 1)
        MaxKaberituMenseki(2, 3) = 壁率壁面積(2, 3)
        MaxKaberituMenseki(2, 2) = 壁率壁面積(2, 2)
        MaxKaberituMenseki(2, 0) = 壁率壁面積(2, 0)
        MaxKaberituMenseki(2, 1) = 壁率壁面積(2, 1)
        ' A two-storey building stops here. Storey 3 has no extra term and uses the loop sums
        ' unchanged.
        If Kaidate = 1 Then Exit Sub
        Numeric３階壁率面積上.Enabled = True
        Numeric３階壁率面積下.Enabled = True
        Numeric３階壁率面積左.Enabled = True
        Numeric３階壁率面積右.Enabled = True
        If 壁率壁面積(3, 3) > 0 Then
        Else
            Numeric３階壁率面積上.Enabled = False
        End If
        If 壁率壁面積(3, 2) > 0 Then
        Else
            Numeric３階壁率面積下.Enabled = False
        End If
        If 壁率壁面積(3, 0) > 0 Then
        Else
            Numeric３階壁率面積左.Enabled = False
        End If
        If 壁率壁面積(3, 1) > 0 Then
        Else
            Numeric３階壁率面積右.Enabled = False
        End If
        Numeric３階壁率面積上.Minimum = 壁率壁面積(3, 3) - 0.1
        Numeric３階壁率面積下.Minimum = 壁率壁面積(3, 2) - 0.1
        Numeric３階壁率面積左.Minimum = 壁率壁面積(3, 0) - 0.1
        Numeric３階壁率面積右.Minimum = 壁率壁面積(3, 1) - 0.1
        Numeric３階壁率面積上.Maximum = 壁率壁面積(3, 3) + 0.1
        Numeric３階壁率面積下.Maximum = 壁率壁面積(3, 2) + 0.1
        Numeric３階壁率面積左.Maximum = 壁率壁面積(3, 0) + 0.1
        Numeric３階壁率面積右.Maximum = 壁率壁面積(3, 1) + 0.1
        Numeric３階壁率面積上.Value = 壁率壁面積(3, 3)
        Numeric３階壁率面積下.Value = 壁率壁面積(3, 2)
        Numeric３階壁率面積左.Value = 壁率壁面積(3, 0)
        Numeric３階壁率面積右.Value = 壁率壁面積(3, 1)
        MaxKaberituMenseki(3, 3) = 壁率壁面積(3, 3)
        MaxKaberituMenseki(3, 2) = 壁率壁面積(3, 2)
        MaxKaberituMenseki(3, 0) = 壁率壁面積(3, 0)
        MaxKaberituMenseki(3, 1) = 壁率壁面積(3, 1)
    End Sub

    ''' <summary>
    ''' Shows the heavy-snow-area choice held in WTasetuTiku on its radios: 1 general, 2 heavy
    ''' snow, the mapping Radio積雪区域_CheckedChanged writes. That handler then sets the colours
    ''' and the dependent groups. Any other value leaves the radios as they are.
    ''' </summary>
    Private Sub Ｔ確定多雪区域()
        If ma.mh.WTasetuTiku = 1 Then Radio積雪一般.Checked = True
        If ma.mh.WTasetuTiku = 2 Then Radio積雪多雪.Checked = True
    End Sub

    ''' <summary>
    ''' Shows the snow depth held in WSekisetuHukasa on the depth radios while heavy snow is chosen,
    ''' as Radio積雪区域_CheckedChanged does: only 1, 1.5 and 2 map to a radio.
    ''' </summary>
    Private Sub Ｔ積雪深()
        If Radio積雪多雪.Checked = False Then Exit Sub
        If ma.mh.WSekisetuHukasa = 1 Then Radio積雪10.Checked = True
        If ma.mh.WSekisetuHukasa = 1.5 Then Radio積雪15.Checked = True
        If ma.mh.WSekisetuHukasa = 2 Then Radio積雪20.Checked = True
    End Sub

    ''' <summary>
    ''' Marks the floor-weight groups of storeys 1 to 3 as Check未計算_CheckedChanged does: while it
    ''' is checked, a group whose adopted weight reads 0 gets the pale green and the others the
    ''' control colour; while it is clear, all three get the control colour.
    ''' </summary>
    Private Sub Ｔ床重量()
        ' The two arrays are parallel: index i pairs storey i+1's adopted-weight box with its
        ' group.
        Dim t() As TextBox = {Text床採用重量1, Text床採用重量2, Text床採用重量3}
        Dim g() As GroupBox = {Group床重量1, Group床重量2, Group床重量3}
        Dim i As Integer
        For i = 0 To 2
            ' Val reads empty or non-numeric text as 0, so a blank weight box also turns its group
            ' green.
            If Check未計算.Checked And Val(t(i).Text) = 0 Then
                g(i).BackColor = Color.FromArgb(230, 255, 230)
            Else
                g(i).BackColor = Color.FromKnownColor(KnownColor.Control)
            End If
        Next i
    End Sub

    ''' <summary>
    ''' The note on the direct-entry flag of the wall-ratio areas: its colour and caption follow
    ''' TyokuKaberituMensekiChk as CheckＤＦ壁率比面積_CheckedChanged sets them.
    ''' </summary>
    Private Sub Ｔ備考()
        If ma.mh.TyokuKaberituMensekiChk = True Then
            CheckＤＦ壁率比面積.BackColor = Color.FromArgb(192, 255, 255)
            CheckＤＦ壁率比面積.Text = ma.ml.ool
        Else
            CheckＤＦ壁率比面積.BackColor = Color.FromKnownColor(KnownColor.Control)
            CheckＤＦ壁率比面積.Text = ma.ml.oom
        End If
    End Sub

    ''' <summary>
    ''' Overlap check of the walls, as 壁重複整理 runs it: KabeSeiri11 fills the split code in
    ''' column 12 that KabeSeiri12 compares, and KabeSeiri12 warns about the first overlap found.
    ''' </summary>
    Private Sub Ｔ重ねチェック()
        mh.KabeSeiri11()
        mh.KabeSeiri12()
    End Sub

    ''' <summary>
    ''' One handler serves all twelve area controls. The sender's AccessibleName tells them apart: 1
    ''' to 4 are storey 1, 5 to 8 storey 2 and 9 to 12 storey 3, each in the order 上, 下, 左, 右.
    ''' </summary>
    Private Sub Numeric１階壁率面積上_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    Numeric１階壁率面積上.ValueChanged,
    Numeric１階壁率面積下.ValueChanged,
    Numeric１階壁率面積左.ValueChanged,
    Numeric１階壁率面積右.ValueChanged,
    Numeric２階壁率面積上.ValueChanged,
    Numeric２階壁率面積下.ValueChanged,
    Numeric２階壁率面積左.ValueChanged,
    Numeric２階壁率面積右.ValueChanged,
    Numeric３階壁率面積上.ValueChanged,
    Numeric３階壁率面積下.ValueChanged,
    Numeric３階壁率面積左.ValueChanged,
    Numeric３階壁率面積右.ValueChanged
        ' While KaberituSiyoChk is True, an edit changes neither MaxKaberituMenseki, nor the
        ' colours, nor the flag, nor the focus.
        If KaberituSiyoChk = True Then Exit Sub
        ' sender is Object, so AccessibleName is read late-bound, and each comparison with 1 to 12
        ' converts that string to a number. A name matching none of them skips to the flag check.
        Dim 数値 As Object = sender.AccessibleName
        If 数値 = 1 Then                                                                          '１階壁率面積許容上
            MaxKaberituMenseki(1, 3) = Numeric１階壁率面積上.Value
            ' Each branch stores the edited value for its storey and side, then compares it with
            ' the label beside it. Pale cyan marks a value that no longer equals the label, and
            ' white marks a match.
            If Val(Numeric１階壁率面積上.Value) <> Val(Label１階壁率面積上.Text) Then
                Numeric１階壁率面積上.BackColor = Color.FromArgb(192, 255, 255)
            Else
                Numeric１階壁率面積上.BackColor = Color.White
            End If

        ElseIf 数値 = 2 Then                                                                          '１階壁率面積許容下
            MaxKaberituMenseki(1, 2) = Numeric１階壁率面積下.Value
            If Val(Numeric１階壁率面積下.Value) <> Val(Label１階壁率面積下.Text) Then
                Numeric１階壁率面積下.BackColor = Color.FromArgb(192, 255, 255)
            Else
                Numeric１階壁率面積下.BackColor = Color.White
            End If

        ElseIf 数値 = 3 Then                                                                          '１階壁率面積許容左
            MaxKaberituMenseki(1, 0) = Numeric１階壁率面積左.Value
            If Val(Numeric１階壁率面積左.Value) <> Val(Label１階壁率面積左.Text) Then
                Numeric１階壁率面積左.BackColor = Color.FromArgb(192, 255, 255)
            Else
                Numeric１階壁率面積左.BackColor = Color.White
            End If

        ElseIf 数値 = 4 Then                                                                          '１階壁率面積許容右
            MaxKaberituMenseki(1, 1) = Numeric１階壁率面積右.Value
            If Val(Numeric１階壁率面積右.Value) <> Val(Label１階壁率面積右.Text) Then
                Numeric１階壁率面積右.BackColor = Color.FromArgb(192, 255, 255)
            Else
                Numeric１階壁率面積右.BackColor = Color.White
            End If

        ElseIf 数値 = 5 Then                                                                          '２階壁率面積許容上
            MaxKaberituMenseki(2, 3) = Numeric２階壁率面積上.Value
            If Val(Numeric２階壁率面積上.Value) <> Val(Label２階壁率面積上.Text) Then
                Numeric２階壁率面積上.BackColor = Color.FromArgb(192, 255, 255)
            Else
                Numeric２階壁率面積上.BackColor = Color.White
            End If

        ElseIf 数値 = 6 Then                                                                          '２階壁率面積許容下
            MaxKaberituMenseki(2, 2) = Numeric２階壁率面積下.Value
            If Val(Numeric２階壁率面積下.Value) <> Val(Label２階壁率面積下.Text) Then
                Numeric２階壁率面積下.BackColor = Color.FromArgb(192, 255, 255)
            Else
                Numeric２階壁率面積下.BackColor = Color.White
            End If

        ElseIf 数値 = 7 Then                                                                          '２階壁率面積許容左
            MaxKaberituMenseki(2, 0) = Numeric２階壁率面積左.Value
            If Val(Numeric２階壁率面積左.Value) <> Val(Label２階壁率面積左.Text) Then
                Numeric２階壁率面積左.BackColor = Color.FromArgb(192, 255, 255)
            Else
                Numeric２階壁率面積左.BackColor = Color.White
            End If

        ElseIf 数値 = 8 Then                                                                          '２階壁率面積許容右
            MaxKaberituMenseki(2, 1) = Numeric２階壁率面積右.Value
            If Val(Numeric２階壁率面積右.Value) <> Val(Label２階壁率面積右.Text) Then
                Numeric２階壁率面積右.BackColor = Color.FromArgb(192, 255, 255)
            Else
                Numeric２階壁率面積右.BackColor = Color.White
            End If

        ElseIf 数値 = 9 Then                                                                          '３階壁率面積許容上
            MaxKaberituMenseki(3, 3) = Numeric３階壁率面積上.Value
            If Val(Numeric３階壁率面積上.Value) <> Val(Label３階壁率面積上.Text) Then
                Numeric３階壁率面積上.BackColor = Color.FromArgb(192, 255, 255)
            Else
                Numeric３階壁率面積上.BackColor = Color.White
            End If

        ElseIf 数値 = 10 Then                                                                          '３階壁率面積許容下
            MaxKaberituMenseki(3, 2) = Numeric３階壁率面積下.Value
            If Val(Numeric３階壁率面積下.Value) <> Val(Label３階壁率面積下.Text) Then
                Numeric３階壁率面積下.BackColor = Color.FromArgb(192, 255, 255)
            Else
                Numeric３階壁率面積下.BackColor = Color.White
            End If

        ElseIf 数値 = 11 Then                                                                          '３階壁率面積許容左
            MaxKaberituMenseki(3, 0) = Numeric３階壁率面積左.Value
            If Val(Numeric３階壁率面積左.Value) <> Val(Label３階壁率面積左.Text) Then
                Numeric３階壁率面積左.BackColor = Color.FromArgb(192, 255, 255)
            Else
                Numeric３階壁率面積左.BackColor = Color.White
            End If

        ElseIf 数値 = 12 Then                                                                          '３階壁率面積許容右
            MaxKaberituMenseki(3, 1) = Numeric３階壁率面積右.Value
            If Val(Numeric３階壁率面積右.Value) <> Val(Label３階壁率面積右.Text) Then
                Numeric３階壁率面積右.BackColor = Color.FromArgb(192, 255, 255)
            Else
                Numeric３階壁率面積右.BackColor = Color.White
            End If
        End If
        ' The chain checks storeys in order and sets the flag on the first control that differs
        ' from its label. The flag is cleared only when all four sides of every active storey
        ' match, so Kaidate 0 checks storey 1 alone and Kaidate 1 checks storeys 1 and 2.
        If Val(Numeric１階壁率面積上.Value) <> Val(Label１階壁率面積上.Text) Then
            CheckＤＦ壁率比面積.Checked = True
        Else
            If Val(Numeric１階壁率面積下.Value) <> Val(Label１階壁率面積下.Text) Then
                CheckＤＦ壁率比面積.Checked = True
            Else
                If Val(Numeric１階壁率面積左.Value) <> Val(Label１階壁率面積左.Text) Then
                    CheckＤＦ壁率比面積.Checked = True
                Else
                    If Val(Numeric１階壁率面積右.Value) <> Val(Label１階壁率面積右.Text) Then
                        CheckＤＦ壁率比面積.Checked = True
                    Else
                        If Kaidate = 0 Then
                            CheckＤＦ壁率比面積.Checked = False
                        Else
                            If Val(Numeric２階壁率面積上.Value) <> Val(Label２階壁率面積上.Text) Then
                                CheckＤＦ壁率比面積.Checked = True
                            Else
                                If Val(Numeric２階壁率面積下.Value) <> Val(Label２階壁率面積下.Text) Then
                                    CheckＤＦ壁率比面積.Checked = True
                                Else
                                    If Val(Numeric２階壁率面積左.Value) <> Val(Label２階壁率面積左.Text) Then
                                        CheckＤＦ壁率比面積.Checked = True
                                    Else
                                        If Val(Numeric２階壁率面積右.Value) <> Val(Label２階壁率面積右.Text) Then
                                            CheckＤＦ壁率比面積.Checked = True
                                        Else
                                            If Kaidate = 1 Then
                                                CheckＤＦ壁率比面積.Checked = False
                                            Else
                                                If Val(Numeric３階壁率面積上.Value) <> Val(Label３階壁率面積上.Text) Then
                                                    CheckＤＦ壁率比面積.Checked = True
                                                Else
                                                    If Val(Numeric３階壁率面積下.Value) <> Val(Label３階壁率面積下.Text) Then
                                                        CheckＤＦ壁率比面積.Checked = True
                                                    Else
                                                        If Val(Numeric３階壁率面積左.Value) <> Val(Label３階壁率面積左.Text) Then
                                                            CheckＤＦ壁率比面積.Checked = True
                                                        Else
                                                            If Val(Numeric３階壁率面積右.Value) <> Val(Label３階壁率面積右.Text) Then
                                                                CheckＤＦ壁率比面積.Checked = True
                                                            Else
                                                                CheckＤＦ壁率比面積.Checked = False
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Focus goes to the flag after every edit that passes the KaberituSiyoChk test, including
        ' edits raised by the Value assignments in Ｔ壁率比面積.
        CheckＤＦ壁率比面積.Focus()
    End Sub

End Class
