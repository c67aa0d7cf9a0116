' Computes and records horizontal-load values on this form for two cases, the 風圧 section and the
' 地震 section, each ending in a moment divided by the slab lengths Z1 and Z2. In the 風圧 section,
' the check box decides whether the four 見付面積 areas are typed in or derived from building heights
' and slab lengths. The calculate button then multiplies each area by a level force, multiplies
' that by a level height to get a moment, sums the levels and divides by Z. The 地震 section takes
' Qe values, typed or copied from maincad, and follows the same moment-and-divide path. Values
' pass between steps as label text, so each step re-reads what the previous one displayed, and tab
' copies the whole form state into Beta水平荷重.
Imports VB = Microsoft.VisualBasic
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switches between typing the four 見付面積 areas directly (checked) and deriving them from
    ''' heights and widths (unchecked). In each state the boxes that are not the source are made
    ''' read-only and cleared, so the two sources are never shown at once.
    ''' </summary>
    Private Sub Check風圧見付面積入替_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check風圧見付面積入替.CheckedChanged
        If Check風圧見付面積入替.Checked = True Then
            Check風圧見付面積入替.BackColor = Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
            ToolTip1.SetToolTip(Check風圧見付面積入替, "チェックすると見付面積" & vbCrLf & "を入力する状態になります。")

            Button風圧見付面積計算.Enabled = True

            ' Checked: the height and width boxes become read-only, are emptied and turn white,
            ' while the area boxes below become editable and get the input tint.
            Text風圧軒張見付縦.ReadOnly = True
            Text風圧2F張見付縦.ReadOnly = True
            Text風圧軒張見付巾.ReadOnly = True
            Text風圧2F張見付巾.ReadOnly = True
            Text風圧軒桁見付縦.ReadOnly = True
            Text風圧2F桁見付縦.ReadOnly = True
            Text風圧軒桁見付巾.ReadOnly = True
            Text風圧2F桁見付巾.ReadOnly = True
            Text風圧軒張見付縦.Text = ""
            Text風圧2F張見付縦.Text = ""
            Text風圧軒張見付巾.Text = ""
            Text風圧2F張見付巾.Text = ""
            Text風圧軒桁見付縦.Text = ""
            Text風圧2F桁見付縦.Text = ""
            Text風圧軒桁見付巾.Text = ""
            Text風圧2F桁見付巾.Text = ""

            Text風圧軒張見付縦.BackColor = Color.White
            Text風圧2F張見付縦.BackColor = Color.White
            Text風圧軒張見付巾.BackColor = Color.White
            Text風圧2F張見付巾.BackColor = Color.White
            Text風圧軒桁見付縦.BackColor = Color.White
            Text風圧2F桁見付縦.BackColor = Color.White
            Text風圧軒桁見付巾.BackColor = Color.White
            Text風圧2F桁見付巾.BackColor = Color.White

            Text風圧軒張見付面積.ReadOnly = False
            Text風圧2F張見付面積.ReadOnly = False
            Text風圧軒桁見付面積.ReadOnly = False
            Text風圧2F桁見付面積.ReadOnly = False
            Text風圧軒張見付面積.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Text風圧2F張見付面積.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Text風圧軒桁見付面積.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Text風圧2F桁見付面積.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))

            ' The net effect of the checked branch is that the calculate button ends disabled,
            ' since the areas now come from the user rather than from the dimensions.
            Button風圧見付面積計算.Enabled = False

        Else
            Check風圧見付面積入替.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
            ToolTip1.SetToolTip(Check風圧見付面積入替, "チェックすると見付面積" & vbCrLf & "を計算します。")

            Button風圧見付面積計算.Enabled = False

            ' Unchecked: the reverse of the branch above. Dimension boxes become editable and
            ' tinted, area boxes become read-only and are emptied, and the areas are then refilled
            ' from the building data.
            Text風圧軒張見付縦.ReadOnly = False
            Text風圧2F張見付縦.ReadOnly = False
            Text風圧軒張見付巾.ReadOnly = False
            Text風圧2F張見付巾.ReadOnly = False
            Text風圧軒桁見付縦.ReadOnly = False
            Text風圧2F桁見付縦.ReadOnly = False
            Text風圧軒桁見付巾.ReadOnly = False
            Text風圧2F桁見付巾.ReadOnly = False
            Text風圧軒張見付縦.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Text風圧2F張見付縦.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Text風圧軒張見付巾.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Text風圧2F張見付巾.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Text風圧軒桁見付縦.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Text風圧2F桁見付縦.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Text風圧軒桁見付巾.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Text風圧2F桁見付巾.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))

            Text風圧軒張見付面積.ReadOnly = True
            Text風圧2F張見付面積.ReadOnly = True
            Text風圧軒桁見付面積.ReadOnly = True
            Text風圧2F桁見付面積.ReadOnly = True
            Text風圧軒張見付面積.Text = ""
            Text風圧2F張見付面積.Text = ""
            Text風圧軒桁見付面積.Text = ""
            Text風圧2F桁見付面積.Text = ""
            Text風圧軒張見付面積.BackColor = Color.White
            Text風圧2F張見付面積.BackColor = Color.White
            Text風圧軒桁見付面積.BackColor = Color.White
            Text風圧2F桁見付面積.BackColor = Color.White

            Button風圧見付面積計算.Enabled = True


            ' h1 holds a face height and hw its width. Each area is h1 × hw rounded half-up to two
            ' decimals, using the width after it has been formatted and read back from its box.
            Dim h1 As Single
            Dim hw As Single

            ' Two storeys: the 軒 faces take half of h3 plus part of h4, with widths L21/L22, and
            ' the 2F faces take the mean of h2 and h3, with widths L11/L12. With neither storey
            ' radio checked, all boxes stay empty.
            If Radio水平階数2.Checked = True Then
                h1 = (VB.Val(Text水平建物h3.Text) / 2) + Val(Text水平建物h4.Text)
                ' Fix(x*1000+0.5)/1000 rounds a non-negative height to three decimals. For
                ' example, h3 = 5.6 and h4 = 0.9 give h1 = 2.8 + 0.9 = 3.7; with L21 = 8.19 the
                ' area is Fix(3030.3 + 0.5)/100 = 30.30.
                Text風圧軒張見付縦.Text = VB.Format(Fix(h1 * 1000 + 0.5) / 1000, ml.lmt())
                Text風圧軒張見付巾.Text = VB.Format(VB.Val(Text水平スラブL21.Text), ml.lmt())
                hw = VB.Val(Text風圧軒張見付巾.Text)
                Text風圧軒張見付面積.Text = VB.Format(Fix(h1 * hw * 100 + 0.5) / 100, ml.kfa())


                ' Only when 屋根形式3 is selected does the 軒桁 face use all of h4; any other roof
                ' choice adds half of it. With h3 = 5.6 and h4 = 0.9, that height is 2.8 + 0.45 =
                ' 3.25.
                If Radio水平屋根形式3.Checked = True Then
                    h1 = (VB.Val(Text水平建物h3.Text) / 2) + Val(Text水平建物h4.Text)
                Else
                    h1 = (VB.Val(Text水平建物h3.Text) / 2) + (Val(Text水平建物h4.Text) / 2)
                End If

                Text風圧軒桁見付縦.Text = VB.Format(Fix(h1 * 1000 + 0.5) / 1000, ml.lmt())
                Text風圧軒桁見付巾.Text = VB.Format(VB.Val(Text水平スラブL22.Text), ml.lmt())
                hw = VB.Val(Text風圧軒桁見付巾.Text)
                Text風圧軒桁見付面積.Text = VB.Format(Fix(h1 * hw * 100 + 0.5) / 100, ml.kfa())

                ' Both 2F faces share one height, (h2 + h3)/2, and differ only in width.
                h1 = (VB.Val(Text水平建物h2.Text) + VB.Val(Text水平建物h3.Text)) / 2
                Text風圧2F張見付縦.Text = VB.Format(Fix(h1 * 1000 + 0.5) / 1000, ml.lmt())
                Text風圧2F桁見付縦.Text = VB.Format(Fix(h1 * 1000 + 0.5) / 1000, ml.lmt())
                Text風圧2F張見付巾.Text = VB.Format(VB.Val(Text水平スラブL11.Text), ml.lmt())
                hw = VB.Val(Text風圧2F張見付巾.Text)
                Text風圧2F張見付面積.Text = VB.Format(Fix(h1 * hw * 100 + 0.5) / 100, ml.kfa())
                Text風圧2F桁見付巾.Text = VB.Format(VB.Val(Text水平スラブL12.Text), ml.lmt())
                hw = VB.Val(Text風圧2F桁見付巾.Text)
                Text風圧2F桁見付面積.Text = VB.Format(Fix(h1 * hw * 100 + 0.5) / 100, ml.kfa())

            ElseIf Radio水平階数1.Checked = True Then
                ' One storey: h2 takes the place of h3 and the widths come from L11/L12. The 2F
                ' area boxes stay empty, as they were cleared above.
                h1 = (VB.Val(Text水平建物h2.Text) / 2) + Val(Text水平建物h4.Text)
                Text風圧軒張見付縦.Text = VB.Format(Fix(h1 * 1000 + 0.5) / 1000, ml.lmt())
                Text風圧軒張見付巾.Text = VB.Format(VB.Val(Text水平スラブL11.Text), ml.lmt())
                hw = VB.Val(Text風圧軒張見付巾.Text)
                Text風圧軒張見付面積.Text = VB.Format(Fix(h1 * hw * 100 + 0.5) / 100, ml.kfa())


                ' Uses the same roof rule as the two-storey branch. For example, h2 = 2.9 and h4 =
                ' 1.2 give 1.45 + 1.2 = 2.65 for 屋根形式3 and 1.45 + 0.6 = 2.05 otherwise.
                If Radio水平屋根形式3.Checked = True Then
                    h1 = (VB.Val(Text水平建物h2.Text) / 2) + Val(Text水平建物h4.Text)
                Else
                    h1 = (VB.Val(Text水平建物h2.Text) / 2) + (Val(Text水平建物h4.Text) / 2)
                End If

                Text風圧軒桁見付縦.Text = VB.Format(Fix(h1 * 1000 + 0.5) / 1000, ml.lmt())
                Text風圧軒桁見付巾.Text = VB.Format(VB.Val(Text水平スラブL12.Text), ml.lmt())
                hw = VB.Val(Text風圧軒桁見付巾.Text)
                Text風圧軒桁見付面積.Text = VB.Format(Fix(h1 * hw * 100 + 0.5) / 100, ml.kfa())
            End If

        End If

        ' Runs for both check states, after the area boxes have changed.
        Call Clear風圧Results()
    End Sub

    ''' <summary>
    ''' Computes a per-face force Pw = Q × area and a moment M = Pw × level height, sums M over the
    ''' levels for each direction, and divides by Z1 (張) or Z2 (桁) to fill both the result labels
    ''' and the adopted labels.
    ''' </summary>
    Private Sub Button風圧時計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button風圧時計算.Click
        Dim cf1 As Single
        Dim qx As Single     '速度圧
        Dim aLyx As Single
        Dim Zbk1 As Single
        Dim Zbk2 As Single
        Dim Q1 As Single
        Dim Q2 As Single
        Dim shw1 As Single
        Dim shw2 As Single
        Dim shw3 As Single
        Dim shw4 As Single
        Dim Hk1 As Single      '高さk
        Dim Hk2 As Single
        ' Val returns 0 for empty or non-numeric text, and the zero checks below rely on this to
        ' detect missing input.
        qx = Val(Label風圧速q.Text)
        aLyx = Val(Label風圧軒Cf.Text)
        Q1 = Val(Label風圧軒風圧力.Text)
        ' Areas are read from the edit boxes whether they were typed or derived, so this button
        ' works the same in both check states.
        shw2 = Val(Text風圧軒張見付面積.Text)
        shw4 = Val(Text風圧軒桁見付面積.Text)
        cf1 = Val(Label風圧2FCf.Text)
        Q2 = Val(Label風圧2F風圧力.Text)
        shw1 = Val(Text風圧2F張見付面積.Text)
        shw3 = Val(Text風圧2F桁見付面積.Text)
        Hk1 = Val(Label風圧軒位置高2.Text)
        Hk2 = Val(Label風圧2F位置高2.Text)

        Zbk1 = Val(Label水平スラブZ1.Text)
        Zbk2 = Val(Label水平スラブZ2.Text)

        Dim SPw1 As Single
        Dim SPw2 As Single
        Dim SPw3 As Single
        Dim SPw4 As Single
        Dim SM1 As Single
        Dim SM2 As Single
        Dim SM3 As Single
        Dim SM4 As Single

        Dim SMw1 As Single
        Dim SMw2 As Single
        Dim Whw1 As Single
        Dim Whw2 As Single


        SPw1 = 0
        SPw2 = 0
        SPw3 = 0
        SPw4 = 0
        SM1 = 0
        SM2 = 0
        SM3 = 0
        SM4 = 0
        SMw1 = 0
        SMw2 = 0
        Whw1 = 0
        Whw2 = 0


        ' Only Z1 is checked here; the warning names the length to enter first.
        If Val(Label水平スラブZ1.Text) = 0 Then
            MessageBox.Show(TwoLineMessage("まず、基礎おさえからの長さを", "Z2　or　Z22(>0）"), ml.msp(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Two storeys need all four areas and one storey needs only the two 軒 areas. With neither
        ' storey radio checked, no area is checked.
        If Radio水平階数2.Checked = True Then
            If Val(Text風圧軒張見付面積.Text) = 0 Or Val(Text風圧2F張見付面積.Text) = 0 Then
                MessageBox.Show(TwoLineMessage("「軒桁見付面積」以外は計算ボタンを押して初めて結果は表示されます。別途入力して下さい", "「見付面積」入替にチェックが入っている場合は入力して下さい"), ml.msp(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Val(Text風圧軒桁見付面積.Text) = 0 Or Val(Text風圧2F桁見付面積.Text) = 0 Then
                MessageBox.Show(TwoLineMessage("「軒桁見付面積」以外は計算ボタンを押して初めて結果は表示されます。別途入力して下さい", "「見付面積」入替にチェックが入っている場合は入力して下さい"), ml.msp(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        ElseIf Radio水平階数1.Checked = True Then
            If Val(Text風圧軒張見付面積.Text) = 0 Then
                MessageBox.Show(TwoLineMessage("「軒桁見付面積」以外は計算ボタンを押して初めて結果は表示されます。別途入力して下さい", "「見付面積」入替にチェックが入っている場合は入力して下さい"), ml.msp(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Val(Text風圧軒桁見付面積.Text) = 0 Then
                MessageBox.Show(TwoLineMessage("「軒桁見付面積」以外は計算ボタンを押して初めて結果は表示されます。別途入力して下さい", "「見付面積」入替にチェックが入っている場合は入力して下さい"), ml.msp(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        ' The adopted Wh label is emptied because the values it depends on are about to change.
        Label水平採用Wh.Text = ""

        ' Fix(x*100+0.9)/100 rounds up to two decimals unless the remainder past the second
        ' decimal is under 0.001. For example, Q1 = 0.75 and area 30.30 give 22.725 →
        ' Fix(2273.4)/100 = 22.73, and with Hk1 = 3.0 the moment is 68.19.
        SPw2 = VB.Fix(Q1 * shw2 * 100.0! + 0.9) / 100.0!
        SPw4 = VB.Fix(Q1 * shw4 * 100.0! + 0.9) / 100.0!
        SM2 = VB.Fix(SPw2 * Hk1 * 100.0! + 0.9) / 100.0!
        SM4 = VB.Fix(SPw4 * Hk1 * 100.0! + 0.9) / 100.0!
        Label風圧軒張Pw.Text = VB.Format(SPw2, ml.kfa())
        Label風圧軒桁Pw.Text = VB.Format(SPw4, ml.kfa())
        Label風圧軒張M.Text = VB.Format(SM2, ml.kfa())
        Label風圧軒桁M.Text = VB.Format(SM4, ml.kfa())

        ' The sums start as the 軒 moments alone, which is already the final value for one storey.
        Label風圧張ΣM.Text = VB.Format(SM2, ml.kfa())
        Label風圧桁ΣM.Text = VB.Format(SM4, ml.kfa())

        '2階での計算

        If Radio水平階数2.Checked = True Then
            SPw1 = VB.Fix(Q2 * shw1 * 100.0! + 0.9) / 100.0!
            SPw3 = VB.Fix(Q2 * shw3 * 100.0! + 0.9) / 100.0!
            SM1 = VB.Fix(SPw1 * Hk2 * 100.0! + 0.9) / 100.0!
            SM3 = VB.Fix(SPw3 * Hk2 * 100.0! + 0.9) / 100.0!
            Label風圧2F張Pw.Text = VB.Format(SPw1, ml.kfa())
            Label風圧2F桁Pw.Text = VB.Format(SPw3, ml.kfa())
            Label風圧2F張M.Text = VB.Format(SM1, ml.kfa())
            Label風圧2F桁M.Text = VB.Format(SM3, ml.kfa())

            ' For two storeys the sum adds the two displayed moments, read back from label text,
            ' so it uses the rounded figures the user sees.
            Label風圧張ΣM.Text = VB.Format(Val(Label風圧軒張M.Text) + Val(Label風圧2F張M.Text), ml.kfa())
            Label風圧桁ΣM.Text = VB.Format(Val(Label風圧軒桁M.Text) + Val(Label風圧2F桁M.Text), ml.kfa())
        End If

        SMw1 = Val(Label風圧張ΣM.Text)
        SMw2 = Val(Label風圧桁ΣM.Text)

        ' Each direction's moment sum is divided by its own Z with the same +0.9 rounding. For
        ' example, ΣM = 68.19 and Z1 = 4.0 give Fix(1704.75 + 0.9)/100 = 17.05, which is then
        ' copied to the adopted label.
        Label風圧張Whw1.Text = VB.Format(Fix((SMw1 * 100) / Zbk1 + 0.9) / 100, ml.kfa())
        Label風圧桁Whw2.Text = VB.Format(Fix((SMw2 * 100) / Zbk2 + 0.9) / 100, ml.kfa())
        Label水平採用Whw1.Text = Label風圧張Whw1.Text
        Label水平採用Whw2.Text = Label風圧桁Whw2.Text

    End Sub

    ''' <summary>
    ''' Any edit to either Qe box empties every result derived from Qe, including the adopted
    ''' labels, so no result from an older Qe stays on screen until 地震時計算 runs again.
    ''' </summary>
    Private Sub Text地震Qe_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text地震軒Qe.TextChanged, Text地震2FQe.TextChanged
        Label地震軒M.Text = ""
        Label地震2FM.Text = ""
        Label地震ΣM.Text = ""
        Label地震張Whe1.Text = ""
        Label地震桁Whe2.Text = ""
        Label水平採用Whe1.Text = ""
        Label水平採用Whe2.Text = ""
        Label水平採用Wh.Text = ""
        Label水平採用Whe11.Text = ""
        Label水平採用Whe21.Text = ""
    End Sub

    ''' <summary>
    ''' Copies Qe from maincad only when KeisanHoho is 11; for any other value the button does
    ''' nothing. An empty LabelＰeR層 stops the copy with a warning, and the 2F value is copied only
    ''' for two storeys. Setting the boxes fires Text地震Qe_TextChanged, which clears the old results.
    ''' </summary>
    Private Sub Button地震せん断力複写_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button地震せん断力複写.Click
        If KeisanHoho = 11 Then
            If maincad.LabelＰeR層.Text = "" Then
                MessageBox.Show(TwoLineMessage("まず、『Ｐe』を計算して下さい", "bandingbox-pe-click"), ml.msp(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            Text地震軒Qe.Text = maincad.LabelＰeR層.Text
            If Radio水平階数2.Checked = True Then
                Text地震2FQe.Text = maincad.LabelＰe2層.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same path as the 風圧 calculation, with one force per level: M = Qe × level
    ''' height, summed over the levels, then divided by Z1 and by Z2.
    ''' </summary>
    Private Sub Button地震時計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button地震時計算.Click
        Dim Qe1 As Single
        Dim Qe2 As Single
        Dim He1 As Single

        Dim He2 As Single
        Dim Zbk1 As Single
        Dim Zbk2 As Single
        Dim SMe2 As Single
        Dim SMe1 As Single
        Dim SMe3 As Single
        Dim Whe1 As Single
        Dim Whe2 As Single


        Qe1 = Val(Text地震軒Qe.Text)
        Qe2 = Val(Text地震2FQe.Text)
        He1 = Val(Label地震軒位置高.Text)

        He2 = Val(Label地震2F位置高.Text)

        Zbk1 = Val(Label水平スラブZ1.Text)
        Zbk2 = Val(Label水平スラブZ2.Text)

        SMe1 = 0.0
        SMe2 = 0.0
        SMe3 = 0.0
        Whe1 = 0.0
        Whe2 = 0.0
        ' These two adopted labels are cleared before the checks, so they end up empty even when a
        ' check below stops the calculation.
        Label水平採用Whe11.Text = ""
        Label水平採用Whe21.Text = ""

        If Val(Label水平スラブZ1.Text) = 0 Then
            MessageBox.Show(TwoLineMessage("まず、基礎おさえからの長さを", "Z2　or　Z22(>0）"), ml.msp(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' The 2F Qe is required only with two storeys.
        If Radio水平階数2.Checked = True Then
            If Val(Text地震軒Qe.Text) = 0 Or Val(Text地震2FQe.Text) = 0 Then
                MessageBox.Show(TwoLineMessage("まず、Qeを入力してください", "Qe"), ml.msp(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        ElseIf Radio水平階数1.Checked = True Then
            If Val(Text地震軒Qe.Text) = 0 Then
                MessageBox.Show(TwoLineMessage("まず、Qeを入力してください", "Qe"), ml.msp(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        ' For example, Qe1 = 12.5 and He1 = 3.2 give Fix(4000 + 0.9)/100 = 40.00.
        SMe2 = VB.Fix(Qe1 * He1 * 100.0! + 0.9) / 100.0!
        Label地震軒M.Text = VB.Format(SMe2, ml.kfa())
        Label地震ΣM.Text = VB.Format(SMe2, ml.kfa())

        If Radio水平階数2.Checked = True Then
            SMe1 = VB.Fix(Qe2 * He2 * 100.0! + 0.9) / 100.0!
            Label地震2FM.Text = VB.Format(SMe1, ml.kfa())
            Label地震ΣM.Text = VB.Format(Val(Label地震軒M.Text) + Val(Label地震2FM.Text), ml.kfa())
        End If

        ' Unlike the 風圧 path, a single total moment feeds both directions: Whe1 divides it by Z1
        ' and Whe2 divides it by Z2.
        SMe3 = Val(Label地震ΣM.Text)

        Label地震張Whe1.Text = VB.Format(Fix((SMe3 * 100) / Zbk1 + 0.9) / 100, ml.kfa())
        Label地震桁Whe2.Text = VB.Format(VB.Fix((SMe3 * 100) / Zbk2 + 0.9) / 100, ml.kfa())
        Label水平採用Whe1.Text = Label地震張Whe1.Text
        Label水平採用Whe2.Text = Label地震桁Whe2.Text

    End Sub

    ''' <summary>
    ''' Copies the form's horizontal-load inputs and results into Beta水平荷重 by fixed index. Radio
    ''' groups become codes 1 to 4, check boxes become Booleans, and everything else is the raw
    ''' text, so any change of index must match whatever reads this array.
    ''' </summary>
    Private Sub tab()
        ベタ基礎登録Chk = True
        採用応力度表示Chk = False
        If Radio水平建物形式1.Checked Then
            Beta水平荷重(0) = 1
        Else
            Beta水平荷重(0) = 2
        End If
        ' If none of the three roof radios is checked, index 1 keeps its previous value; index 16
        ' behaves the same way for the four 粗度 radios.
        If Radio水平屋根形式1.Checked Then
            Beta水平荷重(1) = 1
        ElseIf Radio水平屋根形式2.Checked Then
            Beta水平荷重(1) = 2
        ElseIf Radio水平屋根形式3.Checked Then
            Beta水平荷重(1) = 3
        End If
        If Radio水平階数1.Checked Then
            Beta水平荷重(2) = 1
        Else
            Beta水平荷重(2) = 2
        End If
        Beta水平荷重(3) = Text水平スラブL11.Text
        Beta水平荷重(4) = Text水平スラブL12.Text
        Beta水平荷重(5) = Text水平スラブL21.Text
        Beta水平荷重(6) = Text水平スラブL22.Text
        Beta水平荷重(7) = Label水平スラブZ1.Text
        Beta水平荷重(8) = Label水平スラブZ2.Text
        Beta水平荷重(9) = Text水平建物h0.Text
        Beta水平荷重(10) = Text水平建物h1.Text
        Beta水平荷重(11) = Text水平建物h2.Text
        Beta水平荷重(12) = Text水平建物h3.Text
        Beta水平荷重(13) = Text水平建物h4.Text
        Beta水平荷重(14) = Label水平建物Σh.Text
        Beta水平荷重(15) = Text水平建物H.Text
        If Radio風圧粗度1.Checked Then
            Beta水平荷重(16) = 1
        ElseIf Radio風圧粗度2.Checked Then
            Beta水平荷重(16) = 2
        ElseIf Radio風圧粗度3.Checked Then
            Beta水平荷重(16) = 3
        ElseIf Radio風圧粗度4.Checked Then
            Beta水平荷重(16) = 4
        End If
        Beta水平荷重(17) = Combo風圧粗度風速.Text
        Beta水平荷重(18) = Label風圧速Gf.Text
        Beta水平荷重(19) = Label風圧速Er.Text
        Beta水平荷重(20) = Label風圧速E.Text
        Beta水平荷重(21) = Label風圧速q.Text
        Beta水平荷重(22) = Label風圧軒位置高1.Text
        Beta水平荷重(23) = Label風圧軒kz.Text
        Beta水平荷重(24) = Label風圧軒CpeU.Text
        Beta水平荷重(25) = Label風圧軒CpeD.Text
        Beta水平荷重(26) = Label風圧軒Cf.Text
        Beta水平荷重(27) = Label風圧2F位置高1.Text
        Beta水平荷重(28) = Label風圧2Fkz.Text
        Beta水平荷重(29) = Label風圧2FCpeU.Text
        Beta水平荷重(30) = Label風圧2FCpeD.Text
        Beta水平荷重(31) = Label風圧2FCf.Text
        Beta水平荷重(32) = Text風圧軒張見付縦.Text
        Beta水平荷重(33) = Text風圧軒張見付巾.Text
        Beta水平荷重(34) = Text風圧軒張見付面積.Text
        Beta水平荷重(35) = Label風圧軒張Pw.Text
        Beta水平荷重(36) = Label風圧軒張M.Text
        Beta水平荷重(37) = Text風圧2F張見付縦.Text
        Beta水平荷重(38) = Text風圧2F張見付巾.Text
        Beta水平荷重(39) = Text風圧2F張見付面積.Text
        Beta水平荷重(40) = Label風圧2F張Pw.Text
        Beta水平荷重(41) = Label風圧2F張M.Text
        Beta水平荷重(42) = Label風圧張ΣM.Text
        Beta水平荷重(43) = Label風圧張Whw1.Text
        Beta水平荷重(44) = Text風圧軒桁見付縦.Text
        Beta水平荷重(45) = Text風圧軒桁見付巾.Text
        Beta水平荷重(46) = Text風圧軒桁見付面積.Text
        Beta水平荷重(47) = Label風圧軒桁Pw.Text
        Beta水平荷重(48) = Label風圧軒桁M.Text
        Beta水平荷重(49) = Text風圧2F桁見付縦.Text
        Beta水平荷重(50) = Text風圧2F桁見付巾.Text
        Beta水平荷重(51) = Text風圧2F桁見付面積.Text
        Beta水平荷重(52) = Label風圧2F桁Pw.Text
        Beta水平荷重(53) = Label風圧2F桁M.Text
        Beta水平荷重(54) = Label風圧桁ΣM.Text
        Beta水平荷重(55) = Label風圧桁Whw2.Text
        Beta水平荷重(56) = Text地震軒Qe.Text
        Beta水平荷重(57) = Label地震軒M.Text
        Beta水平荷重(58) = Text地震2FQe.Text
        Beta水平荷重(59) = Label地震2FM.Text
        Beta水平荷重(60) = Label地震ΣM.Text
        Beta水平荷重(61) = Label地震張Whe1.Text
        Beta水平荷重(62) = Label地震桁Whe2.Text
        Beta水平荷重(63) = Label水平採用Wh.Text
        Beta水平荷重(64) = Label風圧軒風圧力.Text
        Beta水平荷重(65) = Label風圧2F風圧力.Text
        Beta水平荷重(66) = Check耐風等級2.Checked
        Beta水平荷重(67) = Label水平採用Whw11.Text
        Beta水平荷重(68) = Label水平採用Whw21.Text
        Beta水平荷重(69) = Check耐震等級3.Checked
        Beta水平荷重(70) = Label水平採用Whe11.Text
        Beta水平荷重(71) = Label水平採用Whe21.Text
        Beta水平荷重(72) = Check風圧見付面積入替.Checked

        ' All six flags below receive ベタ基礎登録Chk, which was set to True at the start of this
        ' method.
        stuvwxy = ベタ基礎登録Chk
        stuuwxy = ベタ基礎登録Chk
        stuvvxy = ベタ基礎登録Chk
        stuvxxy = ベタ基礎登録Chk
        sttvwxy = ベタ基礎登録Chk
        stuwwxy = ベタ基礎登録Chk
    End Sub

    ''' <summary>
    ''' Builds a two-part warning: the instruction on the first line and the item it concerns on
    ''' the second.
    ''' </summary>
    Private Function TwoLineMessage(ByVal s1 As String, ByVal s2 As String) As String
        Return s1 & vbCrLf & s2
    End Function
End Class
