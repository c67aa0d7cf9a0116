' Button handlers on the main form that turn wall segment data and text-box inputs into wall
' lengths, areas and weights. The interior-length handler sums segment lengths from
' ma.mh.KabetyoData for the storey chosen by ma.mh.Kaidate. The area handlers multiply a length
' box by a storey-height box and an opening share. The weight handlers multiply an area box by
' summed finish weights, then call ClearJisinResultsForRecalc and SumJitairyokuWeights. Values
' pass between steps only through the text boxes, so each step reads the box an earlier step
' wrote. A length or area change blanks the weight boxes below it and, when Check未計算 is ticked,
' tints their group pale green until a weight handler produces a positive weight.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '
    '******************************************************************************
    '                   内壁長計算2.Click
    '******************************************************************************
    '
    Private Sub 外壁内長計算ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button内壁長計算2.Click

        ' tohi accumulates the total segment length, tnaga holds one diagonal segment, and ikai is
        ' the storey code that column 0 of each KabetyoData row must match.
        Dim i As Integer = 0, tohi As Single, tnaga As Single, ikai As Integer = 0

        tohi = 0
        tnaga = 0

        ' AutoCalcRunning stays True while this handler rewrites the text boxes, so code that checks it skips
        ' recalculation. Both exit paths reset it, so any new Exit Sub must reset it first.
        AutoCalcRunning = True      '表示中フラグセット

        ' Kaidate 1 maps to 1 and 2 maps to 2. Any other value leaves ikai at 0, so rows are
        ' matched against 0, and the no-data path then shows no message.
        If ma.mh.Kaidate = 1 Then
            ikai = 1
        ElseIf ma.mh.Kaidate = 2 Then
            ikai = 2
        End If

        '対象の部材がない場合
        '

        For i = 0 To ma.mh.KabetyoCount - 1
            ' A row qualifies when column 0 equals ikai and column 7 equals 2. The first match
            ' jumps to cont0. If no row matches, or KabetyoCount is 0, control falls through to
            ' the no-data path below.
            If ma.mh.KabetyoData(i, 0) = ikai And ma.mh.KabetyoData(i, 7) = 2 Then
                GoTo cont0
            End If
        Next i

        ' No-data path: the message depends on the storey, and every box derived from the length
        ' is blanked so none shows a figure from earlier data.
        If ikai = 2 Then
            MessageBox.Show(ma.ml.ocd(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf ikai = 1 Then
            MessageBox.Show(ma.ml.nfj(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Me.Text内壁重量2.Text = ""
        Me.Text内壁採用重量2.Text = ""
        Me.Text内壁長2.Text = ""
        Me.Text内壁面積2.Text = ""


        ' The ベタ基礎 boxes also show this length, so they are blanked only when Kaidate is 1.
        If ma.mh.Kaidate = 1 Then
            Textベタ基礎内立長.Text = ""
            Textベタ基礎内立重.Text = ""
            Textベタ基礎合計重量.Text = ""
            Textベタ基礎採用重量.Text = ""
            Textベタ基礎立上り重量計.Text = ""
        End If


        ' The pale green (230,255,230) tint marks the weight group as needing a new calculation.
        ' The weight handlers reset it to the Control color.
        If Me.Check未計算.Checked = True Then
            Me.Group内壁重量2.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            If ma.mh.Kaidate = 1 And Me.Check布基礎概算.Checked = False Then
                Me.Groupベタ基礎.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
        End If
        ' The flag is reset here because Exit Sub skips the reset at the end.
        AutoCalcRunning = False '表示中フラグリセット

        Exit Sub


cont0:

        ' The second pass uses the same row filter as the first and sums the length of every
        ' qualifying segment.
        For i = 0 To ma.mh.KabetyoCount - 1
            If ma.mh.KabetyoData(i, 0) = ikai And ma.mh.KabetyoData(i, 7) = 2 Then

                ' Columns 1,2 and 4,5 hold the x,y coordinates of the two ends. Axis-parallel
                ' segments use the absolute difference. Any other segment uses the Euclidean
                ' distance, e.g. ends (0,0) and (3000,4000) give 5000.
                If ma.mh.KabetyoData(i, 2) = ma.mh.KabetyoData(i, 5) Then 'y座標が等しい場合（x軸と平行）

                    tohi += Math.Abs(ma.mh.KabetyoData(i, 1) - ma.mh.KabetyoData(i, 4))

                ElseIf ma.mh.KabetyoData(i, 1) = ma.mh.KabetyoData(i, 4) Then 'x座標が等しい場合（y軸と平行）

                    tohi += Math.Abs(ma.mh.KabetyoData(i, 2) - ma.mh.KabetyoData(i, 5))

                Else '斜めの場合

                    tnaga = CType(Math.Sqrt(Math.Abs(ma.mh.KabetyoData(i, 1) - ma.mh.KabetyoData(i, 4)) ^ 2 + Math.Abs(ma.mh.KabetyoData(i, 2) - ma.mh.KabetyoData(i, 5)) ^ 2), Single)
                    tohi += tnaga
                End If

            End If
        Next i

        ' Scales the total by 1/1000 and rounds to hundredths, mostly upward: 12345 → 1234.5+0.9 →
        ' Fix 1235 → 12.35. A fraction below 0.1 in the scaled value is dropped, e.g. 12340.5 →
        ' 1234.05+0.9 → 1234 → 12.34.
        tohi = Fix(tohi / 10 + 0.9) / 100

        Me.Text内壁長2.Text = Format(tohi, ma.ml.kfa())

        ' For Kaidate 1 the same length is copied to the ベタ基礎 inner length, and its weight boxes
        ' are blanked because they were computed from the old length.
        If ma.mh.Kaidate = 1 Then
            Textベタ基礎内立長.Text = Format(tohi, ma.ml.kfa())
            Textベタ基礎内立重.Text = ""
            Textベタ基礎合計重量.Text = ""
            Textベタ基礎採用重量.Text = ""
            Textベタ基礎立上り重量計.Text = ""
        End If

        ' The interior area and weight depend on this length, so they are cleared rather than left
        ' stale.
        Me.Text内壁重量2.Text = ""
        Me.Text内壁採用重量2.Text = ""
        Me.Text内壁面積2.Text = ""


        If Me.Check未計算.Checked = True Then
            Me.Group内壁重量2.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            If ma.mh.Kaidate = 1 And Me.Check布基礎概算.Checked = False Then
                Me.Groupベタ基礎.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
        End If
        AutoCalcRunning = False  '表示中フラグリセット

    End Sub

    '******************************************************************************
    '外壁面積計算1.Click()      m_click
    '******************************************************************************
    '
    Private Sub 外壁面積計算1toolStriipMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button外壁面積計算1.Click

        Dim area0, area1 As Single
        Dim tohi As Single = 0

        area0 = 0
        area1 = 0

        ' The height box is divided by 1000. Kaidate 0 reads 平家 and 1 reads ２階. Any other value
        ' leaves tohi at 0, which makes every area 0.
        If ma.mh.Kaidate = 0 Then
            tohi = Val(Me.Text階高平家.Text) / 1000
        ElseIf ma.mh.Kaidate = 1 Then
            tohi = Val(Me.Text階高２階.Text) / 1000
        End If

        If Me.Check外壁開口面積率1.Checked = True Then

            ' The zero-ratio message is informational only; the calculation still runs with ratio
            ' 0, so all of the wall counts as solid.
            If Val(Me.Text外壁開口率1.Text) = 0 Then
                MessageBox.Show(ma.ml.ocb(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

            ' Solid area = length × (1 − ratio) × height, and opening area = length × ratio ×
            ' height, each rounded like the length. E.g. length 20, height 2800 → 2.8, ratio 0.2
            ' gives 44.8 and 11.2.
            area0 = Fix(Val(Me.Text外壁長1.Text) * (1 - Val(Me.Text外壁開口率1.Text)) * tohi * 100 + 0.9) / 100
            area1 = Fix(Val(Me.Text外壁長1.Text) * Val(Me.Text外壁開口率1.Text) * tohi * 100 + 0.9) / 100

            Me.Text外壁開口面積1.Text = Format(area1, ma.ml.kfa())

        Else
            If Val(Me.Text外壁開口面積1.Text) = 0 Then
                MessageBox.Show(ma.ml.occ(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

            ' Without a ratio, the gross area is rounded first, then the typed opening area is
            ' subtracted unrounded. A zero opening area only triggers the message.
            area0 = Fix(Val(Me.Text外壁長1.Text) * tohi * 100 + 0.9) / 100 - Val(Me.Text外壁開口面積1.Text)

        End If

        Me.Text外壁面積1.Text = Format(area0, ma.ml.kfa())


        ' The flag is raised only after the area box is written, so it suppresses recalculation
        ' only for the weight-box clearing.
        AutoCalcRunning = True      '表示中フラグセット

        Me.Text外壁重量1.Text = ""
        Me.Text外壁採用重量1.Text = ""

        If Me.Check未計算.Checked = True Then
            Me.Group外壁重量1.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
        End If

        AutoCalcRunning = False       '表示中フラグリセット

    End Sub

    '******************************************************************************
    '外壁面積計算2.Click()      m_click
    '******************************************************************************
    '
    Private Sub 外壁面積計算2toolStriipMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button外壁面積計算2.Click

        Dim area0, area1 As Single
        Dim tohi As Single = 0

        area0 = 0
        area1 = 0

        ' Unlike the first-floor-above handler, this one always takes its height from the １階 box,
        ' whatever Kaidate is.
        tohi = Val(Me.Text階高１階.Text) / 1000

        If Me.Check外壁開口面積率2.Checked = True Then

            If Val(Me.Text外壁開口率2.Text) = 0 Then
                MessageBox.Show(ma.ml.ocb(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

            area0 = Fix(Val(Me.Text外壁長2.Text) * (1 - Val(Me.Text外壁開口率2.Text)) * tohi * 100 + 0.9) / 100
            area1 = Fix(Val(Me.Text外壁長2.Text) * Val(Me.Text外壁開口率2.Text) * tohi * 100 + 0.9) / 100
            Me.Text外壁開口面積2.Text = Format(area1, ma.ml.kfa())

        Else

            ' The same rules as the first handler apply: the message does not stop the
            ' calculation, and the opening area is subtracted after rounding.
            If Val(Me.Text外壁開口面積2.Text) = 0 Then
                MessageBox.Show(ma.ml.occ(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

            area0 = Fix(Val(Me.Text外壁長2.Text) * tohi * 100 + 0.9) / 100 - Val(Me.Text外壁開口面積2.Text)

        End If

        Me.Text外壁面積2.Text = Format(area0, ma.ml.kfa())
        '

        AutoCalcRunning = True      '表示中フラグセット

        Me.Text外壁重量2.Text = ""
        Me.Text外壁採用重量2.Text = ""


        If Me.Check未計算.Checked = True Then
            Me.Group外壁重量2.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
        End If


        AutoCalcRunning = False       '表示中フラグリセット

    End Sub

    '******************************************************************************
    'Sub()      内壁面積1.Click()
    '******************************************************************************
    '
    Private Sub 内壁面積計算1toolStriipMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button内壁面積計算1.Click

        Dim area As Single = 0
        Dim tohi As Single = 0

        If ma.mh.Kaidate = 0 Then
            tohi = Val(Me.Text階高平家.Text) / 1000
        ElseIf ma.mh.Kaidate = 1 Then
            tohi = Val(Me.Text階高２階.Text) / 1000
        End If

        ' Interior area always uses the ratio form, with no zero-ratio warning. A ratio that Val
        ' reads as 0 gives the full length × height.
        area = Fix(Val(Me.Text内壁長1.Text) * (1 - Val(Me.Text内壁開口率1.Text)) * tohi * 100 + 0.9) / 100

        Me.Text内壁面積1.Text = Format(area, ma.ml.kfa())


        AutoCalcRunning = True      '表示中フラグセット

        Me.Text内壁重量1.Text = ""
        Me.Text内壁採用重量1.Text = ""

        If Me.Check未計算.Checked = True Then
            Me.Group内壁重量1.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
        End If


        AutoCalcRunning = False       '表示中フラグリセット

    End Sub

    '******************************************************************************
    '内壁面積計算2.Click()      m_click
    '******************************************************************************
    '
    Private Sub 内壁面積計算２toolStriipMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button内壁面積計算2.Click

        Dim area As Single = 0
        Dim tohi As Single = 0

        ' The height again comes only from the １階 box.
        tohi = Val(Me.Text階高１階.Text) / 1000

        area = Fix(Val(Me.Text内壁長2.Text) * (1 - Val(Me.Text内壁開口率2.Text)) * tohi * 100 + 0.9) / 100

        Me.Text内壁面積2.Text = Format(area, ma.ml.kfa())


        AutoCalcRunning = True      '表示中フラグセット

        Me.Text内壁重量2.Text = ""
        Me.Text内壁採用重量2.Text = ""

        If Me.Check未計算.Checked = True Then
            Me.Group内壁重量2.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
        End If


        AutoCalcRunning = False       '表示中フラグリセット

    End Sub

    '******************************************************************************
    '外壁重量計算1.Click()      m_click
    '******************************************************************************
    '
    Private Sub 外壁重量計算1toolStriipMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button外壁重量計算1.Click

        Dim wei0, wei1, wei2 As Single
        wei0 = 0 : wei1 = 0 : wei2 = 0

        AutoCalcRunning = True      '表示中フラグセット


        ' A positive eaves-wall area is weighted by the same four finish weights. The result,
        ' rounded to hundredths, is shown beside the area, which is re-displayed in the standard
        ' format.
        If Val(Me.Text軒上壁面積11.Text) > 0 Then    '入力されている場合
            MessageBox.Show(ma.ml.nfp(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' wei2 is only displayed. It is not added to wei0 below.
            wei2 = (Val(Me.Text外壁仕上重量11.Text) + Val(Me.Text外壁仕上重量12.Text) + Val(Me.Text外壁仕上重量13.Text) + Val(Me.Text外壁仕上重量14.Text)) * Val(Me.Text軒上壁面積11.Text)
            wei2 = Fix(wei2 * 100 + 0.9) / 100

            Me.Text軒上壁面積11.Text = Format(Val(Me.Text軒上壁面積11.Text), ma.ml.kfa())
            Me.Text軒上壁面積12.Text = Format(wei2, ma.ml.kfa())

        Else
            Me.Text軒上壁面積11.Text = ""
            Me.Text軒上壁面積12.Text = ""
        End If

        ' Wall weight = (sum of four finish weights × solid area) + (opening weight × opening
        ' area), then rounded. E.g. 0.6 × 44.8 = 26.88 plus 0.4 × 11.2 = 4.48 gives 31.36.
        wei0 = (Val(Me.Text外壁仕上重量11.Text) + Val(Me.Text外壁仕上重量12.Text) + Val(Me.Text外壁仕上重量13.Text) + Val(Me.Text外壁仕上重量14.Text)) * Val(Me.Text外壁面積1.Text)
        wei1 = Val(Me.Text外壁仕上重量15.Text) * Val(Me.Text外壁開口面積1.Text)
        wei0 = Fix((wei0 + wei1) * 100 + 0.9) / 100

        ' The computed weight is written to both the weight box and the adopted-weight box, so any
        ' earlier edit of the adopted weight is overwritten.
        Me.Text外壁重量1.Text = Format(wei0, ma.ml.kfa())
        Me.Text外壁採用重量1.Text = Format(wei0, ma.ml.kfa())

        ' A zero or negative result keeps the pale green tint, so the group still shows as
        ' uncalculated.
        If wei0 > 0 Then
            Me.Group外壁重量1.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If

        ' ClearJisinResultsForRecalc and then SumJitairyokuWeights run before AutoCalcRunning is reset.
        Call ClearJisinResultsForRecalc()
        Call SumJitairyokuWeights()

        AutoCalcRunning = False      '表示中フラグリセット

        ' GroupBox67 returns to the Control color after every run, whatever the weight came out
        ' as.
        Me.GroupBox67.BackColor = Color.FromKnownColor(KnownColor.Control)

    End Sub

    '******************************************************************************
    '外壁重量計算2.Click()      m_click
    '******************************************************************************
    '
    Private Sub 外壁重量計算２toolStriipMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button外壁重量計算2.Click

        Dim wei0, wei1, wei2 As Single
        wei0 = 0 : wei1 = 0 : wei2 = 0

        AutoCalcRunning = True      '表示中フラグセット

        ' This handler follows the same steps as the first exterior weight handler, using the
        ' boxes numbered 21–25 and the second-storey area boxes.
        If Val(Me.Text軒上壁面積21.Text) > 0 Then    '入力されている場合
            MessageBox.Show(ma.ml.nfp(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            wei2 = (Val(Me.Text外壁仕上重量21.Text) + Val(Me.Text外壁仕上重量22.Text) + Val(Me.Text外壁仕上重量23.Text) + Val(Me.Text外壁仕上重量24.Text)) * Val(Me.Text軒上壁面積21.Text)
            wei2 = Fix(wei2 * 100 + 0.9) / 100

            Me.Text軒上壁面積21.Text = Format(Val(Me.Text軒上壁面積21.Text), ma.ml.kfa())
            Me.Text軒上壁面積22.Text = Format(wei2, ma.ml.kfa())

        Else
            Me.Text軒上壁面積21.Text = ""
            Me.Text軒上壁面積22.Text = ""
        End If

        wei0 = (Val(Me.Text外壁仕上重量21.Text) + Val(Me.Text外壁仕上重量22.Text) + Val(Me.Text外壁仕上重量23.Text) + Val(Me.Text外壁仕上重量24.Text)) * Val(Me.Text外壁面積2.Text)
        wei1 = Val(Me.Text外壁仕上重量25.Text) * Val(Me.Text外壁開口面積2.Text)
        wei0 = Fix((wei0 + wei1) * 100 + 0.9) / 100

        Me.Text外壁重量2.Text = Format(wei0, ma.ml.kfa())
        Me.Text外壁採用重量2.Text = Format(wei0, ma.ml.kfa())

        If wei0 > 0 Then
            Me.Group外壁重量2.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If

        ' ClearJisinResultsForRecalc and then SumJitairyokuWeights run before the flag is reset,
        ' in the same order as the first handler.
        Call ClearJisinResultsForRecalc()
        Call SumJitairyokuWeights()

        AutoCalcRunning = False       '表示中フラグリセット

        Me.GroupBox67.BackColor = Color.FromKnownColor(KnownColor.Control)

    End Sub

    '******************************************************************************
    '内壁重量計算1.Click()      m_click
    '******************************************************************************
    '
    Private Sub 内壁重量計算1toolStriipMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button内壁重量計算1.Click

        Dim wei As Single = 0

        AutoCalcRunning = True      '表示中フラグセット

        ' Interior weight = sum of three finish weights × interior area, with no opening term.
        ' E.g. (0.2+0.1+0.05) × 30 = 10.5.
        wei = (Val(Me.Text内壁仕上重量11.Text) + Val(Me.Text内壁仕上重量12.Text) + Val(Me.Text内壁仕上重量13.Text)) * Val(Me.Text内壁面積1.Text)

        wei = Fix(wei * 100 + 0.9) / 100

        Me.Text内壁重量1.Text = Format(wei, ma.ml.kfa())
        Me.Text内壁採用重量1.Text = Format(wei, ma.ml.kfa())

        If wei > 0 Then
            Me.Group内壁重量1.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If

        ' Interior weight changes also clear the downstream results and re-sum the weights, in the
        ' same order as the exterior handlers.
        Call ClearJisinResultsForRecalc()
        Call SumJitairyokuWeights()

        AutoCalcRunning = False      '表示中フラグリセット

        Me.GroupBox67.BackColor = Color.FromKnownColor(KnownColor.Control)

    End Sub

    '******************************************************************************
    '内壁重量計算2.Click()      m_click
    '******************************************************************************
    '
    Private Sub 内壁重量計算２toolStriipMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button内壁重量計算2.Click

        Dim wei As Single = 0

        AutoCalcRunning = True      '表示中フラグセット

        ' Same formula as the first interior handler, applied to the second set of boxes.
        wei = (Val(Me.Text内壁仕上重量21.Text) + Val(Me.Text内壁仕上重量22.Text) + Val(Me.Text内壁仕上重量23.Text)) * Val(Me.Text内壁面積2.Text)

        wei = Fix(wei * 100 + 0.9) / 100

        Me.Text内壁重量2.Text = Format(wei, ma.ml.kfa())
        Me.Text内壁採用重量2.Text = Format(wei, ma.ml.kfa())

        ' As in the other weight handlers, the tint is removed only when the weight is positive.
        If wei > 0 Then
            Me.Group内壁重量2.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If

        Call ClearJisinResultsForRecalc()
        Call SumJitairyokuWeights()

        AutoCalcRunning = False       '表示中フラグリセット

        Me.GroupBox67.BackColor = Color.FromKnownColor(KnownColor.Control)

    End Sub

End Class
