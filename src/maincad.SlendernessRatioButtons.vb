' Computes column slenderness figures for one storey (Kaidate 0) or two (Kaidate 1) and handles
' the check boxes tied to them. Three button handlers read spans and section sizes from text boxes
' and stop with a message box on missing or undersized input. They write the span divided by d/√12
' (the radius of gyration of a square section of side d), rounded up, and span over d into labels.
' The check-box handlers change captions and visibility. The first also recalculates floor areas
' unless Saisyo1Chk or the 見上見下更新中 flag makes it stop early.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, Check見上見下_CheckedChanged still updates its own colour and captions but returns
    ''' before any recalculation or message.
    ''' </summary>
    Private 見上見下更新中 As Boolean

    ''' <summary>
    ''' Caption and colour are set before either early exit, so the check box always shows its
    ''' current state even while recalculation is suppressed.
    ''' </summary>
    Private Sub Check見上見下_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Check見上見下.CheckedChanged
        If Check見上見下.Checked = True Then
            Check見上見下.BackColor = Color.FromArgb(192, 255, 255)
            Check見上見下.Text = ma.ml.nbr()
            Label354.Text = ma.ml.nbs()
        Else
            Check見上見下.BackColor = Color.FromKnownColor(KnownColor.Control)
            Check見上見下.Text = ma.ml.nbt()
            Label354.Text = ma.ml.nbu()
        End If

        ' While Saisyo1Chk is True the handler stops after the caption update, leaving floor areas
        ' and the 地震 labels untouched.
        If ma.mh.Saisyo1Chk = True Then
            Exit Sub
        End If

        If 見上見下更新中 = True Then
            Exit Sub
        End If

        ' CheckＤＦ床面積 is cleared before CalcYukaMensekiPerStorey and RecalcSinseiMenseki run, so they see it unchecked.
        CheckＤＦ床面積.Checked = False
        CalcYukaMensekiPerStorey()
        RecalcSinseiMenseki()

        ' Only four cases are told apart. KeisanHoho 12 with 建物重量選択3Chk 2 warns and hides all
        ' twelve Label早見表要素 labels, 12 with 1 only warns, 12 with 3 does nothing, and 11 warns.
        ' Any other KeisanHoho goes straight on to the label clearing.
        If ma.mh.KeisanHoho = 12 And ma.mh.建物重量選択3Chk = 2 Then
            MessageBox.Show(ma.ml.nbv(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Label早見表要素.Visible = False
            Label早見表要素2.Visible = False
            Label早見表要素3.Visible = False
            Label早見表要素4.Visible = False
            Label早見表要素5.Visible = False
            Label早見表要素6.Visible = False
            Label早見表要素7.Visible = False
            Label早見表要素8.Visible = False
            Label早見表要素9.Visible = False
            Label早見表要素10.Visible = False
            Label早見表要素11.Visible = False
            Label早見表要素12.Visible = False
        ElseIf ma.mh.KeisanHoho = 12 And ma.mh.建物重量選択3Chk = 1 Then
            MessageBox.Show(ma.ml.nbw(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        ElseIf ma.mh.KeisanHoho = 12 And ma.mh.建物重量選択3Chk = 3 Then
        ElseIf ma.mh.KeisanHoho = 11 Then
            MessageBox.Show(ma.ml.nbx(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

        ' Reached on every path past the two guards, so earlier 地震 results are blanked whenever
        ' the areas have been recalculated.
        Label地震１階.Text = ""
        Label地震２階.Text = ""
        Label地震３階.Text = ""
    End Sub

    Private Sub Button特殊壁仕様一括_Click(sender As System.Object, e As System.EventArgs) Handles Button特殊壁仕様一括.Click
        ' Button1 is the default, so pressing Enter answers Yes; TokusyuKabeSeiri runs only on a
        ' Yes.
        If MessageBox.Show(ma.ml.nbq(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            ma.mh.TokusyuKabeSeiri()
        End If
    End Sub

    ''' <summary>
    ''' Handles one storey (Kaidate 0) or two (Kaidate 1); for any other Kaidate it only clears the
    ''' result labels. Val turns blank or non-numeric text into 0, which is how the zero checks
    ''' below catch empty boxes.
    ''' </summary>
    Private Sub Button早見表有効細長比_Click(sender As System.Object, e As System.EventArgs) Handles Button早見表有効細長比.Click
        Dim 横架材間 As Single = 0
        Dim 柱小径 As Single = 0
        Dim 有効細長比 As Single = 0
        Dim 二次半径, 小径比率 As Single
        Dim 要素文字1 As String = ""
        Dim 要素文字2 As String = ""

        ' Results are cleared before validation, so rejected input leaves the labels blank instead
        ' of showing figures from an earlier click.
        Label早見１階有効細.Text = ""
        Label早見１階横架材.Text = ""
        Label早見２階有効細.Text = ""
        Label早見２階横架材.Text = ""
        Label早見１階二次半径.Text = ""
        Label早見２階二次半径.Text = ""
        Label早見１階柱小径比率.Text = ""
        Label早見２階柱小径比率.Text = ""

        If ma.mh.Kaidate = 0 Then
            ' A zero size clears both size boxes, not just the 1階 one, before leaving.
            If Val(Text早見１階柱小径.Text) = 0 Then
                MessageBox.Show(ma.ml.nax(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Text早見１階柱小径.Text = ""
                Text早見２階柱小径.Text = ""
                Exit Sub
            End If
            If Val(Text階高平家.Text) = 0 Then
                MessageBox.Show(ma.ml.nbj(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            要素文字1 = Label早見表要素7.Text
            要素文字1 = Mid(要素文字1, InStr(要素文字1, ma.ml.nbk()) + 3)
            要素文字1 = Trim(Strings.Left(要素文字1, InStr(要素文字1, ma.ml.nbl()) - 1))

            ' The minimum size is cut from Label早見表要素7, starting three characters past the start
            ' of ma.ml.nbk() and ending just before ma.ml.nbl(), then trimmed and read with Val.
            ' The label must contain ma.ml.nbl() there, or Left gets a length of -1 and throws. A
            ' size below that minimum stops the calculation.
            If Val(Text早見１階柱小径.Text) < Val(要素文字1) Then
                MessageBox.Show(ma.ml.nbm(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            横架材間 = CSng(Val(Text横架平家.Text))
            柱小径 = CSng(Val(Text早見１階柱小径.Text))
            二次半径 = CSng(Fix(柱小径 * 100 / Math.Sqrt(12)) / 100)
            有効細長比 = 横架材間 / 二次半径
            小径比率 = Fix(横架材間 / 柱小径)
            ' Example with span 2800 and size 105: 105*100/√12 = 3031.09, truncated to 3031, so
            ' 二次半径 is 30.31. Then 2800/30.31 = 92.38, plus 0.9 is 93.28, shown as 93. Adding 0.9
            ' before Fix rounds up unless the fraction is under 0.1, so 90.07 shows 90. 小径比率 is
            ' Fix(2800/105) = 26.
            Label早見１階有効細.Text = CStr(Fix(有効細長比 + 0.9))
            Label早見１階横架材.Text = CStr(横架材間)
            Label早見１階二次半径.Text = Format(二次半径, ma.ml.kfa())
            Label早見１階柱小径比率.Text = ma.ml.nbc() & CStr(小径比率)

        ElseIf ma.mh.Kaidate = 1 Then
            ' Either size being zero clears both boxes; the storey-height check that follows uses
            ' a different message.
            If Val(Text早見１階柱小径.Text) = 0 Or Val(Text早見２階柱小径.Text) = 0 Then
                MessageBox.Show(ma.ml.nax(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Text早見１階柱小径.Text = ""
                Text早見２階柱小径.Text = ""
                Exit Sub
            End If
            If Val(Text階高１階.Text) = 0 Or Val(Text階高２階.Text) = 0 Then
                MessageBox.Show(ma.ml.nbn(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            要素文字1 = Label早見表要素7.Text
            要素文字1 = Mid(要素文字1, InStr(要素文字1, ma.ml.nbk()) + 3)
            要素文字1 = Trim(Strings.Left(要素文字1, InStr(要素文字1, ma.ml.nbl()) - 1))
            要素文字2 = Label早見表要素8.Text
            要素文字2 = Mid(要素文字2, InStr(要素文字2, ma.ml.nbk()) + 3)
            要素文字2 = Trim(Strings.Left(要素文字2, InStr(要素文字2, ma.ml.nbl()) - 1))

            ' Each storey is checked against its own minimum. 要素文字1 comes from Label早見表要素7 for 1階
            ' and 要素文字2 from Label早見表要素8 for 2階, both cut out the same way as in the single-storey
            ' branch.
            If Val(Text早見１階柱小径.Text) < Val(要素文字1) Then
                MessageBox.Show(ma.ml.nbo(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Val(Text早見２階柱小径.Text) < Val(要素文字2) Then
                MessageBox.Show(ma.ml.nbp(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            横架材間 = CSng(Val(Text横架１階.Text))
            柱小径 = CSng(Val(Text早見１階柱小径.Text))
            二次半径 = CSng(Fix(柱小径 * 100 / Math.Sqrt(12)) / 100)
            有効細長比 = 横架材間 / 二次半径
            小径比率 = Fix(横架材間 / 柱小径)
            Label早見１階有効細.Text = CStr(Fix(有効細長比 + 0.9))
            Label早見１階横架材.Text = CStr(横架材間)
            Label早見１階二次半径.Text = Format(二次半径, ma.ml.kfa())
            Label早見１階柱小径比率.Text = ma.ml.nbc() & CStr(小径比率)

            横架材間 = CSng(Val(Text横架２階.Text))
            柱小径 = CSng(Val(Text早見２階柱小径.Text))
            二次半径 = CSng(Fix(柱小径 * 100 / Math.Sqrt(12)) / 100)
            有効細長比 = 横架材間 / 二次半径
            小径比率 = Fix(横架材間 / 柱小径)
            ' The 2階 figures repeat the 1階 arithmetic with Text横架２階 and Text早見２階柱小径 as inputs.
            Label早見２階有効細.Text = CStr(Fix(有効細長比 + 0.9))
            Label早見２階横架材.Text = CStr(横架材間)
            Label早見２階二次半径.Text = Format(二次半径, ma.ml.kfa())
            Label早見２階柱小径比率.Text = ma.ml.nbc() & CStr(小径比率)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other two buttons, this handler does not clear its labels first, so an early exit
    ''' leaves the previous results showing. The span box value is multiplied by 1000 before use,
    ''' and a zero Text横架 value exits without a message.
    ''' </summary>
    Private Sub Button詳細柱負担有効細_Click(sender As System.Object, e As System.EventArgs) Handles Button詳細柱負担有効細.Click
        Dim 横架材間, 柱小径, 有効細長比, 二次半径, 小径比率 As Single

        If ma.mh.Kaidate = 0 Then
            If Val(Text横架平家.Text) = 0 Then
                Exit Sub
            End If
            If Val(Text詳細柱負担１階柱小径.Text) = 0 Then
                MessageBox.Show(ma.ml.nax(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            横架材間 = CSng(Val(Text詳細柱負担１階横架.Text) * 1000)
            柱小径 = CSng(Val(Text詳細柱負担１階柱小径.Text))
            二次半径 = CSng(Fix(柱小径 * 100 / Math.Sqrt(12)) / 100)
            有効細長比 = 横架材間 / 二次半径
            小径比率 = Fix(横架材間 * 10 / 柱小径) / 10
            ' Here 小径比率 keeps one decimal through Fix(横架材間*10/柱小径)/10. A span entry of 2.8 (2800)
            ' with size 105 gives Fix(266.67)/10 = 26.6, where the quick table would show 26.
            Label詳細柱負担１階有効細.Text = CStr(Fix(有効細長比 + 0.9))
            Label詳細柱負担１階横架材間.Text = CStr(横架材間)
            Label詳細柱負担１階二次半径.Text = Format(二次半径, ma.ml.kfa())
            Label詳細柱負担１階柱小径比率.Text = ma.ml.nbc() & CStr(小径比率)

        ElseIf ma.mh.Kaidate = 1 Then
            If Val(Text横架１階.Text) = 0 Then
                Exit Sub
            End If
            If Val(Text横架２階.Text) = 0 Then
                Exit Sub
            End If
            If Val(Text詳細柱負担１階柱小径.Text) = 0 Then
                MessageBox.Show(ma.ml.nax(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Val(Text詳細柱負担２階柱小径.Text) = 0 Then
                MessageBox.Show(ma.ml.nax(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            横架材間 = CSng(Val(Text詳細柱負担１階横架.Text) * 1000)
            柱小径 = CSng(Val(Text詳細柱負担１階柱小径.Text))
            二次半径 = CSng(Fix(柱小径 * 100 / Math.Sqrt(12)) / 100)
            有効細長比 = 横架材間 / 二次半径
            小径比率 = Fix(横架材間 * 10 / 柱小径) / 10
            Label詳細柱負担１階有効細.Text = CStr(Fix(有効細長比 + 0.9))
            Label詳細柱負担１階横架材間.Text = CStr(横架材間)
            Label詳細柱負担１階二次半径.Text = Format(二次半径, ma.ml.kfa())
            Label詳細柱負担１階柱小径比率.Text = ma.ml.nbc() & CStr(小径比率)

            横架材間 = CSng(Val(Text詳細柱負担２階横架.Text) * 1000)
            柱小径 = CSng(Val(Text詳細柱負担２階柱小径.Text))
            二次半径 = CSng(Fix(柱小径 * 100 / Math.Sqrt(12)) / 100)
            有効細長比 = 横架材間 / 二次半径
            小径比率 = Fix(横架材間 * 10 / 柱小径) / 10
            ' The 2階 result uses only the 詳細柱負担２階 boxes; the Text横架１階 and Text横架２階 checks above
            ' only decide whether to calculate at all.
            Label詳細柱負担２階有効細.Text = CStr(Fix(有効細長比 + 0.9))
            Label詳細柱負担２階横架材間.Text = CStr(横架材間)
            Label詳細柱負担２階二次半径.Text = Format(二次半径, ma.ml.kfa())
            Label詳細柱負担２階柱小径比率.Text = ma.ml.nbc() & CStr(小径比率)
        End If
    End Sub

    ''' <summary>
    ''' All eight result labels are cleared first. The span comes from the storey height instead of
    ''' a span box: height times 1000, less 105 for a single storey or the 2階, and less 120 for the
    ''' 1階 of two storeys.
    ''' </summary>
    Private Sub Button柱負担有効細_Click(sender As System.Object, e As System.EventArgs) Handles Button柱負担有効細.Click
        Label柱負担２階横架材間.Text = ""
        Label柱負担２階二次半径.Text = ""
        Label柱負担２階有効細.Text = ""
        Label柱負担２階柱小径比率.Text = ""
        Label柱負担１階横架材間.Text = ""
        Label柱負担１階二次半径.Text = ""
        Label柱負担１階有効細.Text = ""
        Label柱負担１階柱小径比率.Text = ""

        Dim 横架材間, 柱小径, 有効細長比, 二次半径, 小径比率 As Single

        If ma.mh.Kaidate = 0 Then
            If Val(Text横架平家.Text) = 0 Then
                Exit Sub
            End If
            If Val(Text柱負担１階階高.Text) = 0 Then
                Exit Sub
            End If
            If Val(Text柱負担１階柱小径.Text) = 0 Then
                MessageBox.Show(ma.ml.nax(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' The species and dc checks run only when the 1階 JAS combo equals ma.ml.nay() and both
            ' species combos are filled. A species mismatch or another JAS choice only warns and
            ' the calculation still runs. Only a positive dc larger than the entered size stops
            ' it.
            If Combo柱負担１階JAS.Text = ma.ml.nay() Then
                If Combo柱負担１階樹種等.Text <> "" And Combo柱負担樹種.Text <> "" Then
                    If Combo柱負担１階樹種等.Text <> Combo柱負担樹種.Text Then
                        MessageBox.Show(ma.ml.naz(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    ElseIf Val(Text柱負担１階dc.Text) > 0 And Val(Text柱負担１階柱小径.Text) < Val(Text柱負担１階dc.Text) Then
                        MessageBox.Show(ma.ml.nba(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If
            Else
                MessageBox.Show(ma.ml.nbb(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If

            横架材間 = CSng(Val(Text柱負担１階階高.Text) * 1000 - 105)
            柱小径 = CSng(Val(Text柱負担１階柱小径.Text))
            二次半径 = CSng(Fix(柱小径 * 100 / Math.Sqrt(12)) / 100)
            有効細長比 = 横架材間 / 二次半径
            小径比率 = Fix(横架材間 * 10 / 柱小径) / 10
            ' Example: height 2.9 gives 2900 - 105 = 2795. With size 105 that is 2795/30.31 =
            ' 92.21, shown as 93, and 小径比率 is Fix(266.19)/10 = 26.6.
            Label柱負担１階有効細.Text = CStr(Fix(有効細長比 + 0.9))
            Label柱負担１階横架材間.Text = CStr(横架材間)
            Label柱負担１階二次半径.Text = Format(二次半径, ma.ml.kfa())
            Label柱負担１階柱小径比率.Text = ma.ml.nbc() & CStr(小径比率)

        ElseIf ma.mh.Kaidate = 1 Then
            If Val(Text横架１階.Text) = 0 Then
                Exit Sub
            End If
            If Val(Text横架２階.Text) = 0 Then
                Exit Sub
            End If
            If Val(Text柱負担１階階高.Text) = 0 Then
                Exit Sub
            End If
            If Val(Text柱負担２階階高.Text) = 0 Then
                Exit Sub
            End If
            If Val(Text柱負担１階柱小径.Text) = 0 Then
                MessageBox.Show(ma.ml.nax(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Val(Text柱負担２階柱小径.Text) = 0 Then
                MessageBox.Show(ma.ml.nax(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' The 1階 and 2階 species must match each other before either is compared with
            ' Combo柱負担樹種. The mismatch warnings from nbf and nbg let the calculation continue. The
            ' 2階 dc check runs when Combo柱負担樹種 is filled and equals the 2階 species.
            If Combo柱負担１階JAS.Text = ma.ml.nay() Then
                If Combo柱負担２階JAS.Text = ma.ml.nay() Then
                    If Combo柱負担１階樹種等.Text <> "" And Combo柱負担２階樹種等.Text <> "" Then
                        If Combo柱負担１階樹種等.Text <> Combo柱負担２階樹種等.Text Then
                            MessageBox.Show(ma.ml.nbf(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        ElseIf Combo柱負担樹種.Text <> "" Then
                            If Combo柱負担１階樹種等.Text <> Combo柱負担樹種.Text Then
                                MessageBox.Show(ma.ml.nbg(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            ElseIf Val(Text柱負担１階dc.Text) > 0 And Val(Text柱負担１階柱小径.Text) < Val(Text柱負担１階dc.Text) Then
                                MessageBox.Show(ma.ml.nbh(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                Exit Sub
                            End If

                            If Combo柱負担２階樹種等.Text = Combo柱負担樹種.Text Then
                                If Val(Text柱負担２階dc.Text) > 0 And Val(Text柱負担２階柱小径.Text) < Val(Text柱負担２階dc.Text) Then
                                    MessageBox.Show(ma.ml.nbi(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                Else
                    MessageBox.Show(ma.ml.nbe(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            Else
                MessageBox.Show(ma.ml.nbd(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If

            横架材間 = CSng(Val(Text柱負担１階階高.Text) * 1000 - 120)
            柱小径 = CSng(Val(Text柱負担１階柱小径.Text))
            二次半径 = CSng(Fix(柱小径 * 100 / Math.Sqrt(12)) / 100)
            有効細長比 = 横架材間 / 二次半径
            小径比率 = Fix(横架材間 * 10 / 柱小径) / 10
            ' The 1階 span subtracts 120 instead of 105. Height 2.9 gives 2780, and with size 105
            ' that is 2780/30.31 = 91.72, shown as 92.
            Label柱負担１階有効細.Text = CStr(Fix(有効細長比 + 0.9))
            Label柱負担１階横架材間.Text = CStr(横架材間)
            Label柱負担１階二次半径.Text = Format(二次半径, ma.ml.kfa())
            Label柱負担１階柱小径比率.Text = ma.ml.nbc() & CStr(小径比率)

            横架材間 = CSng(Val(Text柱負担２階階高.Text) * 1000 - 105)
            柱小径 = CSng(Val(Text柱負担２階柱小径.Text))
            二次半径 = CSng(Fix(柱小径 * 100 / Math.Sqrt(12)) / 100)
            有効細長比 = 横架材間 / 二次半径
            小径比率 = Fix(横架材間 * 10 / 柱小径) / 10
            ' The 2階 span uses the 105 offset with its own height and size boxes.
            Label柱負担２階有効細.Text = CStr(Fix(有効細長比 + 0.9))
            Label柱負担２階横架材間.Text = CStr(横架材間)
            Label柱負担２階二次半径.Text = Format(二次半径, ma.ml.kfa())
            Label柱負担２階柱小径比率.Text = ma.ml.nbc() & CStr(小径比率)
        End If
    End Sub

    '（目的）[壁伏図］屋根面積割増補正のチェックを変更した時
    Private Sub Check屋根面積割増補正_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Check屋根面積割増補正.CheckedChanged
        ' Label屋根面積割増補正2 and Label932 appear only when Radio積雪有 is checked at the moment this box
        ' is ticked.
        If Check屋根面積割増補正.Checked = True Then
            Label929.Visible = True
            Label931.Visible = True
            Text屋根面積割増補正.Visible = True
            Label屋根面積割増補正1.Visible = True

            If Radio積雪有.Checked = True Then
                Label屋根面積割増補正2.Visible = True
            End If

            If Radio積雪有.Checked = True Then
                Label932.Visible = True
            End If

        Else
            ' Unchecking hides every control the checked branch can show and empties the entry and
            ' both result labels, so re-checking starts from blank values.
            Label929.Visible = False
            Label931.Visible = False
            Label932.Visible = False
            Text屋根面積割増補正.Visible = False
            Label屋根面積割増補正1.Visible = False
            Label屋根面積割増補正2.Visible = False
            Text屋根面積割増補正.Text = ""
            Label屋根面積割増補正1.Text = ""
            Label屋根面積割増補正2.Text = ""


        End If

    End Sub
End Class
