' Event handlers on the main form that turn floor weights, floor areas and strip-footing
' dimensions into required soil bearing values, and that react to changes in roof finish, roof
' pitch and eave inputs. The roof radio handlers fill or clear their inputs. They then blank the
' roof-weight results and the strip or mat foundation results, and tint those groups pale green
' when Check未計算 is ticked. The bearing button recomputes the strip results and restores the strip
' group's default colour once a per-area value is positive, so figures from before a roof change
' are not left on display. Per-area and required values are rounded up to two decimals with the
' same Fix(x * 100 + 0.9) / 100 step.
Imports KabeChk6.ma
Imports System.Data.OleDb
Imports System.Math

Partial Public Class maincad
    Inherits System.Windows.Forms.Form


    '地耐力算定ボタン 
    Private Sub Button布地耐力算定_Click(sender As System.Object, e As System.EventArgs) Handles Button布地耐力算定.Click
        ' Every input is read through Val, so blank or non-numeric text counts as 0 and is caught
        ' by the zero checks. mh.Kaidate (0, 1 or 2) selects which columns are computed. Later
        ' steps read back the text boxes they have just formatted with ml.kfa, not the raw
        ' numbers, so each required value is built from the figures as displayed.
        Dim tmp当初重量 As Single = 0
        Dim tmp当初長      As Single = 0
        ' Load per unit of floor 1 area. Later branches multiply it by an area to turn it back
        ' into a load.
        Dim tmp地耐力弱点 As Single = 0

        ''地耐力　記入チェック 
        If Val(Text地耐力重量1.Text) = 0 Or Val(Text地耐力床面1.Text) = 0 Then
            MessageBox.Show(ml.odz, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        '地反力チェック
        If Val(Text地耐力床面1.Text) > 0 Then
            ' Area 1 is known to be nonzero here because of the check above. Example: weight 25
            ' and area 7 give 3.5714…, which rounds to 3.58 on the next line.
            tmp地耐力弱点 = Val(Text地耐力重量1.Text) / Val(Text地耐力床面1.Text)
            ' Rounds up to two decimals only when the part past the hundredths is at least a tenth
            ' of a hundredth. For example, 1.2315 gives 123.15 + 0.9 = 124.05, Fix 124, so 1.24,
            ' but 1.2305 gives 123.95, Fix 123, so 1.23.
            tmp地耐力弱点 = Fix(tmp地耐力弱点 * 100 + 0.9) / 100
            ' The 平家 per-area value is written only when floor 1 is larger than floor 2; the
            ' equal-area branches below blank it.
            If Val(Text地耐力床面1.Text) > Val(Text地耐力床面2.Text) Then
                Text布地耐力平家均.Text = Format(tmp地耐力弱点, ml.kfa)
            End If
        End If

        ' Value 0 uses only the 平家 column: floor 1 weight plus the 布基礎平家重 weight, spread over
        ' footing length times base width.
        If mh.Kaidate = 0 Then
            If Val(Text布基礎平家重.Text) = 0 Or Val(Text布基礎平家長.Text) = 0 Or Val(Text布基礎ベース巾.Text) = 0 Then
                MessageBox.Show(ml.oea, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            tmp当初重量 = 0
            tmp当初重量 = Val(Text地耐力重量1.Text) + Val(Text布基礎平家重.Text)
            Text布地耐力平家重.Text = Format(tmp当初重量, ml.kfa)
            Text布地耐力平家長.Text = Format(Val(Text布基礎平家長.Text), ml.kfa)

            tmp当初重量 = 0
            ' Length and base width were both checked nonzero above, so the divisor is nonzero.
            ' Example: load 120, length 30, width 0.45 give 8.888…, then 888.89 + 0.9 = 889.79,
            ' Fix 889, so 8.89.
            tmp当初重量 = Val(Text布地耐力平家重.Text) / (Val(Text布地耐力平家長.Text) * Val(Text布基礎ベース巾.Text))
            tmp当初重量 = Fix(tmp当初重量 * 100 + 0.9) / 100
            Text布必要地耐力平家.Text = Format(tmp当初重量, ml.kfa)

            ' The その他 column is not used for value 0 and is hidden.
            Label287.Visible = False
            Text布地耐力その他均.Visible = False
            Text布地耐力その他重.Visible = False
            Text布地耐力その他長.Visible = False
            Text布必要地耐力その他.Visible = False

        ElseIf mh.Kaidate = 1 Then
            '２階建て
            If Val(Text地耐力床面1.Text) = Val(Text地耐力床面2.Text) Then
                Text布地耐力平家均.Text = ""
                Text布地耐力平家重.Text = ""
                Text布地耐力平家長.Text = ""
                Text布必要地耐力平家.Text = ""

                tmp当初重量 = 0
                If Val(Text地耐力床面2.Text) > 0 Then
                    ' Per-area load of the two-storey part: floor 2 weight over floor 2 area, plus
                    ' the floor 1 per-area load. Example: 20 / 10 + 1.5 = 3.5.
                    tmp当初重量 = Val(Text地耐力重量2.Text) / Val(Text地耐力床面2.Text) + tmp地耐力弱点
                End If
                tmp当初重量 = Fix(tmp当初重量 * 100 + 0.9) / 100
                Text布地耐力その他均.Text = Format(tmp当初重量, ml.kfa)

            Else
                If Val(Text布基礎平家重.Text) = 0 Or Val(Text布基礎平家長.Text) = 0 Or Val(Text布基礎ベース巾.Text) = 0 Then
                    MessageBox.Show(ml.oeb, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                '２階建て
                tmp当初重量 = 0
                If Val(Text地耐力床面2.Text) > 0 Then
                    tmp当初重量 = Val(Text地耐力重量2.Text) / Val(Text地耐力床面2.Text) + tmp地耐力弱点
                End If
                tmp当初重量 = Fix(tmp当初重量 * 100 + 0.9) / 100
                Text布地耐力その他均.Text = Format(tmp当初重量, ml.kfa)

                If Val(Text地耐力床面1.Text) > Val(Text地耐力床面2.Text) Then
                    tmp当初重量 = 0
                    ' The area carrying only floor 1, (area1 − area2), times the floor 1 per-area
                    ' load, plus 布基礎平家重, gives the 平家 footing load. Example: 1.5 × (80 − 50) + 10
                    ' = 55.
                    tmp当初重量 = tmp地耐力弱点 * (Val(Text地耐力床面1.Text) - Val(Text地耐力床面2.Text)) + Val(Text布基礎平家重.Text)
                    Text布地耐力平家重.Text = Format(tmp当初重量, ml.kfa)
                    Text布地耐力平家長.Text = Format(Val(Text布基礎平家長.Text), ml.kfa)

                    tmp当初重量 = 0
                    tmp当初重量 = Val(Text布地耐力平家重.Text) / (Val(Text布地耐力平家長.Text) * Val(Text布基礎ベース巾.Text))
                    tmp当初重量 = Fix(tmp当初重量 * 100 + 0.9) / 100
                    Text布必要地耐力平家.Text = Format(tmp当初重量, ml.kfa)
                End If
            End If

            ' This check runs after the 平家 column has been written, so an exit here leaves that
            ' column filled while the その他 column keeps its old contents.
            If Val(Text布基礎２階重.Text) = 0 Or Val(Text布基礎２階長.Text) = 0 Or Val(Text布基礎ベース巾.Text) = 0 Then
                MessageBox.Show(ml.oeb, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If


            '２階建て
            If Val(Text地耐力床面2.Text) > 0 Then
                ' Load on the two-storey footing: the floor 1 per-area load times floor 2 area,
                ' plus floor 2 weight, plus 布基礎２階重. Example: 1.5 × 50 + 100 + 20 = 195.
                tmp当初重量 = tmp地耐力弱点 * Val(Text地耐力床面2.Text) + Val(Text地耐力重量2.Text) + Val(Text布基礎２階重.Text)
            End If
            tmp当初重量 = Fix(tmp当初重量 * 100 + 0.9) / 100
            Text布地耐力その他重.Text = Format(tmp当初重量, ml.kfa)
            Text布地耐力その他長.Text = Format(Val(Text布基礎２階長.Text), ml.kfa)

            tmp当初重量 = 0
            ' Required value for the その他 column, computed from the rounded load and length as
            ' displayed.
            tmp当初重量 = Val(Text布地耐力その他重.Text) / (Val(Text布地耐力その他長.Text) * Val(Text布基礎ベース巾.Text))
            tmp当初重量 = Fix(tmp当初重量 * 100 + 0.9) / 100
            Text布必要地耐力その他.Text = Format(tmp当初重量, ml.kfa)

            ' The 平家 column is shown only when Text屋根採用重量2 holds a nonzero value, even if it was
            ' filled above.
            If Val(Text屋根採用重量2.Text) = 0 Then
                Label285.Visible = False
                Text布地耐力平家均.Visible = False
                Text布地耐力平家重.Visible = False
                Text布地耐力平家長.Visible = False
                Text布必要地耐力平家.Visible = False
            Else
                Label285.Visible = True
                Text布地耐力平家均.Visible = True
                Text布地耐力平家重.Visible = True
                Text布地耐力平家長.Visible = True
                Text布必要地耐力平家.Visible = True
            End If
            Label287.Visible = True
            Label287.Text = ml.oaz
            Text布地耐力その他均.Visible = True
            Text布地耐力その他重.Visible = True
            Text布地耐力その他長.Visible = True
            Text布必要地耐力その他.Visible = True

        ElseIf mh.Kaidate = 2 Then
            '平家建て（２階分）
            If Val(Text地耐力床面1.Text) = Val(Text地耐力床面2.Text) Then
                Text布地耐力平家均.Text = ""
                Text布地耐力平家重.Text = ""
                Text布地耐力平家長.Text = ""
                Text布必要地耐力平家.Text = ""

                tmp当初重量 = 0
                If Val(Text地耐力床面2.Text) > 0 Then
                    tmp当初重量 = (Val(Text地耐力重量2.Text) + Val(Text地耐力重量3.Text)) / Val(Text地耐力床面2.Text) + tmp地耐力弱点
                End If
                tmp当初重量 = Fix(tmp当初重量 * 100 + 0.9) / 100
                Text布地耐力その他均.Text = Format(tmp当初重量, ml.kfa)

            Else
                If Val(Text布基礎平家重.Text) = 0 Or Val(Text布基礎平家長.Text) = 0 Or Val(Text布基礎ベース巾.Text) = 0 Then
                    MessageBox.Show(ml.oeb, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                tmp当初重量 = 0
                If Val(Text地耐力床面2.Text) > 0 Then
                    tmp当初重量 = (Val(Text地耐力重量2.Text) + Val(Text地耐力重量3.Text)) / Val(Text地耐力床面2.Text) + tmp地耐力弱点
                End If
                tmp当初重量 = Fix(tmp当初重量 * 100 + 0.9) / 100
                Text布地耐力その他均.Text = Format(tmp当初重量, ml.kfa)

                If Val(Text地耐力床面1.Text) > Val(Text地耐力床面2.Text) Then
                    tmp当初重量 = 0
                    If Val(Text地耐力床面1.Text) - Val(Text地耐力床面2.Text) > 0 Then
                        tmp当初重量 = tmp地耐力弱点 * (Val(Text地耐力床面1.Text) - Val(Text地耐力床面2.Text)) + Val(Text布基礎平家重.Text)
                    End If
                    Text布地耐力平家重.Text = Format(tmp当初重量, ml.kfa)
                    Text布地耐力平家長.Text = Format(Val(Text布基礎平家長.Text), ml.kfa)

                    tmp当初重量 = 0
                    tmp当初重量 = Val(Text布地耐力平家重.Text) / (Val(Text布地耐力平家長.Text) * Val(Text布基礎ベース巾.Text))
                    tmp当初重量 = Fix(tmp当初重量 * 100 + 0.9) / 100
                    Text布必要地耐力平家.Text = Format(tmp当初重量, ml.kfa)
                End If
            End If

            If Val(Text布基礎２階重.Text) = 0 Or Val(Text布基礎２階長.Text) = 0 Or Val(Text布基礎ベース巾.Text) = 0 Then
                MessageBox.Show(ml.oeb, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            '平家建て（２階分）
            If Val(Text地耐力床面2.Text) > 0 Then
                ' Same load as the value 1 case, with 地耐力重量3 added.
                tmp当初重量 = tmp地耐力弱点 * Val(Text地耐力床面2.Text) + Val(Text地耐力重量2.Text) + Val(Text地耐力重量3.Text) + Val(Text布基礎２階重.Text)
            End If
            tmp当初重量 = Fix(tmp当初重量 * 100 + 0.9) / 100
            Text布地耐力その他重.Text = Format(tmp当初重量, ml.kfa)
            Text布地耐力その他長.Text = Format(Val(Text布基礎２階長.Text), ml.kfa)

            tmp当初重量 = 0
            tmp当初重量 = Val(Text布地耐力その他重.Text) / (Val(Text布地耐力その他長.Text) * Val(Text布基礎ベース巾.Text))
            tmp当初重量 = Fix(tmp当初重量 * 100 + 0.9) / 100
            Text布必要地耐力その他.Text = Format(tmp当初重量, ml.kfa)

            ' For value 2, the 平家 column's visibility follows Text屋根採用重量3 instead of Text屋根採用重量2.
            If Val(Text屋根採用重量3.Text) = 0 Then
                Label285.Visible = False
                Text布地耐力平家均.Visible = False
                Text布地耐力平家重.Visible = False
                Text布地耐力平家長.Visible = False
                Text布必要地耐力平家.Visible = False
            Else
                Label285.Visible = True
                Text布地耐力平家均.Visible = True
                Text布地耐力平家重.Visible = True
                Text布地耐力平家長.Visible = True
                Text布必要地耐力平家.Visible = True
            End If
            Label287.Visible = True
            ' The label text differs by layout: ml.oaz for value 1 and ml.oba for value 2.
            Label287.Text = ml.oba
            Text布地耐力その他均.Visible = True
            Text布地耐力その他重.Visible = True
            Text布地耐力その他長.Visible = True
            Text布必要地耐力その他.Visible = True

        End If

        ' Undoes the pale green set by the roof handlers. The strip group stays green if neither
        ' per-area value came out positive.
        If Val(Text布地耐力平家均.Text) > 0 Or Val(Text布地耐力その他均.Text) > 0 Then
            Group布基礎概算.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        End If

    End Sub

    ''' <summary>
    ''' Shared by the five roof 1 finish radios. CheckedChanged fires for the button being cleared
    ''' as well as the one being set, so this runs twice per switch. Both runs test which button is
    ''' now checked, so they end in the same state.
    ''' </summary>
    Private Sub Radio屋根仕上10_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Radio屋根仕上10.CheckedChanged, Radio屋根仕上11.CheckedChanged, Radio屋根仕上12.CheckedChanged, Radio屋根仕上13.CheckedChanged, Radio屋根仕上14.CheckedChanged
        '屋根仕上

        Text屋根仕上10.Text = ""
        ' The free-text finish box is cleared and hidden first, and is shown again only for
        ' Radio屋根仕上10.
        Text屋根仕上10.Visible = False

        If Radio屋根仕上11.Checked = True Then
            ' Each finish copies three consecutive mh.ChitairyokuKankyo entries into the weight
            ' boxes: 11 uses 10–12, 12 uses 13–15, 13 uses 16–18 and 14 uses 19–21. Each finish
            ' also selects a building radio: Radio軽い屋根建物 for 10–12, Radio重い屋根建物 for 13 and
            ' Radio非常重い屋根建物 for 14.
            Text屋根仕上重量11.Text = Format(mh.ChitairyokuKankyo(10), ml.kfa)
            Text屋根仕上重量12.Text = Format(mh.ChitairyokuKankyo(11), ml.kfa)
            Text屋根仕上重量13.Text = Format(mh.ChitairyokuKankyo(12), ml.kfa)
            Text屋根仕上Ｒ層.Text = ml.mwx
            Radio軽い屋根建物.Checked = True

        ElseIf Radio屋根仕上12.Checked = True Then
            Text屋根仕上重量11.Text = Format(mh.ChitairyokuKankyo(13), ml.kfa)
            Text屋根仕上重量12.Text = Format(mh.ChitairyokuKankyo(14), ml.kfa)
            Text屋根仕上重量13.Text = Format(mh.ChitairyokuKankyo(15), ml.kfa)
            Text屋根仕上Ｒ層.Text = ml.odw
            Radio軽い屋根建物.Checked = True

        ElseIf Radio屋根仕上13.Checked = True Then
            Text屋根仕上重量11.Text = Format(mh.ChitairyokuKankyo(16), ml.kfa)
            Text屋根仕上重量12.Text = Format(mh.ChitairyokuKankyo(17), ml.kfa)
            Text屋根仕上重量13.Text = Format(mh.ChitairyokuKankyo(18), ml.kfa)
            Text屋根仕上Ｒ層.Text = ml.odx
            Radio重い屋根建物.Checked = True

        ElseIf Radio屋根仕上14.Checked = True Then
            Text屋根仕上重量11.Text = Format(mh.ChitairyokuKankyo(19), ml.kfa)
            Text屋根仕上重量12.Text = Format(mh.ChitairyokuKankyo(20), ml.kfa)
            Text屋根仕上重量13.Text = Format(mh.ChitairyokuKankyo(21), ml.kfa)
            Text屋根仕上Ｒ層.Text = ml.ody
            Radio非常重い屋根建物.Checked = True

        ElseIf Radio屋根仕上10.Checked = True Then
            Text屋根仕上重量11.Text = ""
            Text屋根仕上重量12.Text = ""
            Text屋根仕上重量13.Text = ""
            Text屋根仕上Ｒ層.Text = ""
            Radio軽い屋根建物.Checked = True
            Text屋根仕上10.Visible = True

        End If

        ' Roof 1 weight results no longer match the new finish, so they are blanked until
        ' recalculated.
        Label屋根重量1.Text = ""
        Text屋根重量1.Text = ""
        Text屋根採用重量1.Text = ""
        Text屋根地震時重量1.Text = ""
        Text屋根単位重量1.Text = ""
        Text屋根地震時単位重量1.Text = ""

        ' Only the results of the active foundation method are cleared: the strip fields when
        ' Check布基礎概算 is ticked, otherwise the 地耐力 fields.
        If Check布基礎概算.Checked = True Then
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

        If Check未計算.Checked = True Then
            ' Pale green (230, 255, 230) marks groups that need recalculating. Button布地耐力算定_Click
            ' returns the strip group to the Control colour.
            Group屋根重量1.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox64.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same index mapping as roof 1, but writing the roof 2 boxes. It does not change the building
    ''' radios, and it tints Group屋根重量2 but not GroupBox64.
    ''' </summary>
    Private Sub Radio屋根仕上20_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Radio屋根仕上20.CheckedChanged, Radio屋根仕上21.CheckedChanged, Radio屋根仕上22.CheckedChanged, Radio屋根仕上23.CheckedChanged, Radio屋根仕上24.CheckedChanged
        '屋根仕上

        Text屋根仕上20.Text = ""
        Text屋根仕上20.Visible = False
        If Radio屋根仕上21.Checked = True Then
            Text屋根仕上重量21.Text = Format(mh.ChitairyokuKankyo(10), ml.kfa)
            Text屋根仕上重量22.Text = Format(mh.ChitairyokuKankyo(11), ml.kfa)
            Text屋根仕上重量23.Text = Format(mh.ChitairyokuKankyo(12), ml.kfa)
            Text屋根仕上２層.Text = ml.mwx

        ElseIf Radio屋根仕上22.Checked = True Then
            Text屋根仕上重量21.Text = Format(mh.ChitairyokuKankyo(13), ml.kfa)
            Text屋根仕上重量22.Text = Format(mh.ChitairyokuKankyo(14), ml.kfa)
            Text屋根仕上重量23.Text = Format(mh.ChitairyokuKankyo(15), ml.kfa)
            Text屋根仕上２層.Text = ml.odw
        ElseIf Radio屋根仕上23.Checked = True Then
            Text屋根仕上重量21.Text = Format(mh.ChitairyokuKankyo(16), ml.kfa)
            Text屋根仕上重量22.Text = Format(mh.ChitairyokuKankyo(17), ml.kfa)
            Text屋根仕上重量23.Text = Format(mh.ChitairyokuKankyo(18), ml.kfa)
            Text屋根仕上２層.Text = ml.odx

        ElseIf Radio屋根仕上24.Checked = True Then
            Text屋根仕上重量21.Text = Format(mh.ChitairyokuKankyo(19), ml.kfa)
            Text屋根仕上重量22.Text = Format(mh.ChitairyokuKankyo(20), ml.kfa)
            Text屋根仕上重量23.Text = Format(mh.ChitairyokuKankyo(21), ml.kfa)
            Text屋根仕上２層.Text = ml.ody

        ElseIf Radio屋根仕上20.Checked = True Then
            Text屋根仕上重量21.Text = ""
            Text屋根仕上重量22.Text = ""
            Text屋根仕上重量23.Text = ""
            Text屋根仕上２層.Text = ""
            Text屋根仕上20.Visible = True

        End If


        Label屋根重量2.Text = ""
        Text屋根重量2.Text = ""
        Text屋根採用重量2.Text = ""
        Text屋根地震時重量2.Text = ""
        Text屋根単位重量2.Text = ""
        Text屋根地震時単位重量2.Text = ""

        If Check布基礎概算.Checked = True Then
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

        If Check未計算.Checked = True Then
            Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Radio屋根勾配10 puts the fixed coefficient ml.lwf in place and hides the pitch input, button and
    ''' label. Radio屋根勾配11 blanks the coefficient and shows them again, keeping any pitch typed
    ''' earlier. Stale results are then cleared as in the finish handler.
    ''' </summary>
    Private Sub Radio屋根勾配10_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Radio屋根勾配10.CheckedChanged, Radio屋根勾配11.CheckedChanged
        If Radio屋根勾配10.Checked = True Then
            Text屋根勾配係数1.Text = ml.lwf
            Text屋根勾配1.Text = ""
            Text屋根勾配1.Visible = False
            Button屋根勾配計算1.Visible = False
            Label屋根勾配1.Visible = False
        ElseIf Radio屋根勾配11.Checked = True Then
            Text屋根勾配係数1.Text = ""
            Text屋根勾配1.Visible = True
            Button屋根勾配計算1.Visible = True
            Label屋根勾配1.Visible = True
        End If

        Label屋根重量1.Text = ""
        Text屋根重量1.Text = ""
        Text屋根採用重量1.Text = ""
        Text屋根地震時重量1.Text = ""
        Text屋根単位重量1.Text = ""
        Text屋根地震時単位重量1.Text = ""

        If Check布基礎概算.Checked = True Then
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

        If Check未計算.Checked = True Then
            Group屋根重量1.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox64.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the roof 1 pitch handler for roof 2; when Check未計算 is ticked it tints only
    ''' Group屋根重量2.
    ''' </summary>
    Private Sub Radio屋根勾配20_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Radio屋根勾配20.CheckedChanged, Radio屋根勾配21.CheckedChanged
        If Radio屋根勾配20.Checked = True Then
            Text屋根勾配係数2.Text = ml.lwf
            Text屋根勾配2.Text = ""
            Text屋根勾配2.Visible = False
            Button屋根勾配計算2.Visible = False
            Label屋根勾配2.Visible = False
        ElseIf Radio屋根勾配21.Checked = True Then
            Text屋根勾配係数2.Text = ""
            Text屋根勾配2.Visible = True
            Button屋根勾配計算2.Visible = True
            Label屋根勾配2.Visible = True
        End If

        Label屋根重量2.Text = ""
        Text屋根重量2.Text = ""
        Text屋根採用重量2.Text = ""
        Text屋根地震時重量2.Text = ""
        Text屋根単位重量2.Text = ""
        Text屋根地震時単位重量2.Text = ""

        If Check布基礎概算.Checked = True Then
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

        If Check未計算.Checked = True Then
            Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Computes a ratio: the plan area widened by the eave on every side, over the plain plan area,
    ''' rounded up to two decimals.
    ''' </summary>
    Private Sub Button詳細建物辺長計算1_Click(sender As System.Object, e As System.EventArgs) Handles Button詳細建物辺長計算1.Click
        '建物形状による補正係数
        '短辺長
        Dim tmp単位 As Single
        Dim tmp延長 As Single
        Dim tmp短辺 As Single
        Dim tmp長辺 As Single

        '短辺長チェック
        If Val(Text詳細建物短辺長1.Text) = 0 Then
            MessageBox.Show(ml.odu, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        '軒の出チェック
        If Val(Text軒の出1.Text) = 0 Then
            MessageBox.Show(ml.odv, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        tmp短辺 = Val(Text詳細建物短辺長1.Text)
        tmp長辺 = Val(Text詳細建物長辺長1.Text)
        ' A zero long side blanks the coefficient without a message. Together with the short-side
        ' check, this keeps the divisor nonzero.
        If tmp長辺 = 0 Then
            Text軒の出係数1.Text = ""
            Exit Sub
        End If
        ' The eave projects on both sides, so twice its length is added to each dimension.
        tmp延長 = Val(Text軒の出1.Text) * 2
        ' Example: short side 6, long side 8, eave 0.5 give (7 × 9) / 48 = 1.3125. Then 131.25 +
        ' 0.9 = 132.15, Fix 132, so the result is 1.32.
        tmp単位 = Fix(((tmp短辺 + tmp延長) * (tmp長辺 + tmp延長)) * 100 / (tmp短辺 * tmp長辺) + 0.9) / 100
        Text軒の出係数1.Text = Format(tmp単位, ml.kfa)

    End Sub

End Class
