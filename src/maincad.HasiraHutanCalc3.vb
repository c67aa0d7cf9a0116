' Handles a button click that validates the 柱負担 inputs on the form, then derives per-storey sums,
' a required minimum dimension (dc) and a span-to-dc ratio, writing every intermediate value into
' its own label. The building type in ma.mh.Kaidate (0 or 1) picks a one-storey or two-storey
' branch; any other value does nothing past the shared checks. Intermediate results travel through
' label text and are read back with Val, so the rounding applied when a label is written carries
' into later steps. For each storey, dc is the larger of a buckling-based size (one of three
' formulas) and a slenderness-based size. The user's entered size is then checked against dc.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub Button柱負担計算3_Click(sender As Object, e As EventArgs) Handles Button柱負担計算3.Click
        Dim 積載用１径２階 As Single = 0
        Dim 地震用１径２階 As Single = 0
        Dim 地震用１径１階 As Single = 0
        Dim 積載用１径総 As Single = 0
        Dim Ａ1 As Single = 0
        Dim Ｂ1 As Single = 0
        Dim 地震用１径総 As Single = 0
        Dim 基準強度２階 As Single = 0
        Dim Ｈ1 As Single = 0
        Dim Ｈ2 As Single = 0
        Dim Ｈ4 As Single = 0
        Dim Ｈ5 As Single = 0
        Dim 柱径１階 As Single = 0
        Dim 柱径２階 As Single = 0
        Dim 積載は As String = ""
        Dim Ｈｗ As Single = 0
        Dim バックしこわ As Single = 0
        Dim 地震は As String = ""
        Dim りは１階 As Single = 0
        Dim りは２階 As Single = 0
        Dim 地震用総 As Single = 0

        ' This flag is set before any validation, so it stays True even when the handler exits
        ' early below.
        ma.mh.HozonCHK = True
        ' Clearing every output first means an early exit leaves no stale figures from a previous
        ' run on screen.
        Text柱負担１階dcl.Text = ""
        Text柱負担２階dcl.Text = ""
        Text柱負担１階dc.Text = ""
        Text柱負担２階dc.Text = ""
        Label柱負担１径１階外周.Text = ""
        Label柱負担１径２階外周.Text = ""
        Label柱負担１径１階内部.Text = ""
        Label柱負担１径２階内部.Text = ""
        Label柱負担１径１階下外周.Text = ""
        Label柱負担１径１階下内部.Text = ""
        Label柱負担１径１階横架材簡.Text = ""
        Label柱負担１径２階横架材簡.Text = ""
        Label柱負担１径１階l5270.Text = ""
        Label柱負担１径２階l5270.Text = ""
        Label柱負担１径１階l866.Text = ""
        Label柱負担１径２階l866.Text = ""
        Label柱負担１径１階WdAe.Text = ""
        Label柱負担１径２階WdAe.Text = ""
        Label柱負担１径１階座屈.Text = ""
        Label柱負担１径２階座屈.Text = ""
        Label柱負担１径１階細長比.Text = ""
        Label柱負担１径２階細長比.Text = ""


        ' Val of an empty or non-numeric box gives 0, so blank input is rejected in the same way
        ' as an explicit zero.
        If Val(Text柱負担屋根荷重.Text) = 0 Then
            MessageBox.Show(ma.ml.nem, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Combo柱負担樹種.Text = "" Then
            MessageBox.Show(ma.ml.nen, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If Val(Label柱負担１径１階基準強度.Text) = 0 Then
            MessageBox.Show(ma.ml.neo, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The one-storey branch reads only first-storey inputs, but it reuses variables whose
        ' names say 2階 as scratch.
        If ma.mh.Kaidate = 0 Then '1階建ての場合
            ' When the supported value is zero the 外周 label stays empty, and りは１階 below then reads
            ' it as 0.
            If Val(Label柱負担柱１階支荷重.Text) = 0 Then
            Else
                Label柱負担１径１階外周.Text = Format(Val(Label柱負担柱１階支荷重.Text), ma.ml.lmt)
            End If
            ' The exit comes after 外周 has been written, so that label can stay filled while all
            ' later outputs stay blank.
            If Val(Label柱負担柱２階屋根.Text) = 0 And Val(Text柱負担面積.Text) = 0 Then Exit Sub
            積載用１径２階 = Val(Label柱負担柱２階屋根.Text)
            地震用１径２階 = Val(Text柱負担内壁荷重.Text)
            Ｈ1 = Val(Text柱負担１階階高.Text)
            柱径１階 = Val(Label柱負担内壁荷重１階.Text)
            柱径２階 = Val(Label柱負担内壁荷重２階.Text)
            Ｂ1 = Val(Label柱負担柱１階壁.Text)
            りは１階 = Val(Label柱負担１径１階外周.Text)
            ' The area box is reformatted in place and copied to the label, and every later step
            ' reads the label, so the formatted value (not the raw entry) is what gets used.
            Text柱負担面積.Text = Format(Val(Text柱負担面積.Text), ma.ml.kfa)
            Label柱負担１径負担面積.Text = Text柱負担面積.Text
            ' The detailed (２径) results were built for the area in Text詳細柱負担負担面積, so a different
            ' area makes them stale. On Yes they are cleared and their backgrounds reset. On No
            ' both the old results and the old detailed area are kept.
            If Not Label柱負担２径１階小径1.Text = "" And Not Val(Text詳細柱負担負担面積.Text) = Val(Text柱負担面積.Text) Then
                If MessageBox.Show(ma.ml.nep, ma.ml.ª, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Text詳細柱負担負担面積.Text = Text柱負担面積.Text
                    Label柱負担２径２階小径1.Text = ""
                    Label柱負担２径２階小径2.Text = ""
                    Label柱負担２径２階小径3.Text = ""
                    Label柱負担２径１階小径1.Text = ""
                    Label柱負担２径１階小径2.Text = ""
                    Label柱負担２径１階小径3.Text = ""
                    Label柱負担２径２階小径1.BackColor = Drawing.Color.FromKnownColor(KnownColor.Window)
                    Label柱負担２径２階小径2.BackColor = Drawing.Color.FromKnownColor(KnownColor.Window)
                    Label柱負担２径２階小径3.BackColor = Drawing.Color.FromKnownColor(KnownColor.Window)
                    Label柱負担２径１階小径1.BackColor = Drawing.Color.FromKnownColor(KnownColor.Window)
                    Label柱負担２径１階小径2.BackColor = Drawing.Color.FromKnownColor(KnownColor.Window)
                    Label柱負担２径１階小径3.BackColor = Drawing.Color.FromKnownColor(KnownColor.Window)
                End If
            Else
                ' With no detailed result, or the same area, the detailed area box is just kept in
                ' step.
                Text詳細柱負担負担面積.Text = Text柱負担面積.Text
            End If
            地震用１径１階 = Val(Label柱負担１径負担面積.Text)
            地震用１径総 = Val(Label柱負担１径１階基準強度.Text)

            ' The label value is added at 1/1000 of the roof scale, then the total is rounded half
            ' up to three decimals. For example, 2.345 and 300 give 2345 + 150 + 0.5 = 2495.5,
            ' which is truncated to 2495 and shown as 2.495.
            Label柱負担１径１階内部.Text = Format(Fix(積載用１径２階 * 1000 + 0.5 * 柱径１階 + 0.5) / 1000, ma.ml.lmt)
            Label柱負担１径１階横架材簡.Text = Text横架平家.Text

            Ｈ4 = Val(Label柱負担１径１階横架材簡.Text)

            ' Fix(x + 0.5) rounds half up for positive x. With a span of 2700 this gives 51 here
            ' and 312 on the next line; both thresholds decide the buckling branch below.
            Label柱負担１径１階l5270.Text = Fix(Val(Label柱負担１径１階横架材簡.Text) / 52.7 + 0.5)
            Label柱負担１径１階l866.Text = Fix(Val(Label柱負担１径１階横架材簡.Text) / 8.66 + 0.5)
            ' Load times area over (11/30 × strength), scaled by 1000, then square-rooted and
            ' rounded. For example, 10 × 5 / (11/30 × 20) × 1000 = 6818.2, whose root 82.57 rounds
            ' to 83. Hw repeats the same figure as a number so the comparisons need no second Val.
            Label柱負担１径１階WdAe.Text = Fix(Math.Sqrt(りは１階 * 地震用１径１階 / (11 / 30 * 地震用１径総) * 1000) + 0.5)

            Ｈｗ = Fix(Math.Sqrt(りは１階 * 地震用１径１階 / (11 / 30 * 地震用１径総) * 1000) + 0.5) 'LIEΔ
            If Val(Label柱負担１径１階l5270.Text) > Ｈｗ Then 'l5270>LIEΔ

                ' A double square root, rounded up with + 0.999. For example, a span of 2700 with
                ' Hw = 30 gives the fourth root of 26,244,000, which is 71.57, so the result is
                ' 72.
                Label柱負担１径１階座屈.Text = Fix(Math.Sqrt(Math.Sqrt(12 * Ｈ4 ^ 2 / 3000 * Ｈｗ ^ 2)) + 0.999)
            Else

                If Val(Label柱負担１径１階l866.Text) < Ｈｗ Then
                    ' Between the two thresholds nothing is added, so the buckling size is Hw
                    ' itself.
                    Label柱負担１径１階座屈.Text = Ｈｗ
                Else

                    ' For example, a span of 2700 with Hw = 83 gives 35.98 + √(1294.4 + 5299.2) =
                    ' 117.18, which rounds up to 118.
                    Label柱負担１径１階座屈.Text = Fix((Ｈ4 / 75.05 + Math.Sqrt((Ｈ4 / 75.05) ^ 2 + (Ｈｗ) ^ 2 / (13 / 10))) + 0.999)

                End If
            End If

            ' This is the smallest whole d for which √12 × span / d does not exceed 150. For
            ' example, a span of 2700 gives 62.35, which becomes 63.
            Label柱負担１径１階細長比.Text = Fix(Math.Sqrt(12) * Ｈ4 / 150 + 0.999)

            ' dc keeps the larger of the two sizes; on a tie the slenderness label is taken, which
            ' has the same value. With the examples above, max(118, 63) = 118.
            If Val(Label柱負担１径１階座屈.Text) > Val(Label柱負担１径１階細長比.Text) Then
                Text柱負担１階dc.Text = Val(Label柱負担１径１階座屈.Text)
            Else
                Text柱負担１階dc.Text = Val(Label柱負担１径１階細長比.Text)
            End If
            積載用１径２階 = Fix(Ｈ4 / Val(Text柱負担１階dc.Text) * 10) / 10
            Text柱負担１階dcl.Text = ma.ml.nbc & 積載用１径２階
            ' Later checks run only when the JAS combo holds ma.ml.nay; otherwise a single warning
            ' is shown. The dc results above stay on screen in both cases.
            If Combo柱負担１階JAS.Text = ma.ml.nay Then
                If Combo柱負担１階樹種等.Text <> "" And Combo柱負担樹種.Text <> "" Then
                    ' A storey species that differs from the main species warns and skips the size
                    ' check entirely.
                    If Combo柱負担１階樹種等.Text <> Combo柱負担樹種.Text Then
                        MessageBox.Show(ma.ml.nbg, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Else
                        If Val(Text柱負担１階柱小径.Text) > 0 Then
                            ' An entered size below dc is discarded together with the four labels
                            ' derived from it, so the user has to re-enter it. A zero or blank
                            ' entry gets a separate warning instead.
                            If Val(Text柱負担１階柱小径.Text) < Val(Text柱負担１階dc.Text) Then
                                MessageBox.Show(ma.ml.neq, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                Text柱負担１階柱小径.Text = ""
                                Label柱負担１階横架材間.Text = ""
                                Label柱負担１階二次半径.Text = ""
                                Label柱負担１階有効細.Text = ""
                                Label柱負担１階柱小径比率.Text = ""
                            End If
                        Else
                            MessageBox.Show(ma.ml.ner, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        End If
                    End If
                End If
            Else
                MessageBox.Show(ma.ml.nbb, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If

        Else
            ' The two-storey branch also requires a second-storey strength, since it divides by it
            ' for the upper floor.
            If ma.mh.Kaidate = 1 Then '2階建ての場合
                If Val(Label柱負担１径２階基準強度.Text) = 0 Then
                    MessageBox.Show(ma.ml.neo, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                If Val(Label柱負担柱１階支荷重.Text) = 0 Then
                Else
                    Label柱負担１径１階外周.Text = Format(Val(Label柱負担柱１階支荷重.Text), ma.ml.lmt)
                End If
                If Val(Label柱負担柱２階支荷重.Text) = 0 Then
                Else
                    Label柱負担１径２階外周.Text = Format(Val(Label柱負担柱２階支荷重.Text), ma.ml.lmt)
                End If

                ' This exit fires only when both the roof value and the area are zero. Either one
                ' alone lets the calculation run.
                If Val(Label柱負担柱２階屋根.Text) = 0 And Val(Text柱負担面積.Text) = 0 Then Exit Sub
                積載用１径２階 = Val(Label柱負担柱２階屋根.Text)
                地震用１径２階 = Val(Text柱負担内壁荷重.Text)
                Ｈ2 = Val(Text柱負担２階階高.Text)
                Ｈ1 = Val(Text柱負担１階階高.Text)
                柱径１階 = Val(Label柱負担内壁荷重１階.Text)
                柱径２階 = Val(Label柱負担内壁荷重２階.Text)
                Ａ1 = Val(Label柱負担柱２階床.Text)
                Ｂ1 = Val(Label柱負担柱１階壁.Text)
                りは１階 = Val(Label柱負担１径１階外周.Text)
                りは２階 = Val(Label柱負担１径２階外周.Text)

                Text柱負担面積.Text = Format(Val(Text柱負担面積.Text), ma.ml.kfa)
                Label柱負担１径負担面積.Text = Text柱負担面積.Text

                ' Here either storey's detailed result makes an area change need confirmation; the
                ' one-storey branch checks only the first-storey label.
                If (Not Label柱負担２径２階小径1.Text = "" Or Not Label柱負担２径１階小径1.Text = "") And Not Val(Text詳細柱負担負担面積.Text) = Val(Text柱負担面積.Text) Then

                    If MessageBox.Show(ma.ml.nep, ma.ml.ª, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        Text詳細柱負担負担面積.Text = Text柱負担面積.Text
                        Label柱負担２径２階小径1.Text = ""
                        Label柱負担２径２階小径2.Text = ""
                        Label柱負担２径２階小径3.Text = ""
                        Label柱負担２径１階小径1.Text = ""
                        Label柱負担２径１階小径2.Text = ""
                        Label柱負担２径１階小径3.Text = ""
                        Label柱負担２径２階小径1.BackColor = Drawing.Color.FromKnownColor(KnownColor.Window)
                        Label柱負担２径２階小径2.BackColor = Drawing.Color.FromKnownColor(KnownColor.Window)
                        Label柱負担２径２階小径3.BackColor = Drawing.Color.FromKnownColor(KnownColor.Window)
                        Label柱負担２径１階小径1.BackColor = Drawing.Color.FromKnownColor(KnownColor.Window)
                        Label柱負担２径１階小径2.BackColor = Drawing.Color.FromKnownColor(KnownColor.Window)
                        Label柱負担２径１階小径3.BackColor = Drawing.Color.FromKnownColor(KnownColor.Window)
                    End If
                Else
                    Text詳細柱負担負担面積.Text = Text柱負担面積.Text
                End If


                地震用１径１階 = Val(Label柱負担１径負担面積.Text)
                地震用１径総 = Val(Label柱負担１径１階基準強度.Text)
                基準強度２階 = Val(Label柱負担１径２階基準強度.Text)


                ' All four sums use the same 1/1000 scaling and three-decimal rounding. The
                ' first-storey interior sum also carries the full second-storey label value and
                ' the second-storey value Ａ1, which is scaled by 1000.
                Label柱負担１径２階内部.Text = Format(Fix(積載用１径２階 * 1000 + 0.5 * 柱径２階 + 0.5) / 1000, ma.ml.lmt)
                Label柱負担１径１階内部.Text = Format(Fix(積載用１径２階 * 1000 + 柱径２階 + Ａ1 * 1000 + 0.5 * 柱径１階 + 0.5) / 1000, ma.ml.lmt)
                Label柱負担１径１階下外周.Text = Format(Fix(積載用１径２階 * 1000 + 0.5 * Ｂ1 * 1000 + 0.5) / 1000, ma.ml.lmt)
                Label柱負担１径１階下内部.Text = Format(Fix(積載用１径２階 * 1000 + 0.5 * 柱径１階 + 0.5) / 1000, ma.ml.lmt)


                Label柱負担１径１階横架材簡.Text = Text横架１階.Text
                Label柱負担１径２階横架材簡.Text = Text横架２階.Text
                Ｈ4 = Val(Label柱負担１径１階横架材簡.Text)
                Ｈ5 = Val(Label柱負担１径２階横架材簡.Text)

                Label柱負担１径１階l5270.Text = Fix(Val(Label柱負担１径１階横架材簡.Text) / 52.7 + 0.5)
                Label柱負担１径２階l5270.Text = Fix(Val(Label柱負担１径２階横架材簡.Text) / 52.7 + 0.5)

                Label柱負担１径１階l866.Text = Fix(Val(Label柱負担１径１階横架材簡.Text) / 8.66 + 0.5)
                Label柱負担１径２階l866.Text = Fix(Val(Label柱負担１径２階横架材簡.Text) / 8.66 + 0.5)

                Label柱負担１径１階WdAe.Text = Fix(Math.Sqrt(りは１階 * 地震用１径１階 / (11 / 30 * 地震用１径総) * 1000) + 0.5)
                ' The upper floor uses the same area as the lower floor but pairs it with its own
                ' supported value and its own strength.
                Label柱負担１径２階WdAe.Text = Fix(Math.Sqrt(りは２階 * 地震用１径１階 / (11 / 30 * 基準強度２階) * 1000) + 0.5)
                Ｈｗ = Fix(Math.Sqrt(りは１階 * 地震用１径１階 / (11 / 30 * 地震用１径総) * 1000) + 0.5)
                バックしこわ = Fix(Math.Sqrt(りは２階 * 地震用１径１階 / (11 / 30 * 基準強度２階) * 1000) + 0.5)
                ' The same three-way choice as in the one-storey branch is applied separately to
                ' each storey, with Ｈ4/Ｈｗ for the first storey and Ｈ5/バックしこわ for the second.
                If Val(Label柱負担１径１階l5270.Text) > Ｈｗ Then
                    Label柱負担１径１階座屈.Text = Fix(Math.Sqrt(Math.Sqrt(12 * Ｈ4 ^ 2 / 3000 * Ｈｗ ^ 2)) + 0.999)
                Else
                    If Val(Label柱負担１径１階l866.Text) < Ｈｗ Then
                        Label柱負担１径１階座屈.Text = Ｈｗ
                    Else
                        Label柱負担１径１階座屈.Text = Fix((Ｈ4 / 75.05 + Math.Sqrt((Ｈ4 / 75.05) ^ 2 + (Ｈｗ) ^ 2 / (13 / 10))) + 0.999)
                    End If
                End If
                If Val(Label柱負担１径２階l5270.Text) > バックしこわ Then
                    Label柱負担１径２階座屈.Text = Fix(Math.Sqrt(Math.Sqrt(12 * Ｈ5 ^ 2 / 3000 * バックしこわ ^ 2)) + 0.999)
                Else
                    If Val(Label柱負担１径２階l866.Text) < バックしこわ Then
                        Label柱負担１径２階座屈.Text = バックしこわ
                    Else
                        Label柱負担１径２階座屈.Text = Fix((Ｈ5 / 75.05 + Math.Sqrt((Ｈ5 / 75.05) ^ 2 + (バックしこわ) ^ 2 / (13 / 10))) + 0.999)
                    End If
                End If


                Label柱負担１径１階細長比.Text = Fix(Math.Sqrt(12) * Ｈ4 / 150 + 0.999)
                Label柱負担１径２階細長比.Text = Fix(Math.Sqrt(12) * Ｈ5 / 150 + 0.999)

                ' Each storey's dc is the larger of its buckling and slenderness sizes, computed
                ' independently of the other storey.
                If Val(Label柱負担１径１階座屈.Text) > Val(Label柱負担１径１階細長比.Text) Then
                    Text柱負担１階dc.Text = Val(Label柱負担１径１階座屈.Text)
                Else
                    Text柱負担１階dc.Text = Val(Label柱負担１径１階細長比.Text)
                End If

                If Val(Label柱負担１径２階座屈.Text) > Val(Label柱負担１径２階細長比.Text) Then
                    Text柱負担２階dc.Text = Val(Label柱負担１径２階座屈.Text)
                Else
                    Text柱負担２階dc.Text = Val(Label柱負担１径２階細長比.Text)
                End If

                積載用１径２階 = Fix(Ｈ4 / Val(Text柱負担１階dc.Text) * 10) / 10
                Text柱負担１階dcl.Text = ma.ml.nbc & 積載用１径２階
                積載用１径２階 = Fix(Ｈ5 / Val(Text柱負担２階dc.Text) * 10) / 10
                Text柱負担２階dcl.Text = ma.ml.nbc & 積載用１径２階

                ' Either JAS combo not holding ma.ml.nay ends the handler with its own warning. dc
                ' and the ratios have already been written, so they remain visible.
                If Combo柱負担１階JAS.Text = ma.ml.nay Then
                Else
                    MessageBox.Show(ma.ml.nbd, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                If Combo柱負担２階JAS.Text = ma.ml.nay Then
                Else
                    MessageBox.Show(ma.ml.nbe, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' When either storey species is blank, all remaining checks are skipped without
                ' any message.
                If Combo柱負担１階樹種等.Text <> "" And Combo柱負担２階樹種等.Text <> "" Then
                    If Combo柱負担１階樹種等.Text <> Combo柱負担２階樹種等.Text Then
                        MessageBox.Show(ma.ml.nbf, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Else
                        If Not Combo柱負担樹種.Text = "" Then

                            If Combo柱負担１階樹種等.Text <> Combo柱負担樹種.Text Then
                                MessageBox.Show(ma.ml.nbg, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Else
                                If Val(Text柱負担１階柱小径.Text) > 0 Then
                                    If Val(Text柱負担１階柱小径.Text) < Val(Text柱負担１階dc.Text) Then
                                        MessageBox.Show(ma.ml.neq, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                        Text柱負担１階柱小径.Text = ""
                                        Label柱負担１階横架材間.Text = ""
                                        Label柱負担１階二次半径.Text = ""
                                        Label柱負担１階有効細.Text = ""
                                        Label柱負担１階柱小径比率.Text = ""
                                    End If
                                Else
                                    MessageBox.Show(ma.ml.ner, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                End If
                            End If

                            ' The two storey species are equal at this point, so this silent exit
                            ' fires only when the first-storey check has already shown the
                            ' ma.ml.nbg warning.
                            If Not Combo柱負担２階樹種等.Text = Combo柱負担樹種.Text Then
                                Exit Sub
                            Else
                                ' This mirrors the first-storey size check, with its own messages
                                ' (nes/net) and its own set of labels to clear.
                                If Val(Text柱負担２階柱小径.Text) > 0 Then
                                    If Val(Text柱負担２階柱小径.Text) < Val(Text柱負担２階dc.Text) Then
                                        MessageBox.Show(ma.ml.nes, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                        Text柱負担２階柱小径.Text = ""
                                        Label柱負担２階横架材間.Text = ""
                                        Label柱負担２階二次半径.Text = ""
                                        Label柱負担２階有効細.Text = ""
                                        Label柱負担２階柱小径比率.Text = ""
                                    End If
                                Else
                                    MessageBox.Show(ma.ml.net, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                End If
                            End If
                        End If
                    End If
                End If

            End If

        End If

    End Sub

End Class
