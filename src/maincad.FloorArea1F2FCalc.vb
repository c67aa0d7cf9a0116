' Two button handlers compute a floor area for the first-floor and second-floor panels and write
' it, rounded to two decimals, into the area text boxes and the matching bearing-capacity and
' mat-foundation boxes. Each maps ma.mh.Kaidate to a level code ldan, then scans ma.mh.MensekiData
' for segments with that level in column 0, flag 1 in column 7 and a group number from 1 to
' KobetuMensekiCount in column 8. If any exist, the area is the sum of shoelace polygon areas
' built from those segments in the shared ma.mh.TakakuX/TakakuY buffers; otherwise the stored
' ma.mh.重床面積(ldan) is used. Both then blank the dependent weight boxes and keep AutoCalcRunning
' True while they run.
Partial Public Class maincad
    Inherits Form

    ' 「1F面積計算1」ボタンのClickイベントハンドラ
    Private Sub 床面積計算1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button床面積計算1.Click
        Dim i As Integer, j As Integer, ldan As Integer, ibuf As Integer
        Dim sbuf As Double, menseki1 As Double
        ibuf = 0 : ldan = 0 : sbuf = 0 : menseki1 = 0

        ' The flag is cleared before each of the two exits below, so any new return path must
        ' clear it too.
        AutoCalcRunning = True  ' "自動計算中"フラグon

        ' Kaidate 0, 1 and 2 map to ldan 1, 2 and 3; any other value leaves ldan 0, which matches
        ' no Select case below.
        If ma.mh.Kaidate = 0 Then
            ldan = 1
        ElseIf ma.mh.Kaidate = 1 Then
            ldan = 2
        ElseIf ma.mh.Kaidate = 2 Then
            ldan = 3
        End If

        '*** 7.2.8 複数の同面積を持たない場合は、面積連番設定とする
        For i = 1 To ma.mh.KobetuMensekiCount
            ' The first row matching the level, flag 1 and any group number jumps straight to
            ' SkipMsg, so a single qualifying segment is enough to switch to the polygon
            ' calculation.
            For j = 0 To ma.mh.MensekiCount - 1
                If ma.mh.MensekiData(j, 0) = ldan And ma.mh.MensekiData(j, 7) = 1 And ma.mh.MensekiData(j, 8) = i Then
                    GoTo SkipMsg
                End If
            Next j
        Next i

        ' Without polygon segments, the stored area for this level is used; a zero area shows a
        ' notice and blanks the area and weight boxes instead.
        Select Case ldan
            Case 3
                If ma.mh.重床面積(3) = 0 Then
                    MessageBox.Show(ma.ml.obz, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Text床面積1.Text = ""
                    Text床重量1.Text = ""
                    Text床地震時重量1.Text = ""
                    Text床採用重量1.Text = ""
                Else
                    MessageBox.Show(ma.ml.oca, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    menseki1 = ma.mh.重床面積(3)
                    ' Fix(x*100+0.9)/100 rounds up to two decimals unless the remainder beyond the
                    ' hundredths is under 0.001: 12.341 gives 1235.0, so 12.35, while 12.3405
                    ' gives 1234.95, so 12.34.
                    menseki1 = Fix(menseki1 * 100 + 0.9) / 100
                    Text床面積1.Text = Format(menseki1, ma.ml.kfa)
                    Text地耐力床面3.Text = Format(menseki1, ma.ml.kfa)
                End If
            Case 2
                If ma.mh.重床面積(2) = 0 Then
                    MessageBox.Show(ma.ml.obx, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Text床面積1.Text = ""
                    Text床重量1.Text = ""
                    Text床地震時重量1.Text = ""
                    Text床採用重量1.Text = ""
                Else
                    MessageBox.Show(ma.ml.oby, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    menseki1 = ma.mh.重床面積(2)
                    menseki1 = Fix(menseki1 * 100 + 0.9) / 100
                    Text床面積1.Text = Format(menseki1, ma.ml.kfa)
                    Text地耐力床面2.Text = Format(menseki1, ma.ml.kfa)
                End If
            Case 1
                If ma.mh.重床面積(1) = 0 Then
                    MessageBox.Show(ma.ml.obu, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Text床面積1.Text = ""
                    Text床重量1.Text = ""
                    Text床地震時重量1.Text = ""
                    Text床採用重量1.Text = ""
                Else
                    MessageBox.Show(ma.ml.obv, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    menseki1 = ma.mh.重床面積(1)
                    menseki1 = Fix(menseki1 * 100 + 0.9) / 100
                    Text床面積1.Text = Format(menseki1, ma.ml.kfa)
                    ' Only with Kaidate 0 is this area also copied to the mat-foundation area box.
                    If ma.mh.Kaidate = 0 Then Textベタ基礎面.Text = Format(menseki1, ma.ml.kfa)
                    Text地耐力床面1.Text = Format(menseki1, ma.ml.kfa)
                End If

        End Select

        ' With Kaidate 0 the mat-foundation weight boxes are blanked along with the floor weight
        ' boxes; the other Kaidate branches do nothing.
        If ma.mh.Kaidate = 0 Then
            Textベタ基礎重.Text = ""
            Textベタ基礎合計重量.Text = ""
            Textベタ基礎採用重量.Text = ""
            Textベタ基礎立上り重量計.Text = ""
        ElseIf ma.mh.Kaidate = 1 Then
        ElseIf ma.mh.Kaidate = 2 Then
        End If

        Text床重量1.Text = ""
        Text床地震時重量1.Text = ""
        Text床採用重量1.Text = ""

        ' 未計算の場合
        If Check未計算.Checked = True Then
            ' When Check未計算 is checked, the floor-weight group is tinted light green (230,255,230)
            ' to mark it as not calculated; the mat-foundation group gets the same tint only with
            ' Kaidate 0 and Check布基礎概算 unchecked.
            Group床重量1.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            ' 布基礎の場合
            If ma.mh.Kaidate = 0 And Check布基礎概算.Checked = False Then
                Groupベタ基礎.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
        End If

        AutoCalcRunning = False ' "自動計算中"フラグoff

        ' Leaving here keeps the stored-area path from falling into the SkipMsg block.
        Exit Sub

SkipMsg:
        MessageBox.Show(ma.ml.obw, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        ' Each group number is one outline. Its segments are read in MensekiData order: the first
        ' row supplies both its start (columns 1, 2) and end (columns 4, 5), and each later row
        ' only its end, so rows must be stored head-to-tail along the boundary. TakakuCount is
        ' always the next free 1-based vertex index.
        For ibuf = 1 To ma.mh.KobetuMensekiCount
            ma.mh.TakakuCount = 1
            sbuf = 0.0#
            For i = 0 To ma.mh.MensekiCount - 1
                If ma.mh.MensekiData(i, 0) = ldan And ma.mh.MensekiData(i, 7) = 1 And ma.mh.MensekiData(i, 8) = ibuf Then
                    If ma.mh.TakakuCount = 1 Then
                        ma.mh.TakakuX(1) = ma.mh.MensekiData(i, 1)
                        ma.mh.TakakuY(1) = ma.mh.MensekiData(i, 2)
                        ma.mh.TakakuX(2) = ma.mh.MensekiData(i, 4)
                        ma.mh.TakakuY(2) = ma.mh.MensekiData(i, 5)
                        ma.mh.TakakuCount = 3
                    Else
                        ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.MensekiData(i, 4)
                        ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.MensekiData(i, 5)
                        ma.mh.TakakuCount = ma.mh.TakakuCount + 1
                    End If
                End If
            Next i

            ' TakakuCount stays 1 when a group has no segments, and such a group adds nothing.
            If ma.mh.TakakuCount > 1 Then

                ' If the last endpoint lies within SakuzuGosa of vertex 1, the outline is closed:
                ' that point is snapped onto vertex 1 and dropped from the count. Otherwise a copy
                ' of vertex 1 is stored just past the last vertex. Either way, indices 1 to
                ' TakakuCount-1 hold the distinct vertices and index TakakuCount holds vertex 1.
                If ma.mh.TakakuX(ma.mh.TakakuCount - 1) >= ma.mh.TakakuX(1) - ma.mh.SakuzuGosa And _
                   ma.mh.TakakuX(ma.mh.TakakuCount - 1) <= ma.mh.TakakuX(1) + ma.mh.SakuzuGosa And _
                   ma.mh.TakakuY(ma.mh.TakakuCount - 1) >= ma.mh.TakakuY(1) - ma.mh.SakuzuGosa And _
                   ma.mh.TakakuY(ma.mh.TakakuCount - 1) <= ma.mh.TakakuY(1) + ma.mh.SakuzuGosa Then
                    ma.mh.TakakuX(ma.mh.TakakuCount - 1) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount - 1) = ma.mh.TakakuY(1)
                    ma.mh.TakakuCount = ma.mh.TakakuCount - 1
                Else
                    ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.TakakuY(1)
                End If

                ' Shoelace sum of (X(j+1)-X(j-1))*Y(j), with vertex 1 wrapping back to the last
                ' vertex and the last vertex wrapping forward to vertex 1. Example: segments
                ' (0,0)→(4000,0)→(4000,3000)→(0,3000)→(0,0) give count 6, snapped to 5. The terms
                ' are 0, 0, -12,000,000 and -12,000,000, for a sum of -24,000,000. A group with a
                ' single open segment sums to 0.
                For j = 1 To ma.mh.TakakuCount - 1
                    If j = 1 Then
                        sbuf = (ma.mh.TakakuX(j + 1) - ma.mh.TakakuX(ma.mh.TakakuCount - 1)) * ma.mh.TakakuY(j)
                    ElseIf j = ma.mh.TakakuCount - 1 Then
                        sbuf = sbuf + (ma.mh.TakakuX(1) - ma.mh.TakakuX(j - 1)) * ma.mh.TakakuY(j)
                    Else
                        sbuf = sbuf + (ma.mh.TakakuX(j + 1) - ma.mh.TakakuX(j - 1)) * ma.mh.TakakuY(j)
                    End If
                Next j

                ' The sign follows the winding direction, so each group's absolute value is added.
                menseki1 = menseki1 + Math.Abs(sbuf)
            End If
        Next ibuf

        ' The divisor is 2 for the shoelace half times 1,000,000 for coordinate-unit scaling: the
        ' rectangle example gives 24,000,000 / 2,000,000 = 12, shown as 12.00.
        menseki1 = menseki1 / 2000000.0#
        menseki1 = Fix(menseki1 * 100 + 0.9) / 100
        Text床面積1.Text = Format(menseki1, ma.ml.kfa)


        ' Kaidate picks the bearing-capacity box for the 1F area: 0 → box 1 plus the
        ' mat-foundation area, 1 → box 2, 2 → box 3. This matches the ldan cases in the
        ' stored-area path.
        If ma.mh.Kaidate = 0 Then
            Textベタ基礎面.Text = Format(menseki1, ma.ml.kfa)
            Text地耐力床面1.Text = Format(menseki1, ma.ml.kfa)
            Textベタ基礎重.Text = ""
            Textベタ基礎合計重量.Text = ""
            Textベタ基礎採用重量.Text = ""
            Textベタ基礎立上り重量計.Text = ""
        ElseIf ma.mh.Kaidate = 1 Then
            Text地耐力床面2.Text = Format(menseki1, ma.ml.kfa)
        ElseIf ma.mh.Kaidate = 2 Then
            Text地耐力床面3.Text = Format(menseki1, ma.ml.kfa)
        End If

        Text床重量1.Text = ""
        Text床地震時重量1.Text = ""
        Text床採用重量1.Text = ""

        ' 未計算の場合
        If Check未計算.Checked = True Then
            Group床重量1.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            ' 布基礎の場合
            If ma.mh.Kaidate = 0 And Check布基礎概算.Checked = False Then
                Groupベタ基礎.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
        End If

        AutoCalcRunning = False ' "自動計算中"フラグoff
    End Sub

    ' 「2F面積計算2」ボタンのClickイベントハンドラ
    Private Sub 床面積計算2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button床面積計算2.Click
        Dim i As Integer, n As Integer, ibuf As Integer, nn As Integer
        Dim sbuf As Double, menseki2 As Double, ddd As Double, akizuri As Double
        Dim ldan As Integer
        ddd = 0.0# : sbuf = 0.0# : menseki2 = 0 : akizuri = 0 : ldan = 0 : ibuf = 0

        AutoCalcRunning = True  ' "自動計算中"フラグon

        ' For the same Kaidate, the 2F handler uses an ldan one lower than the 1F handler: 1 → 1,
        ' 2 → 2. Kaidate 0 leaves ldan 0, so the scan looks for level-0 rows; if none match, no
        ' Select case runs and only the clearing steps follow.
        If ma.mh.Kaidate = 1 Then
            ldan = 1
        ElseIf ma.mh.Kaidate = 2 Then
            ldan = 2
        End If

        '*** 7.2.8 複数の同面積を持たない場合は、面積連番設定とする
        For ibuf = 1 To ma.mh.KobetuMensekiCount
            For n = 0 To ma.mh.MensekiCount - 1
                If ma.mh.MensekiData(n, 0) = ldan And ma.mh.MensekiData(n, 7) = 1 And ma.mh.MensekiData(n, 8) = ibuf Then
                    GoTo SkipMsg
                End If
            Next n
        Next ibuf

        ' This is the same fallback as in the 1F handler, with no case for level 3, and results go
        ' to the 2F boxes.
        Select Case ldan

            Case 2
                If ma.mh.重床面積(2) = 0 Then
                    MessageBox.Show(ma.ml.obx, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Text床面積2.Text = ""
                    Text床重量2.Text = ""
                    Text床地震時重量2.Text = ""
                    Text床採用重量2.Text = ""
                Else
                    MessageBox.Show(ma.ml.oby, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    menseki2 = ma.mh.重床面積(2)
                    menseki2 = Fix(menseki2 * 100 + 0.9) / 100
                    Text床面積2.Text = Format(menseki2, ma.ml.kfa)
                    Text地耐力床面2.Text = Format(menseki2, ma.ml.kfa)
                End If

            Case 1
                If ma.mh.重床面積(1) = 0 Then
                    MessageBox.Show(ma.ml.obu, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Text床面積2.Text = ""
                    Text床重量2.Text = ""
                    Text床地震時重量2.Text = ""
                    Text床採用重量2.Text = ""
                Else
                    MessageBox.Show(ma.ml.obv, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    menseki2 = ma.mh.重床面積(1)
                    menseki2 = Fix(menseki2 * 100 + 0.9) / 100
                    Text床面積2.Text = Format(menseki2, ma.ml.kfa)
                    ' With Kaidate 1, this area also becomes the mat-foundation area.
                    If ma.mh.Kaidate = 1 Then Textベタ基礎面.Text = Format(menseki2, ma.ml.kfa)
                    Text地耐力床面1.Text = Format(menseki2, ma.ml.kfa)
                End If

        End Select

        ' With Kaidate 1 the mat-foundation weight boxes are blanked; Kaidate 2 changes nothing
        ' here.
        If ma.mh.Kaidate = 1 Then
            Textベタ基礎重.Text = ""
            Textベタ基礎合計重量.Text = ""
            Textベタ基礎採用重量.Text = ""
            Textベタ基礎立上り重量計.Text = ""
        ElseIf ma.mh.Kaidate = 2 Then
        End If

        Text床重量2.Text = ""
        Text床地震時重量2.Text = ""
        Text床採用重量2.Text = ""

        ' 未計算の場合
        If Check未計算.Checked = True Then
            ' The tint rule is the same as for 1F, but the mat-foundation group is tinted only
            ' with Kaidate 1.
            Group床重量2.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            ' 布基礎の場合
            If ma.mh.Kaidate = 1 And Check布基礎概算.Checked = False Then
                Groupベタ基礎.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
        End If

        AutoCalcRunning = False ' "自動計算中"フラグoff

        Exit Sub

SkipMsg:
        MessageBox.Show(ma.ml.obw, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        nn = 0

        ' This builds, closes and shoelace-sums each group the same way as the 1F handler. It
        ' overwrites the shared TakakuX/TakakuY buffers, which hold the last group's outline
        ' afterwards.
        For ibuf = 1 To ma.mh.KobetuMensekiCount
            ma.mh.TakakuCount = 1
            sbuf = 0.0#
            For n = 0 To ma.mh.MensekiCount - 1
                If ma.mh.MensekiData(n, 0) = ldan And ma.mh.MensekiData(n, 7) = 1 And ma.mh.MensekiData(n, 8) = ibuf Then
                    If ma.mh.TakakuCount = 1 Then
                        ma.mh.TakakuX(1) = ma.mh.MensekiData(n, 1)
                        ma.mh.TakakuY(1) = ma.mh.MensekiData(n, 2)
                        ma.mh.TakakuX(2) = ma.mh.MensekiData(n, 4)
                        ma.mh.TakakuY(2) = ma.mh.MensekiData(n, 5)
                        ma.mh.TakakuCount = 3
                    Else
                        ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.MensekiData(n, 4)
                        ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.MensekiData(n, 5)
                        ma.mh.TakakuCount = ma.mh.TakakuCount + 1
                    End If
                End If
            Next n

            If ma.mh.TakakuCount > 1 Then

                If ma.mh.TakakuX(ma.mh.TakakuCount - 1) >= ma.mh.TakakuX(1) - ma.mh.SakuzuGosa And _
                   ma.mh.TakakuX(ma.mh.TakakuCount - 1) <= ma.mh.TakakuX(1) + ma.mh.SakuzuGosa And _
                   ma.mh.TakakuY(ma.mh.TakakuCount - 1) >= ma.mh.TakakuY(1) - ma.mh.SakuzuGosa And _
                   ma.mh.TakakuY(ma.mh.TakakuCount - 1) <= ma.mh.TakakuY(1) + ma.mh.SakuzuGosa Then
                    ma.mh.TakakuX(ma.mh.TakakuCount - 1) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount - 1) = ma.mh.TakakuY(1)
                    ma.mh.TakakuCount = ma.mh.TakakuCount - 1
                Else
                    ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.TakakuY(1)
                End If

                For n = 1 To ma.mh.TakakuCount - 1
                    If n = 1 Then
                        sbuf = (ma.mh.TakakuX(n + 1) - ma.mh.TakakuX(ma.mh.TakakuCount - 1)) * ma.mh.TakakuY(n)
                    ElseIf n = ma.mh.TakakuCount - 1 Then
                        sbuf = sbuf + (ma.mh.TakakuX(1) - ma.mh.TakakuX(n - 1)) * ma.mh.TakakuY(n)
                    Else
                        sbuf = sbuf + (ma.mh.TakakuX(n + 1) - ma.mh.TakakuX(n - 1)) * ma.mh.TakakuY(n)
                    End If
                Next n

                nn = nn + 1
                menseki2 = menseki2 + Math.Abs(sbuf)
            End If
        Next ibuf

        ' Scaling and round-up are identical to the 1F path.
        menseki2 = menseki2 / 2000000.0#
        menseki2 = Fix(menseki2 * 100 + 0.9) / 100
        Text床面積2.Text = Format(menseki2, ma.ml.kfa)

        ' Kaidate 1 → mat-foundation area and bearing box 1; Kaidate 2 → bearing box 2; with
        ' Kaidate 0, only the 2F area box is written.
        If ma.mh.Kaidate = 1 Then
            Textベタ基礎面.Text = Format(menseki2, ma.ml.kfa)
            Text地耐力床面1.Text = Format(menseki2, ma.ml.kfa)
            Textベタ基礎重.Text = ""
            Textベタ基礎合計重量.Text = ""
            Textベタ基礎採用重量.Text = ""
            Textベタ基礎立上り重量計.Text = ""
        ElseIf ma.mh.Kaidate = 2 Then
            Text地耐力床面2.Text = Format(menseki2, ma.ml.kfa)
        End If


        Text床重量2.Text = ""
        Text床地震時重量2.Text = ""
        Text床採用重量2.Text = ""

        ' 未計算の場合
        If Check未計算.Checked = True Then
            Group床重量2.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            ' 布基礎の場合
            If ma.mh.Kaidate = 1 And Check布基礎概算.Checked = False Then
                Groupベタ基礎.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
        End If

        AutoCalcRunning = False ' "自動計算中"フラグoff
    End Sub

End Class
