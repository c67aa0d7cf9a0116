' Form event handlers fill in floor finish weights and compute roof unit weights. Floor finish
' radio groups copy preset values from mh.ChitairyokuKankyo into text boxes, and roof buttons add
' the entered finish, live and optional snow loads and multiply by the slope coefficient. Each
' handler then resets the floor or roof totals and the foundation bearing-capacity results for
' whichever Check布基礎概算 mode is active, so results from older inputs are not left on screen. When
' Check未計算 is checked, the affected group boxes are tinted light green.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports CAD1
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
#Region "床仕上げ荷重"

    '床仕上げ荷重**************************
    Private Sub Radio床仕上21_CheckedChanged_1(sender As System.Object, e As System.EventArgs) Handles Radio床仕上21.CheckedChanged, Radio床仕上22.CheckedChanged, Radio床仕上20.CheckedChanged

        ' One handler serves all three radio buttons in the group, and the first checked one picks
        ' the values. The 21 option uses entries 60 to 62 and the 22 option uses entries 63 to 65.
        ' The 20 option writes ml.kfb instead of a formatted number.
        If Radio床仕上21.Checked Then
            Text床仕上重量21.Text = Format(mh.ChitairyokuKankyo(60), ml.kfa)
            Text床仕上重量22.Text = Format(mh.ChitairyokuKankyo(61), ml.kfa)
            ' When mh.Kaidate is 1 or less, the third finish box is left empty rather than filled.
            If mh.Kaidate <= 1 Then
                Text床仕上重量23.Text = ""
            Else
                Text床仕上重量23.Text = Format(mh.ChitairyokuKankyo(62), ml.kfa)
            End If
        ElseIf Radio床仕上22.Checked Then
            Text床仕上重量21.Text = Format(mh.ChitairyokuKankyo(63), ml.kfa)
            Text床仕上重量22.Text = Format(mh.ChitairyokuKankyo(64), ml.kfa)
            If mh.Kaidate <= 1 Then
                Text床仕上重量23.Text = ""
            Else
                Text床仕上重量23.Text = Format(mh.ChitairyokuKankyo(65), ml.kfa)
            End If

        ElseIf Radio床仕上20.Checked Then
            ' The third box still follows the same mh.Kaidate rule under this option.
            Text床仕上重量21.Text = ml.kfb
            Text床仕上重量22.Text = ml.kfb
            If mh.Kaidate <= 1 Then
                Text床仕上重量23.Text = ""
            Else
                Text床仕上重量23.Text = ml.kfb
            End If

        End If

        ' The floor totals are built from these finish weights, so a new finish choice resets
        ' them.
        Text床重量2.Text = ml.kfb
        Text床地震時重量2.Text = ml.kfb
        Text床採用重量2.Text = ml.kfb

        ' Only the result boxes of the foundation mode selected now are reset. The other mode's
        ' boxes keep their old text.
        If Check布基礎概算.Checked Then
            Text布地耐力平家均.Text = ml.kfb
            Text布地耐力その他均.Text = ml.kfb
            Text布地耐力平家重.Text = ml.kfb
            Text布地耐力その他重.Text = ml.kfb
            Text布地耐力平家長.Text = ml.kfb
            Text布地耐力その他長.Text = ml.kfb
            Text布必要地耐力平家.Text = ml.kfb
            Text布必要地耐力その他.Text = ml.kfb
        Else
            Text地耐力平家.Text = ml.kfb
            Text地耐力その他.Text = ml.kfb
            Text地耐力上屋平家.Text = ml.kfb
            Text地耐力上屋その他.Text = ml.kfb
            Text地耐力上屋平家無.Text = ml.kfb
            Text地耐力上屋その他無.Text = ml.kfb
        End If

        If Check未計算.Checked Then

            Group床重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works like the floor-2 handler, but fills only two finish boxes and skips the mh.Kaidate
    ''' check.
    ''' </summary>
    Private Sub Radio床仕上31_CheckedChanged_1(sender As System.Object, e As System.EventArgs) Handles Radio床仕上31.CheckedChanged, Radio床仕上32.CheckedChanged, Radio床仕上30.CheckedChanged

        If Radio床仕上31.Checked Then
            Text床仕上重量31.Text = Format(mh.ChitairyokuKankyo(60), ml.kfa)
            Text床仕上重量32.Text = Format(mh.ChitairyokuKankyo(61), ml.kfa)

        ElseIf Radio床仕上32.Checked Then
            Text床仕上重量31.Text = Format(mh.ChitairyokuKankyo(63), ml.kfa)
            Text床仕上重量32.Text = Format(mh.ChitairyokuKankyo(64), ml.kfa)

        ElseIf Radio床仕上30.Checked Then
            Text床仕上重量31.Text = ml.kfb
            Text床仕上重量32.Text = ml.kfb
        End If

        Text床重量3.Text = ml.kfb
        Text床地震時重量3.Text = ml.kfb
        Text床採用重量3.Text = ml.kfb

        If Check布基礎概算.Checked Then
            Text布地耐力平家均.Text = ml.kfb
            Text布地耐力その他均.Text = ml.kfb
            Text布地耐力平家重.Text = ml.kfb
            Text布地耐力その他重.Text = ml.kfb
            Text布地耐力平家長.Text = ml.kfb
            Text布地耐力その他長.Text = ml.kfb
            Text布必要地耐力平家.Text = ml.kfb
            Text布必要地耐力その他.Text = ml.kfb
        Else
            Text地耐力平家.Text = ml.kfb
            Text地耐力その他.Text = ml.kfb
            Text地耐力上屋平家.Text = ml.kfb
            Text地耐力上屋その他.Text = ml.kfb
            Text地耐力上屋平家無.Text = ml.kfb
            Text地耐力上屋その他無.Text = ml.kfb
        End If

        If Check未計算.Checked Then

            Group床重量3.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If

        End If

    End Sub
#End Region
#Region "屋根重量計算"
    Private Sub Button屋根単位重量計算1_Click(sender As System.Object, e As System.EventArgs) Handles Button屋根単位重量計算1.Click
        ' x is reused for three results in turn: the normal unit weight, the seismic unit weight,
        ' and the plain sum of finishes 13 and 14.
        Dim x As Single = 0.0

        ' Val returns 0 for empty or non-numeric text, so a blank finish adds nothing, while a
        ' blank slope coefficient makes the whole product 0. Finish 15 (snow) is added only when
        ' Radio積雪無 is unchecked.
        If Radio積雪無.Checked Then
            x = (Val(Text屋根仕上重量11.Text) + Val(Text屋根仕上重量12.Text) + Val(Text屋根積載1.Text)) * Val(Text屋根勾配係数1.Text)
        Else '雪ありたば
            x = (Val(Text屋根仕上重量11.Text) + Val(Text屋根仕上重量12.Text) + Val(Text屋根積載1.Text) + Val(Text屋根仕上重量15.Text)) * Val(Text屋根勾配係数1.Text)
        End If
        ' Rounds up to two decimals unless the remainder past the hundredths is under 0.001. For
        ' example, 1.234 becomes 124.3, then 124, then 1.24, while 1.2005 becomes 120.95, then
        ' 120, then 1.20. Fix truncates toward zero, so negative values round differently.
        x = Fix(x * 100 + 0.9) / 100

        Text屋根単位重量1.Text = Format(x, ml.kfa)

        ' The seismic value uses the same formula, but with the seismic live load in place of the
        ' normal one.
        If Radio積雪無.Checked Then
            x = (Val(Text屋根仕上重量11.Text) + Val(Text屋根仕上重量12.Text) + Val(Text屋根地震時積載1.Text)) * Val(Text屋根勾配係数1.Text)
        Else '雪ありたば
            x = (Val(Text屋根仕上重量11.Text) + Val(Text屋根仕上重量12.Text) + Val(Text屋根地震時積載1.Text) + Val(Text屋根仕上重量15.Text)) * Val(Text屋根勾配係数1.Text)
        End If
        x = Fix(x * 100 + 0.9) / 100

        Text屋根地震時単位重量1.Text = Format(x, ml.kfa)


        ' This sum gets neither the slope coefficient nor the rounding step.
        x = (Val(Text屋根仕上重量13.Text) + Val(Text屋根仕上重量14.Text))
        Text屋根単位重量11.Text = Format(x, ml.kfa)

        ' Blanking the roof totals means they must be worked out again from the new unit weights.
        Label屋根重量1.Text = ""
        Text屋根重量1.Text = ""
        Text屋根採用重量1.Text = ""
        Text屋根地震時重量1.Text = ""

        If Check布基礎概算.Checked Then
            Text布地耐力平家均.Text = ""
            Text布地耐力その他均.Text = ""
            Text布地耐力平家重.Text = ""
            Text布地耐力その他重.Text = ""
            Text布地耐力平家長.Text = ""
            Text布地耐力その他長.Text = ""
            Text布必要地耐力平家.Text = ""
            Text布必要地耐力その他.Text = ""
        Else
            Text地耐力平家.Text = ""
            Text地耐力その他.Text = ""
            Text地耐力上屋平家.Text = ""
            Text地耐力上屋その他.Text = ""
            Text地耐力上屋平家無.Text = ""
            Text地耐力上屋その他無.Text = ""
        End If
        If Check未計算.Checked Then

            Group屋根重量1.BackColor = Color.FromArgb(230, 255, 230)
            ' GroupBox64 is tinted only by this roof-1 handler, not by the roof-2 or roof-3
            ' handlers.
            GroupBox64.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same steps as roof 1, applied to the second roof's boxes: finishes 21 and 22, snow 25, and
    ''' the extra sum of 23 and 24.
    ''' </summary>
    Private Sub Button屋根単位重量計算2_Click(sender As System.Object, e As System.EventArgs) Handles Button屋根単位重量計算2.Click
        Dim x As Single = 0.0

        If Radio積雪無.Checked Then
            x = (Val(Text屋根仕上重量21.Text) + Val(Text屋根仕上重量22.Text) + Val(Text屋根積載2.Text)) * Val(Text屋根勾配係数2.Text)
        Else '雪ありたば
            x = (Val(Text屋根仕上重量21.Text) + Val(Text屋根仕上重量22.Text) + Val(Text屋根積載2.Text) + Val(Text屋根仕上重量25.Text)) * Val(Text屋根勾配係数2.Text)
        End If
        ' The same round-up as roof 1, so 0.871 becomes 0.88.
        x = Fix(x * 100 + 0.9) / 100
        Text屋根単位重量2.Text = Format(x, ml.kfa)


        If Radio積雪無.Checked Then
            x = (Val(Text屋根仕上重量21.Text) + Val(Text屋根仕上重量22.Text) + Val(Text屋根地震時積載2.Text)) * Val(Text屋根勾配係数2.Text)
        Else '雪ありたば
            x = (Val(Text屋根仕上重量21.Text) + Val(Text屋根仕上重量22.Text) + Val(Text屋根地震時積載2.Text) + Val(Text屋根仕上重量25.Text)) * Val(Text屋根勾配係数2.Text)
        End If
        x = Fix(x * 100 + 0.9) / 100
        Text屋根地震時単位重量2.Text = Format(x, ml.kfa)


        x = (Val(Text屋根仕上重量23.Text) + Val(Text屋根仕上重量24.Text))
        Text屋根単位重量21.Text = Format(x, ml.kfa)

        Label屋根重量2.Text = ""
        Text屋根重量2.Text = ""
        Text屋根採用重量2.Text = ""
        Text屋根地震時重量2.Text = ""

        If Check布基礎概算.Checked Then
            Text布地耐力平家均.Text = ""
            Text布地耐力その他均.Text = ""
            Text布地耐力平家重.Text = ""
            Text布地耐力その他重.Text = ""
            Text布地耐力平家長.Text = ""
            Text布地耐力その他長.Text = ""
            Text布必要地耐力平家.Text = ""
            Text布必要地耐力その他.Text = ""
        Else
            Text地耐力平家.Text = ""
            Text地耐力その他.Text = ""
            Text地耐力上屋平家.Text = ""
            Text地耐力上屋その他.Text = ""
            Text地耐力上屋平家無.Text = ""
            Text地耐力上屋その他無.Text = ""
        End If
        If Check未計算.Checked Then

            Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub
    ''' <summary>
    ''' The third roof adds four finish boxes to the live load and produces no separate finish-only
    ''' sum.
    ''' </summary>
    Private Sub Button屋根単位重量計算3_Click(sender As System.Object, e As System.EventArgs)

        Dim x As Single = 0.0

        If Radio積雪無.Checked Then
            x = (Val(Text屋根仕上重量31.Text) + Val(Text屋根積載3.Text) + Val(Text屋根仕上重量32.Text) + Val(Text屋根仕上重量33.Text) + Val(Text屋根仕上重量34.Text)) * Val(Text屋根勾配係数3.Text)
        Else '雪ありたば
            ' Finish 35 plays the snow role here and is added only when Radio積雪無 is unchecked.
            x = (Val(Text屋根仕上重量31.Text) + Val(Text屋根積載3.Text) + Val(Text屋根仕上重量32.Text) + Val(Text屋根仕上重量33.Text) + Val(Text屋根仕上重量34.Text) + Val(Text屋根仕上重量35.Text)) * Val(Text屋根勾配係数3.Text)
        End If
        x = Fix(x * 100 + 0.9) / 100
        Text屋根単位重量3.Text = Format(x, ml.kfa)

        If Radio積雪無.Checked Then
            x = (Val(Text屋根仕上重量31.Text) + Val(Text屋根地震時積載3.Text) + Val(Text屋根仕上重量32.Text) + Val(Text屋根仕上重量33.Text) + Val(Text屋根仕上重量34.Text)) * Val(Text屋根勾配係数3.Text)
        Else '雪ありたば
            x = (Val(Text屋根仕上重量31.Text) + Val(Text屋根地震時積載3.Text) + Val(Text屋根仕上重量32.Text) + Val(Text屋根仕上重量33.Text) + Val(Text屋根仕上重量34.Text) + Val(Text屋根仕上重量35.Text)) * Val(Text屋根勾配係数3.Text)
        End If
        x = Fix(x * 100 + 0.9) / 100
        Text屋根地震時単位重量3.Text = Format(x, ml.kfa)


        ' Unlike the roof-1 and roof-2 handlers, this one fills the cleared totals and
        ' bearing-capacity boxes with ml.kfb instead of an empty string.
        Label屋根重量3.Text = ml.kfb
        Text屋根重量3.Text = ml.kfb
        Text屋根採用重量3.Text = ml.kfb
        Text屋根地震時重量3.Text = ml.kfb

        If Check布基礎概算.Checked Then
            Text布地耐力平家均.Text = ml.kfb
            Text布地耐力その他均.Text = ml.kfb
            Text布地耐力平家重.Text = ml.kfb
            Text布地耐力その他重.Text = ml.kfb
            Text布地耐力平家長.Text = ml.kfb
            Text布地耐力その他長.Text = ml.kfb
            Text布必要地耐力平家.Text = ml.kfb
            Text布必要地耐力その他.Text = ml.kfb
        Else
            Text地耐力平家.Text = ml.kfb
            Text地耐力その他.Text = ml.kfb
            Text地耐力上屋平家.Text = ml.kfb
            Text地耐力上屋その他.Text = ml.kfb
            Text地耐力上屋平家無.Text = ml.kfb
            Text地耐力上屋その他無.Text = ml.kfb
        End If

        ' Only Group屋根重量3 and the active foundation group are tinted here.
        If Check未計算.Checked Then

            Group屋根重量3.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If


    End Sub
#End Region

End Class
