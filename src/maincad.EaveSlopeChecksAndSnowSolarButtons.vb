' Event handlers for the main form. They keep the eave-and-pitch and roof-area-correction options
' of two load panels, the column-load panel and the simple-weight panel, in step with flags in
' ma.mh. They swap which load labels show and fill them with ma.ml text chosen by the selected
' roof and solar-panel combo entries. After a panel's option changes, and only when
' AutoCalcRunning is False, the matching ma.mh routine (柱負担検討4 or 柱負担検討5) is rerun. Other handlers
' validate and store the snow unit load, show help messages, reset soil-bearing results when an
' adopted weight changes and compute a roof pitch factor, while tld scans ma.mh.CadData and sets
' iim when a qualifying row exists.
Imports System.Runtime.InteropServices.Marshal
Imports System.Security.Cryptography


Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When checked, this sets ma.mh.屋根軒勾配Chk, shows the eave group, replaces the multiplier labels
    ''' with the original-load labels and puts ma.ml.kfb into the editable load boxes. When
    ''' unchecked, it clears the eave inputs and derived labels and refills the load boxes from the
    ''' combo selections.
    ''' </summary>
    Private Sub Check建物軒勾配_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check建物軒勾配.CheckedChanged
        Dim sKbseg As String
        If Check建物軒勾配.Checked = True Then
            ma.mh.屋根軒勾配Chk = True
            Group建物軒勾配.Visible = True


            Label柱負担屋根割増係数.Visible = False
            Label柱負担屋根割増係数説明.Visible = False
            Label柱負担太陽Ｐ元荷重.Visible = True
            Label柱負担屋根元荷重.Visible = True
            ' Each roof spec maps to its own original-load text: mlu to nam, mlv to nan, mlw to
            ' nao. An empty combo clears the label, and any other text leaves it as it was.
            If Combo柱負担屋根仕様.Text = "" Then
                Label柱負担屋根元荷重.Text = ""
            ElseIf Combo柱負担屋根仕様.Text = ma.ml.mlu Then
                Label柱負担屋根元荷重.Text = ma.ml.nam
            ElseIf Combo柱負担屋根仕様.Text = ma.ml.mlv Then
                Label柱負担屋根元荷重.Text = ma.ml.nan
            ElseIf Combo柱負担屋根仕様.Text = ma.ml.mlw Then
                Label柱負担屋根元荷重.Text = ma.ml.nao
            End If
            ' Only the mma solar entry gets original-load text here; for any other entry the label
            ' keeps what it held.
            If Combo柱負担太陽光.Text = ma.ml.mma Then
                Label柱負担太陽Ｐ元荷重.Text = ma.ml.nap
            End If
            Text柱負担太陽Ｐ荷重.Text = ma.ml.kfb

            Text柱負担屋根荷重.Text = ma.ml.kfb
            ' The snow label is rewritten only while it is visible, so a hidden label keeps its
            ' old text.
            If Label屋根積雪荷重1.Visible = True Then
                Label屋根積雪荷重1.Text = ma.ml.nav
            End If

            ' Area correction can be ticked only when ma.mh.計算ツールChk is False.
            If ma.mh.計算ツールChk = True Then
                Check屋根面積割増補正.Enabled = False
            Else
                Check屋根面積割増補正.Enabled = True
            End If
            ' While AutoCalcRunning is True this message and the 柱負担検討4 call at the end are skipped.
            If AutoCalcRunning = False And ma.mh.計算ツールChk = True Then
                sKbseg = ma.ml.naq
                MessageBox.Show(sKbseg, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Else
            ma.mh.屋根軒勾配Chk = False
            Group建物軒勾配.Visible = False

            Label柱負担屋根割増係数.Visible = True
            Label柱負担屋根割増係数説明.Visible = True

            Text建物軒出.Text = ""
            Text建物屋根勾配.Text = ""
            Label屋根面積割増係数.Text = ""
            Label柱負担太陽Ｐ元荷重.Visible = False
            Label柱負担屋根元荷重.Visible = False
            Label柱負担太陽Ｐ元荷重.Text = ""
            Label柱負担屋根元荷重.Text = ""
            Text建物最高高軒高.Text = ""
            Label建物計算高.Text = ""
            ' Setting Checked to False raises that box's CheckedChanged event if it was checked,
            ' before the load boxes below are refilled.
            Check屋根面積割増補正.Checked = False
            Check屋根面積割増補正.Enabled = False

            ' The unchecked state refills the roof-load box from a different set of texts (nar,
            ' nas, nat) than the original-load labels use.
            If Combo柱負担屋根仕様.Text = "" Then
                Text柱負担屋根荷重.Text = ""
            ElseIf Combo柱負担屋根仕様.Text = ma.ml.mlu Then
                Text柱負担屋根荷重.Text = ma.ml.nar
            ElseIf Combo柱負担屋根仕様.Text = ma.ml.mlv Then
                Text柱負担屋根荷重.Text = ma.ml.nas
            ElseIf Combo柱負担屋根仕様.Text = ma.ml.mlw Then
                Text柱負担屋根荷重.Text = ma.ml.nat
            End If
            ' For solar, mma gives nau and mlz gives kfb; any other entry leaves the box
            ' unchanged.
            If Combo柱負担太陽光.Text = ma.ml.mma Then
                Text柱負担太陽Ｐ荷重.Text = ma.ml.nau
            ElseIf Combo柱負担太陽光.Text = ma.ml.mlz Then
                Text柱負担太陽Ｐ荷重.Text = ma.ml.kfb
            End If
            If Label屋根積雪荷重1.Visible = True Then
                Label屋根積雪荷重1.Text = ma.ml.naw
            End If

        End If
        ' This runs after either branch, so the column-load check sees the flag value that was
        ' just set.
        If AutoCalcRunning = False Then ma.mh.柱負担検討4()

    End Sub

    ''' <summary>
    ''' Label簡易屋根面積割増補正2 and Label934 appear only when Radio積雪有 is checked. Unchecking hides
    ''' everything and empties the texts, so re-checking starts from blank fields.
    ''' </summary>
    Private Sub Check簡易屋根面積割増補正_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check簡易屋根面積割増補正.CheckedChanged
        If Check簡易屋根面積割増補正.Checked = True Then
            Label930.Visible = True
            Label933.Visible = True
            Text簡易屋根面積割増補正.Visible = True
            Label簡易屋根面積割増補正1.Visible = True
            If Radio積雪有.Checked = True Then
                Label簡易屋根面積割増補正2.Visible = True
            End If
            If Radio積雪有.Checked = True Then
                Label934.Visible = True
            End If
        Else
            Label930.Visible = False
            Label933.Visible = False
            Label934.Visible = False
            Text簡易屋根面積割増補正.Visible = False
            Label簡易屋根面積割増補正1.Visible = False
            Label簡易屋根面積割増補正2.Visible = False
            Text簡易屋根面積割増補正.Text = ""
            Label簡易屋根面積割増補正1.Text = ""
            Label簡易屋根面積割増補正2.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' This mirrors Check建物軒勾配 for the simple-weight panel, using ma.mh.簡易屋根軒勾配Chk and
    ''' ma.mh.簡易計算ツールChk with the same ma.ml text mapping.
    ''' </summary>
    Private Sub Check簡易建物軒勾配_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check簡易建物軒勾配.CheckedChanged
        Dim sKbseg As String

        If Check簡易建物軒勾配.Checked = True Then
            ma.mh.簡易屋根軒勾配Chk = True
            Group簡易建物軒勾配.Visible = True

            Label屋根荷重割増.Visible = False
            Label屋根荷重割増説明.Visible = False
            Label簡易屋根元荷重.Visible = True
            Label簡易太陽Ｐ元荷重.Visible = True
            If Combo簡易重量屋根仕様.Text = "" Then
                Label簡易屋根元荷重.Text = ""
            ElseIf Combo簡易重量屋根仕様.Text = ma.ml.mlu Then
                Label簡易屋根元荷重.Text = ma.ml.nam
            ElseIf Combo簡易重量屋根仕様.Text = ma.ml.mlv Then
                Label簡易屋根元荷重.Text = ma.ml.nan
            ElseIf Combo簡易重量屋根仕様.Text = ma.ml.mlw Then
                Label簡易屋根元荷重.Text = ma.ml.nao
            End If
            If Combo簡易重量太陽光.Text = ma.ml.mma Then
                Label簡易太陽Ｐ元荷重.Text = ma.ml.nap
            End If

            Text簡易重量太陽Ｐ荷重.Text = ma.ml.kfb
            Text簡易重量屋根荷重.Text = ma.ml.kfb
            If ma.mh.簡易計算ツールChk = True Then
                Check簡易屋根面積割増補正.Enabled = False
            Else
                Check簡易屋根面積割増補正.Enabled = True
            End If
            If AutoCalcRunning = False And ma.mh.簡易計算ツールChk = True Then
                sKbseg = ma.ml.naq
                MessageBox.Show(sKbseg, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Else
            ma.mh.簡易屋根軒勾配Chk = False
            Group簡易建物軒勾配.Visible = False

            Label屋根荷重割増.Visible = True
            Label屋根荷重割増説明.Visible = True
            Text簡易建物軒出.Text = ""
            Text簡易建物屋根勾配.Text = ""
            Label簡易屋根面積割増係数.Text = ""
            Label簡易屋根元荷重.Visible = False
            Label簡易太陽Ｐ元荷重.Visible = False
            Label簡易屋根元荷重.Text = ""
            Label簡易太陽Ｐ元荷重.Text = ""
            Check簡易屋根面積割増補正.Checked = False
            Check簡易屋根面積割増補正.Enabled = False
            If Combo簡易重量屋根仕様.Text = "" Then
                Text簡易重量屋根荷重.Text = ""
            ElseIf Combo簡易重量屋根仕様.Text = ma.ml.mlu Then
                Text簡易重量屋根荷重.Text = ma.ml.nar
            ElseIf Combo簡易重量屋根仕様.Text = ma.ml.mlv Then
                Text簡易重量屋根荷重.Text = ma.ml.nas
            ElseIf Combo簡易重量屋根仕様.Text = ma.ml.mlw Then
                Text簡易重量屋根荷重.Text = ma.ml.nat
            End If
            If Combo簡易重量太陽光.Text = ma.ml.mma Then
                Text簡易重量太陽Ｐ荷重.Text = ma.ml.nau
            ElseIf Combo簡易重量太陽光.Text = ma.ml.mlz Then
                Text簡易重量太陽Ｐ荷重.Text = ma.ml.kfb
            End If
            ' These two labels are also cleared after the If block, so this clearing repeats the
            ' one below.
            Label簡Ｒ積雪元荷重.Text = ""
            Label簡１積雪元荷重.Text = ""
        End If


        ' Both branches reach this point, so the snow load boxes and original snow labels are
        ' emptied whichever way the box is toggled.
        Text簡Ｒ積雪荷重.Text = ""
        Label簡Ｒ積雪元荷重.Text = ""
        Text簡１積雪荷重.Text = ""
        Label簡１積雪元荷重.Text = ""
        Text簡２バ積雪荷重1.Text = ""
        Text簡２バ積雪荷重2.Text = ""
        ' Skipped while AutoCalcRunning is True, as with 柱負担検討4 above.
        If AutoCalcRunning = False Then
            ma.mh.柱負担検討5()
            ClearJisinResultsForRecalc()
        End If

    End Sub


    ''' <summary>
    ''' Val reads only the leading number, so blank or non-numeric text gives 0 and is rejected. The
    ''' accepted range is 10 up to but not including 100: 99.9 passes and 100 does not. On Yes, the
    ''' raw text, not the parsed number, goes into ma.mh.KankyoSettei(89).
    ''' </summary>
    Private Sub Button積雪単位荷重_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button積雪単位荷重.Click
        Dim sKbseg As String

        If Val(Text積雪単位荷重.Text) >= 10.0# And Val(Text積雪単位荷重.Text) < 100.0# Then
            sKbseg = ma.ml.nak
            If MessageBox.Show(sKbseg, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                ma.mh.KankyoSettei(89) = Text積雪単位荷重.Text
            End If
        Else
            sKbseg = ma.ml.nal
            MessageBox.Show(sKbseg, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

    End Sub

    Private Sub Button太陽光Ｐ説明_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button太陽光Ｐ説明.Click
        Dim sKbseg As String
        sKbseg = ma.ml.naj
        MessageBox.Show(sKbseg, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub

    Private Sub Text採用重量_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    Text外壁採用重量2.TextChanged, Text内壁採用重量2.TextChanged, Text床採用重量2.TextChanged, _
    Text外壁採用重量1.TextChanged, Text内壁採用重量1.TextChanged, Text床採用重量1.TextChanged, _
    Text屋根採用重量1.TextChanged, Text屋根採用重量2.TextChanged, Textバル採用重量1.TextChanged
        ' Ignored while AutoCalcRunning is True; otherwise any change to an adopted weight resets the
        ' soil-bearing totals and tints the group.
        If AutoCalcRunning = True Then Exit Sub
        ' All five soil-bearing weight boxes, including the total, get ma.ml.kfa.
        Text地耐力重量1.Text = ma.ml.kfa
        Text地耐力重量2.Text = ma.ml.kfa
        Text地耐力重量4.Text = ma.ml.kfa
        Text地耐力重量0.Text = ma.ml.kfa
        Text地耐力重量計.Text = ma.ml.kfa
        ' The pale green background marks a group whose figures were reset.
        GroupBox67.BackColor = Color.FromArgb(230, 255, 230)

        ' Check布基礎概算 decides which estimate group is reset: the strip-foundation fields when it is
        ' checked, otherwise the slab fields. The other group keeps its values and colour.
        If Check布基礎概算.Checked = True Then
            Text布地耐力平家均.Text = ma.ml.kfb
            Text布地耐力その他均.Text = ma.ml.kfb
            Text布地耐力平家重.Text = ma.ml.kfb
            Text布地耐力その他重.Text = ma.ml.kfb
            Text布地耐力平家長.Text = ma.ml.kfb
            Text布地耐力その他長.Text = ma.ml.kfb
            Text布必要地耐力平家.Text = ma.ml.kfb
            Text布必要地耐力その他.Text = ma.ml.kfb
            Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
        Else
            Text地耐力平家.Text = ma.ml.kfb
            Text地耐力その他.Text = ma.ml.kfb
            Text地耐力上屋平家.Text = ma.ml.kfb
            Text地耐力上屋その他.Text = ma.ml.kfb
            Text地耐力上屋平家無.Text = ma.ml.kfb
            Text地耐力上屋その他無.Text = ma.ml.kfb
            Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
        End If
    End Sub

    Private Sub Button横架材間寸法説明_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button横架材間寸法説明.Click
        Dim sKbseg As String
        sKbseg = ma.ml.nai
        MessageBox.Show(sKbseg, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

    End Sub


    ''' <summary>
    ''' The pitch is read as rise per 10 units of run, and the result is the slope length per unit
    ''' of run.
    ''' </summary>
    Private Sub Button屋根勾配計算1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button屋根勾配計算1.Click
        Dim kbl As Single
        Dim kbk As Single
        Dim ks As Integer

        kbl = 0.0#
        kbk = 0.0#

        ' Zero, blank or non-numeric text gives a warning and stops.
        If Val(Text屋根勾配1.Text) = 0.0# Then
            ks = MessageBox.Show(ma.ml.nag, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' A value below 1, including a negative one, asks for confirmation, and Cancel stops. A
        ' confirmed negative then fails the kbl > 0 test, so the factor is blanked.
        If Val(Text屋根勾配1.Text) >= 1.0# Then
        Else
            ks = MessageBox.Show(ma.ml.nah, ma.ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If ks = DialogResult.OK Then
            Else
                Exit Sub
            End If
        End If

        kbl = Val(Text屋根勾配1.Text)
        If kbl > 0.0# Then
            ' This is sqrt(rise² + 10²) / 10, computed in Single precision.
            kbk = Math.Sqrt(kbl ^ 2 + 100.0#) / 10.0#
            ' Fix(x + 0.9) truncates, so a hundredths fraction of 0.1 or more rounds up and a
            ' smaller one drops. For rise 3: sqrt(109)/10 = 1.04403, ×100 = 104.403, +0.9 =
            ' 105.303, Fix gives 105, shown as 1.05 in the ma.ml.kfa format.
            Text屋根勾配係数1.Text = Format(Fix(kbk * 100.0! + 0.9) / 100.0#, ma.ml.kfa)
        Else
            Text屋根勾配係数1.Text = ""
        End If


    End Sub

    ''' <summary>
    ''' Same steps as Button屋根勾配計算1, reading Text屋根勾配2 and writing Text屋根勾配係数2.
    ''' </summary>
    Private Sub Button屋根勾配計算2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button屋根勾配計算2.Click
        Dim kbl As Single
        Dim kbk As Single
        Dim ks As Integer

        kbl = 0.0#
        kbk = 0.0#

        If Val(Text屋根勾配2.Text) = 0.0# Then
            ks = MessageBox.Show(ma.ml.nag, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If Val(Text屋根勾配2.Text) >= 1.0# Then
        Else
            ks = MessageBox.Show(ma.ml.nah, ma.ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If ks = DialogResult.OK Then
            Else
                Exit Sub
            End If
        End If

        kbl = Val(Text屋根勾配2.Text)
        If kbl > 0.0# Then
            kbk = Math.Sqrt(kbl ^ 2 + 100.0#) / 10.0#
            Text屋根勾配係数2.Text = Format(Fix(kbk * 100.0! + 0.9) / 100.0#, ma.ml.kfa)
        Else
            Text屋根勾配係数2.Text = ""
        End If


    End Sub
    ''' <summary>
    ''' Sets iim True when any row of kind 4 in ma.mh.CadData has a type code in the listed beam,
    ''' column or bearing-wall sets, or type 30 with a sub-code from 1 to 9; otherwise it sets
    ''' False. The early exits come before iim is reset, so for frame-wall construction or low
    ''' storey heights iim keeps its earlier value.
    ''' </summary>
    Private Sub tld()

        Dim i, ir, j As Integer
        Dim sl1, sl2 As Single
        Dim stx1, stx2 As Single
        sl1 = 0.0#  '２階床梁
        sl2 = 0.0#  '１階床梁

        If Radio枠組壁工法.Checked = True Then Exit Sub

        ' With Kaidate 0, only the single-storey height is tested. With Kaidate 1, the method
        ' exits only when both storey heights are 3200 or less, so one taller storey is enough to
        ' force a scan. Any other Kaidate value skips both tests.
        If ma.mh.Kaidate = 0 And Val(Text階高平家.Text) <= 3200 Then
            Exit Sub
        End If
        If ma.mh.Kaidate = 1 And Val(Text階高１階.Text) <= 3200 And Val(Text階高２階.Text) <= 3200 Then
            Exit Sub
        End If

        iim = False

        ' CadData rows are read from index 1 through LineCount.
        If ma.mh.LineCount = 0 Then Exit Sub
        For i = 1 To ma.mh.LineCount
            If ma.mh.CadData(i, 0) = 4 Then
                ir = 0

                ' Column 10 holds the type code and column 11 the sub-code tested for type 30.
                ' SujikaiZusi is left holding the first matching row, or the last kind-4 row when
                ' none matches.
                ma.mh.SujikaiZusi(0) = ma.mh.CadData(i, 10)

                ma.mh.SujikaiZusi(1) = ma.mh.CadData(i, 1)
                ma.mh.SujikaiZusi(2) = ma.mh.CadData(i, 2)
                ma.mh.SujikaiZusi(3) = ma.mh.CadData(i, 3)
                ma.mh.SujikaiZusi(4) = ma.mh.CadData(i, 4)

                ma.mh.SujikaiZusi(5) = ma.mh.CadData(i, 11)
                ma.mh.SujikaiZusi(6) = ma.mh.CadData(i, 12)

                ' The first match ends the scan through GoTo Found, so later rows are not read.
                If ma.mh.SujikaiZusi(0) = 1 Or ma.mh.SujikaiZusi(0) = 5 Or ma.mh.SujikaiZusi(0) = 9 Or _
                    ma.mh.SujikaiZusi(0) = 12 Or ma.mh.SujikaiZusi(0) = 14 Or _
                    ma.mh.SujikaiZusi(0) = 16 Then
                    '梁タイプ
                    GoTo Found
                ElseIf ma.mh.SujikaiZusi(0) = 2 Or ma.mh.SujikaiZusi(0) = 6 Or ma.mh.SujikaiZusi(0) = 10 Or _
                    ma.mh.SujikaiZusi(0) = 13 Or ma.mh.SujikaiZusi(0) = 15 Or _
                    ma.mh.SujikaiZusi(0) = 17 Then
                    '柱タイプ
                    GoTo Found
                ElseIf ma.mh.SujikaiZusi(0) = 3 Or ma.mh.SujikaiZusi(0) = 7 Or ma.mh.SujikaiZusi(0) = 11 Or _
                    ma.mh.SujikaiZusi(0) = 18 Then
                    '耐力壁
                    GoTo Found
                ElseIf ma.mh.SujikaiZusi(0) = 30 Then
                    '床梁タイプ
                    If ma.mh.SujikaiZusi(5) = 1 Or ma.mh.SujikaiZusi(5) = 4 Or ma.mh.SujikaiZusi(5) = 7 Then
                        ' For type 30, every sub-code from 1 to 9 leads to Found; any other
                        ' sub-code lets the scan continue.
                        GoTo Found
                    ElseIf ma.mh.SujikaiZusi(5) = 2 Or ma.mh.SujikaiZusi(5) = 5 Or ma.mh.SujikaiZusi(5) = 8 Then
                        GoTo Found
                    ElseIf ma.mh.SujikaiZusi(5) = 3 Or ma.mh.SujikaiZusi(5) = 6 Or ma.mh.SujikaiZusi(5) = 9 Then
                        GoTo Found
                    End If
                End If
            End If
        Next i
        ' Reached only when no row matched, which leaves iim False.
        Exit Sub

Found:
        iim = True

    End Sub

End Class
