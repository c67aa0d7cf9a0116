' Checks whether entered weights, areas and roof choices agree with the values shown elsewhere on
' the form, and shows a message box when they don't. SnapshotSaiyoJuryo and WarnSaiyoJuryoChanged
' share jsZyuryoOld and must be called in that order: the first records 17 field values, and the
' second compares the fields with that record and then either takes a new snapshot or sets
' jsWarning6. The three Check methods only read form state, KeisanHoho, Kaidate and the selection
' flags; each stops at its first mismatch and shows a single message. The two TextChanged handlers
' keep the rate total labels in step with the rate text boxes and compute the N値 total by the same
' per-slot rule.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Slots 0-4, 5-9 and 10-13 hold the three groups of adopted weights, and slots 14-16 hold the
    ''' three panel loads. Each slot holds a Double boxed as Object, so WarnSaiyoJuryoChanged
    ''' compares boxed values against fresh Val results.
    ''' </summary>
    Dim jsZyuryoOld() As Object
    ''' <summary>
    ''' Set True only when WarnSaiyoJuryoChanged finds a change while Text地耐力重量計 is non-zero; every
    ''' other outcome of that method sets it False.
    ''' </summary>
    Dim jsWarning6 As Boolean

    ''' <summary>
    ''' Snapshots the adopted weights and solar panel loads that WarnSaiyoJuryoChanged later compares. jsZyuryoOld
    ''' must already hold at least 21 elements. Slots 17 to 20 are set to 0 and not filled here.
    ''' </summary>
    Private Sub SnapshotSaiyoJuryo()
        Dim ix2 As Integer

        ' Clearing all 21 slots first means no slot keeps a value from an earlier snapshot.
        For ix2 = 0 To 20
            jsZyuryoOld(ix2) = 0
        Next

        ' Val reads the leading number and ignores the rest, so "12.5kg" stores 12.5 and "" stores
        ' 0.
        jsZyuryoOld(0) = Val(Text屋根採用重量1.Text)
        jsZyuryoOld(1) = Val(Text外壁採用重量1.Text)
        jsZyuryoOld(2) = Val(Text内壁採用重量1.Text)
        jsZyuryoOld(3) = Val(Text床採用重量1.Text)
        jsZyuryoOld(4) = Val(Textバル採用重量1.Text)

        jsZyuryoOld(5) = Val(Text屋根採用重量2.Text)
        jsZyuryoOld(6) = Val(Text外壁採用重量2.Text)
        jsZyuryoOld(7) = Val(Text内壁採用重量2.Text)
        jsZyuryoOld(8) = Val(Text床採用重量2.Text)
        jsZyuryoOld(9) = Val(Textバル採用重量2.Text)

        ' The third group has four fields, with no バル field, so the panel loads start at slot 14
        ' rather than 15.
        jsZyuryoOld(10) = Val(Text屋根採用重量3.Text)
        jsZyuryoOld(11) = Val(Text外壁採用重量3.Text)
        jsZyuryoOld(12) = Val(Text内壁採用重量3.Text)
        jsZyuryoOld(13) = Val(Text床採用重量3.Text)

        jsZyuryoOld(14) = Val(Text太陽Ｐ荷重1.Text)
        jsZyuryoOld(15) = Val(Text太陽Ｐ荷重2.Text)
        jsZyuryoOld(16) = Val(Text太陽Ｐ荷重3.Text)

    End Sub

    ''' <summary>
    ''' Compares each current field with the snapshot slot that SnapshotSaiyoJuryo filled from it, in the same
    ''' order. Val turns empty or non-numeric text into 0, so clearing a field counts as a change
    ''' from a non-zero value.
    ''' </summary>
    Private Sub WarnSaiyoJuryoChanged()

        ' Each test compares exact values, but both sides come from Val on the same kind of text,
        ' so unchanged text always matches. The first mismatch jumps straight to the handling
        ' below and skips the remaining fields.
        If jsZyuryoOld(0) = Val(Text屋根採用重量1.Text) Then
        Else
            GoTo Label_Jump_1
        End If

        If jsZyuryoOld(1) = Val(Text外壁採用重量1.Text) Then
        Else
            GoTo Label_Jump_1
        End If
        If jsZyuryoOld(2) = Val(Text内壁採用重量1.Text) Then
        Else
            GoTo Label_Jump_1
        End If
        If jsZyuryoOld(3) = Val(Text床採用重量1.Text) Then
        Else
            GoTo Label_Jump_1
        End If
        If jsZyuryoOld(4) = Val(Textバル採用重量1.Text) Then
        Else
            GoTo Label_Jump_1
        End If

        If jsZyuryoOld(5) = Val(Text屋根採用重量2.Text) Then
        Else
            GoTo Label_Jump_1
        End If

        If jsZyuryoOld(6) = Val(Text外壁採用重量2.Text) Then
        Else
            GoTo Label_Jump_1
        End If
        If jsZyuryoOld(7) = Val(Text内壁採用重量2.Text) Then
        Else
            GoTo Label_Jump_1
        End If
        If jsZyuryoOld(8) = Val(Text床採用重量2.Text) Then
        Else
            GoTo Label_Jump_1
        End If
        If jsZyuryoOld(9) = Val(Textバル採用重量2.Text) Then
        Else
            GoTo Label_Jump_1
        End If

        If jsZyuryoOld(10) = Val(Text屋根採用重量3.Text) Then
        Else
            GoTo Label_Jump_1
        End If

        If jsZyuryoOld(11) = Val(Text外壁採用重量3.Text) Then
        Else
            GoTo Label_Jump_1
        End If
        If jsZyuryoOld(12) = Val(Text内壁採用重量3.Text) Then
        Else
            GoTo Label_Jump_1
        End If
        If jsZyuryoOld(13) = Val(Text床採用重量3.Text) Then
        Else
            GoTo Label_Jump_1
        End If

        If jsZyuryoOld(14) = Val(Text太陽Ｐ荷重1.Text) Then
        Else
            GoTo Label_Jump_1
        End If
        If jsZyuryoOld(15) = Val(Text太陽Ｐ荷重2.Text) Then
        Else
            GoTo Label_Jump_1
        End If
        If jsZyuryoOld(16) = Val(Text太陽Ｐ荷重3.Text) Then
        Else
            GoTo Label_Jump_1
        End If
        ' Every field matches the snapshot, so the snapshot is kept as it is.
        jsWarning6 = False
        Exit Sub

Label_Jump_1:
        ' A zero or empty total accepts the edit silently and takes a new snapshot, so the next
        ' call compares against the edited values. Otherwise the snapshot is kept, so every later
        ' call warns again until the fields return to their snapshot values or the total becomes
        ' 0.
        If Val(Text地耐力重量計.Text) = 0 Then
            jsWarning6 = False
            Call SnapshotSaiyoJuryo()
        Else
            jsWarning6 = True
            Call MessageBox.Show(ml.msc90a, ml.strAppname, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Runs only for KeisanHoho 11 with Hoho1JurypChk set. It compares each displayed per-level
    ''' label with the input it should mirror and shows one warning at the first mismatch, choosing
    ''' the message by 建物重量選択Chk.
    ''' </summary>
    Private Sub CheckSoJuryoLabelsBeforeCalc()
        Dim ix2 As Integer
        ix2 = 0

        If KeisanHoho <> 11 Then Exit Sub
        If Hoho1JurypChk = False Then Exit Sub

        If 建物重量選択Chk = True Then

            If Val(Label屋根重量R層.Text) = Val(Text屋根地震時重量1.Text) Then
            Else
                GoTo Label_Jump_5
            End If

            If Val(Label太陽Ｐ重量R層.Text) = Val(Text太陽Ｐ重量1.Text) Then
            Else
                GoTo Label_Jump_5
            End If

            If Val(Label小屋裏重量R層.Text) = Val(Text小屋裏地震時重量1.Text) Then
            Else
                GoTo Label_Jump_5
            End If
            ' Wall weights are halved and rounded up to hundredths before the comparison. For
            ' example, 2.5 gives 250/2+0.9 = 125.9, which Fix makes 125, so 1.25; 2.51 gives
            ' 125.5+0.9 = 126.4, so 1.26.
            If Val(Label外壁重量R層.Text) = Fix(Val(Text外壁採用重量1.Text) * 100 / 2 + 0.9) / 100 Then
            Else
                GoTo Label_Jump_5
            End If
            If Val(Label内壁重量R層.Text) = Fix(Val(Text内壁採用重量1.Text) * 100 / 2 + 0.9) / 100 Then
            Else
                GoTo Label_Jump_5
            End If

            ' With Kaidate 0 only the R-level labels are checked, and success returns here. Any
            ' non-zero Kaidate goes on to the level-2 checks.
            If Kaidate = 0 Then Exit Sub

            If Val(Label屋根重量2層.Text) = Val(Text屋根地震時重量2.Text) Then
            Else
                GoTo Label_Jump_5
            End If

            If Val(Label太陽Ｐ重量2層.Text) = Val(Text太陽Ｐ重量2.Text) Then
            Else
                GoTo Label_Jump_5
            End If

            If Val(Label小屋裏重量2層.Text) = Val(Text小屋裏地震時重量2.Text) Then
            Else
                GoTo Label_Jump_5
            End If
            ' These level-2 floor and balcony labels are paired with the inputs numbered 1, while
            ' the 上 wall labels below use the walls numbered 1 and the 下 labels use those numbered
            ' 2.
            If Val(Label床重量2層.Text) = Val(Text床地震時重量1.Text) Then
            Else
                GoTo Label_Jump_5
            End If
            If Val(Labelバル重量2層.Text) = Val(Textバル地震時重量1.Text) Then
            Else
                GoTo Label_Jump_5
            End If
            If Val(Label上外壁重量2層.Text) = Fix(Val(Text外壁採用重量1.Text) * 100 / 2 + 0.9) / 100 Then
            Else
                GoTo Label_Jump_5
            End If
            If Val(Label上内壁重量2層.Text) = Fix(Val(Text内壁採用重量1.Text) * 100 / 2 + 0.9) / 100 Then
            Else
                GoTo Label_Jump_5
            End If
            If Val(Label下外壁重量2層.Text) = Fix(Val(Text外壁採用重量2.Text) * 100 / 2 + 0.9) / 100 Then
            Else
                GoTo Label_Jump_5
            End If
            If Val(Label下内壁重量2層.Text) = Fix(Val(Text内壁採用重量2.Text) * 100 / 2 + 0.9) / 100 Then
            Else
                GoTo Label_Jump_5
            End If

        Else '//簡易重量

            ' In this branch labels are compared with other labels, and there are no panel or
            ' inner-wall checks. Label簡２壁重量 feeds both the R-level and upper outer-wall checks,
            ' and Label簡１壁重量 feeds the lower one.
            ix2 = 1
            If Val(Label屋根重量R層.Text) = Val(Label簡Ｒ屋根重量.Text) Then
            Else
                GoTo Label_Jump_5
            End If
            ix2 = 2
            If Val(Label小屋裏重量R層.Text) = Val(Label簡Ｒ小屋地重量.Text) Then
            Else
                GoTo Label_Jump_5
            End If
            ix2 = 3
            If Val(Label外壁重量R層.Text) = Fix(Val(Label簡２壁重量.Text) * 100 / 2 + 0.9) / 100 Then
            Else
                GoTo Label_Jump_5
            End If

            If Kaidate = 0 Then Exit Sub

            ix2 = 10
            If Val(Label屋根重量2層.Text) = Val(Label簡１屋根重量.Text) Then
            Else
                GoTo Label_Jump_5
            End If
            ix2 = 11
            If Val(Label小屋裏重量2層.Text) = Val(Label簡１小屋地重量.Text) Then
            Else
                GoTo Label_Jump_5
            End If
            ix2 = 12
            If Val(Label床重量2層.Text) = Val(Label簡２床地重量.Text) Then
            Else
                GoTo Label_Jump_5
            End If
            ix2 = 13
            If Val(Labelバル重量2層.Text) = Val(Label簡２バ地重量.Text) Then
            Else
                GoTo Label_Jump_5
            End If
            ix2 = 14
            If Val(Label上外壁重量2層.Text) = Fix(Val(Label簡２壁重量.Text) * 100 / 2 + 0.9) / 100 Then
            Else
                GoTo Label_Jump_5
            End If
            ix2 = 15
            If Val(Label下外壁重量2層.Text) = Fix(Val(Label簡１壁重量.Text) * 100 / 2 + 0.9) / 100 Then
            Else
                GoTo Label_Jump_5
            End If

        End If
        Exit Sub

Label_Jump_5:
        ' The same flag that chose the branch picks the message, so the text shown matches the set
        ' of checks that failed.
        If 建物重量選択Chk = True Then
            Call MessageBox.Show(ml.msm69, ml.strAppname, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        Else
            Call MessageBox.Show(ml.msm65, ml.strAppname, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If

    End Sub
    ''' <summary>
    ''' For KeisanHoho 11 it compares the Af text boxes with the per-level Af labels. For Kaidate 1
    ''' the pairing is crossed: Text内訳Af2 goes with the R level and Text内訳Af1 with level 2. Other
    ''' Kaidate values skip the check.
    ''' </summary>
    Private Sub CheckUchiwakeAfMatchesSoAf()

        ' Both values are stored as Single before comparing, so Double differences smaller than
        ' Single precision are treated as equal.
        Dim dKanyuRyoritsu As Single = 0
        Dim zkanAf As Single = 0

        If KeisanHoho <> 11 Then Exit Sub


        If Kaidate = 0 Then
            dKanyuRyoritsu = Val(Text内訳Af1.Text)
            zkanAf = Val(LabelＡfR層.Text)
            If zkanAf = dKanyuRyoritsu Then
            Else
                GoTo Label_Jump_0
            End If

        ElseIf Kaidate = 1 Then
            dKanyuRyoritsu = Val(Text内訳Af2.Text)
            zkanAf = Val(LabelＡfR層.Text)
            If zkanAf = dKanyuRyoritsu Then
            Else
                GoTo Label_Jump_0
            End If

            dKanyuRyoritsu = Val(Text内訳Af1.Text)
            zkanAf = Val(LabelＡf2層.Text)
            If zkanAf = dKanyuRyoritsu Then
            Else
                GoTo Label_Jump_0
            End If

        Else

            Exit Sub
        End If

        Exit Sub

Label_Jump_0:
        Call MessageBox.Show(ml.msm68, ml.strAppname, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

    End Sub
    ''' <summary>
    ''' The expected roof class is taken from the checked finish radio, or from whether a spec text
    ''' contains ml.strHeavyRoofKey. A message is shown if the matching class radio is not checked.
    ''' </summary>
    Private Sub CheckYaneClassMatchesSiage()
        Dim zstr0 As String

        If KeisanHoho = 11 Then
            If 建物重量選択Chk = True Then
                If Kaidate = 0 Then
                    ' Only the first checked finish in the order 11, 12, 13, 14 is tested, and 11
                    ' and 12 both require Radio軽い屋根建物. If none is checked, no message is shown.
                    If Radio屋根仕上11.Checked = True Then
                        If Radio軽い屋根建物.Checked = False Then
                            GoTo Label_Jump_6
                        Else
                        End If
                    ElseIf Radio屋根仕上12.Checked = True Then
                        If Radio軽い屋根建物.Checked = False Then
                            GoTo Label_Jump_6
                        Else
                        End If

                    ElseIf Radio屋根仕上13.Checked = True Then
                        If Radio重い屋根建物.Checked = False Then
                            GoTo Label_Jump_7
                        Else
                        End If

                    ElseIf Radio屋根仕上14.Checked = True Then
                        If Radio非常重い屋根建物.Checked = False Then
                            GoTo Label_Jump_8
                        Else
                        End If

                    Else
                    End If

                ElseIf Kaidate = 1 Then
                    ' Either level's radio of the same rank satisfies a test, and lower ranks are
                    ' tested first. For example, with 13 and 21 checked, the first test is true
                    ' because of 21, so Radio軽い屋根建物 is required.
                    If Radio屋根仕上11.Checked = True Or Radio屋根仕上21.Checked = True Then
                        If Radio軽い屋根建物.Checked = False Then
                            GoTo Label_Jump_6
                        Else
                        End If

                    ElseIf Radio屋根仕上12.Checked = True Or Radio屋根仕上22.Checked = True Then
                        If Radio軽い屋根建物.Checked = False Then
                            GoTo Label_Jump_6
                        Else
                        End If

                    ElseIf Radio屋根仕上13.Checked = True Or Radio屋根仕上23.Checked = True Then
                        If Radio重い屋根建物.Checked = False Then
                            GoTo Label_Jump_7
                        Else
                        End If

                    ElseIf Radio屋根仕上14.Checked = True Or Radio屋根仕上24.Checked = True Then
                        If Radio非常重い屋根建物.Checked = False Then
                            GoTo Label_Jump_8
                        Else
                        End If

                    Else
                    End If
                End If
            Else '//簡易重量
                ' Empty text skips the check. InStr with Binary is case-sensitive, and a result
                ' above 0 means the key was found, which requires the heavy radio. Any other text
                ' requires the light radio, so this path never reaches Label_Jump_8.
                If Combo簡易重量屋根仕様.Text <> "" Then
                    zstr0 = ml.strHeavyRoofKey
                    If InStr(Combo簡易重量屋根仕様.Text, zstr0, CompareMethod.Binary) > 0 Then
                        If Radio重い屋根建物.Checked = False Then
                            GoTo Label_Jump_7
                        Else
                        End If

                    ElseIf Radio軽い屋根建物.Checked = False Then
                        GoTo Label_Jump_6
                    Else
                    End If
                Else
                End If
            End If
        ElseIf KeisanHoho = 12 Then

            ' Values 1 and 3 both read Combo柱負担屋根仕様 and value 2 reads Label早見表要素5; any other value
            ' shows nothing.
            If 建物重量選択3Chk = 1 Then
                If Combo柱負担屋根仕様.Text <> "" Then
                    zstr0 = ml.strHeavyRoofKey
                    If InStr(Combo柱負担屋根仕様.Text, zstr0, CompareMethod.Binary) > 0 Then
                        If Radio重い屋根建物.Checked = False Then
                            GoTo Label_Jump_7
                        Else
                        End If

                    ElseIf Radio軽い屋根建物.Checked = False Then
                        GoTo Label_Jump_6
                    Else
                    End If
                Else
                End If
            ElseIf 建物重量選択3Chk = 2 Then
                If Label早見表要素5.Text <> "" Then
                    zstr0 = ml.strHeavyRoofKey
                    If InStr(Label早見表要素5.Text, zstr0, CompareMethod.Binary) > 0 Then
                        If Radio重い屋根建物.Checked = False Then
                            GoTo Label_Jump_7
                        Else
                        End If

                    ElseIf Radio軽い屋根建物.Checked = False Then
                        GoTo Label_Jump_6
                    Else
                    End If
                Else
                End If
            ElseIf 建物重量選択3Chk = 3 Then
                If Combo柱負担屋根仕様.Text <> "" Then
                    zstr0 = ml.strHeavyRoofKey
                    If InStr(Combo柱負担屋根仕様.Text, zstr0, CompareMethod.Binary) > 0 Then
                        If Radio重い屋根建物.Checked = False Then
                            GoTo Label_Jump_7
                        Else
                        End If

                    ElseIf Radio軽い屋根建物.Checked = False Then
                        GoTo Label_Jump_6
                    Else
                    End If
                Else
                End If
            Else
            End If

        Else
        End If

        Exit Sub

' Each target shows its own message and exits, so at most one message appears per call.
Label_Jump_6:
        Call MessageBox.Show(ml.msc26, ml.strAppname, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
        Exit Sub
Label_Jump_7:
        Call MessageBox.Show(ml.msc27, ml.strAppname, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
        Exit Sub
Label_Jump_8:
        Call MessageBox.Show(ml.msc34, ml.strAppname, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
        Exit Sub

    End Sub

    ''' <summary>
    ''' 壁仕様倍率の最大計算
    ''' </summary>
    Private Sub Text壁仕倍率計_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                       Handles Text壁仕倍率１.TextChanged, Text壁仕倍率２.TextChanged, Text壁仕倍率３.TextChanged, Label壁仕倍率４.TextChanged

        ' These are declared Single, so fractional rates are summed without truncation.
        Dim ix1, ix2, ix3 As Single

        ix1 = Val(Text壁仕倍率１.Text) + Val(Text壁仕倍率２.Text) + Val(Text壁仕倍率３.Text) + Val(Label壁仕倍率４.Text)

        ' A zero sum, including all fields being empty, blanks the label instead of showing 0.
        If ix1 = 0 Then
            Me.Label壁仕倍率計.ForeColor = Color.Black
            Me.Label壁仕倍率計.Text = ""
        Else
            ' The threshold is strict, so 2.5+2.5+2 = 7 stays black while 7.5 turns red.
            If ix1 > 7 Then
                Me.Label壁仕倍率計.ForeColor = Color.Red
            Else
                Me.Label壁仕倍率計.ForeColor = Color.Black
            End If

            Me.Label壁仕倍率計.Text = Format(ix1, ml.strRateFormat)
        End If


        ' Each slot takes the N値 rate only if it is positive and strictly larger than the wall
        ' rate. For example, wall 2 with N値 3 gives 3, and N値 1 gives 2. The fourth rate is added
        ' here only when Check筋かい切替 is checked, although the total above always includes it.
        If Me.CheckＮ値用倍率.Checked = True Then
            If Val(Me.TextＮ値倍率１.Text) > 0 And Val(Me.TextＮ値倍率１.Text) > Val(Me.Text壁仕倍率１.Text) Then
                ix1 = Val(Me.TextＮ値倍率１.Text)
            Else
                ix1 = Val(Me.Text壁仕倍率１.Text)
            End If
            If Val(Me.TextＮ値倍率２.Text) > 0 And Val(Me.TextＮ値倍率２.Text) > Val(Me.Text壁仕倍率２.Text) Then
                ix2 = Val(Me.TextＮ値倍率２.Text)
            Else
                ix2 = Val(Me.Text壁仕倍率２.Text)
            End If
            If Val(Me.TextＮ値倍率３.Text) > 0 And Val(Me.TextＮ値倍率３.Text) > Val(Me.Text壁仕倍率３.Text) Then
                ix3 = Val(Me.TextＮ値倍率３.Text)
            Else
                ix3 = Val(Me.Text壁仕倍率３.Text)
            End If

            ix1 = ix1 + ix2 + ix3
            If Me.Check筋かい切替.Checked = True Then
                ix1 = ix1 + Val(Me.Label壁仕倍率４.Text)
            Else
            End If

            If ix1 = 0 Then
                Me.LabelＮ値倍率計.Text = ""
            Else
                ' The comparison uses the value parsed back from the formatted label, so whether
                ' they match depends on what ml.strRateFormat keeps. The N値 total is shown only
                ' when it differs from the displayed total.
                If CSng(Val(Me.Label壁仕倍率計.Text)) = ix1 Then
                    Me.LabelＮ値倍率計.Text = ""
                Else
                    Me.LabelＮ値倍率計.Text = Format(ix1, ml.strRateFormat)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Ｎ値計算用倍率の最大計算
    ''' </summary>
    Private Sub TextＮ値用倍率_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                       Handles TextＮ値倍率１.TextChanged, TextＮ値倍率２.TextChanged, TextＮ値倍率３.TextChanged

        Dim ix1, ix2, ix3 As Single

        ' With the option off, the label keeps whatever it already shows.
        If Me.CheckＮ値用倍率.Checked = False Then Exit Sub

        ' If all three N値 boxes are zero or empty, the label is blanked even when wall rates are
        ' entered. Otherwise this same If chain sets ix1 for slot 1.
        If Val(Me.TextＮ値倍率１.Text) = 0 And Val(Me.TextＮ値倍率２.Text) = 0 And Val(Me.TextＮ値倍率３.Text) = 0 Then
            Me.LabelＮ値倍率計.Text = ""
            Exit Sub

        ElseIf Val(Me.TextＮ値倍率１.Text) > 0 And Val(Me.TextＮ値倍率１.Text) > Val(Me.Text壁仕倍率１.Text) Then
            ix1 = Val(Me.TextＮ値倍率１.Text)
        Else
            ix1 = Val(Me.Text壁仕倍率１.Text)
        End If
        If Val(Me.TextＮ値倍率２.Text) > 0 And Val(Me.TextＮ値倍率２.Text) > Val(Me.Text壁仕倍率２.Text) Then
            ix2 = Val(Me.TextＮ値倍率２.Text)
        Else
            ix2 = Val(Me.Text壁仕倍率２.Text)
        End If
        If Val(Me.TextＮ値倍率３.Text) > 0 And Val(Me.TextＮ値倍率３.Text) > Val(Me.Text壁仕倍率３.Text) Then
            ix3 = Val(Me.TextＮ値倍率３.Text)
        Else
            ix3 = Val(Me.Text壁仕倍率３.Text)
        End If

        ix1 = ix1 + ix2 + ix3
        If Me.Check筋かい切替.Checked = True Then
            ix1 = ix1 + Val(Me.Label壁仕倍率４.Text)
        Else
        End If

        If ix1 = 0 Then
            Me.LabelＮ値倍率計.Text = ""
        Else
            Me.LabelＮ値倍率計.Text = Format(ix1, ml.strRateFormat)
        End If

    End Sub


End Class
