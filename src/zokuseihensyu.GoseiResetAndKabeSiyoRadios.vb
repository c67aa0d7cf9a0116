' Handles the reset button, a zone-3 check, the wall-spec radio buttons and the existing-building
' spec checkbox on the attribute editing form. The reset and the check share one sequence: bound
' the search band from the two KukakuSen lines of the current CadData row, call
' YukaHaniSanteiXhoko or YukaHaniSanteiYhoko, then read the widths those calls leave in XWidth1 or
' YWidth1, together with YukaBango and YukaGoseiBairitu. Column 6 of CadData(WWorkLine) chooses
' the direction, and only the values 1 and 2 are acted on. The radio handler keeps exactly one
' highlighted button and refreshes the spec list to match TutiKABEBairituChk and the construction
' method chosen on maincad.
Option Strict Off
Option Explicit On

Imports ma

Partial Public Class zokuseihensyu
	Inherits System.Windows.Forms.Form

    '「初期化」ボタン
    Private Sub Button初期_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button初期.Click
        '実行確認
        If MessageBox.Show(ML.Җ, ML.kfm,
         MessageBoxButtons.YesNo, MessageBoxIcon.Question,
         MessageBoxDefaultButton.Button1) =
         Windows.Forms.DialogResult.No Then
            ' Answering No leaves every field and the shared width arrays untouched.
            Exit Sub
        End If

        Checkゾーン２.Checked = True

        ' All composite and correction fields are blanked first, so any zone that the
        ' recalculation below skips stays empty rather than keeping an old value. The 13 and 24
        ' zone fields and the correction fields are only cleared here and are never refilled.
        Text合成ゾーン１種類.Text = ""
        Text合成ゾーン１床倍.Text = ""
        Text合成ゾーン１距離.Text = ""
        Text合成ゾーン１床量.Text = ""
        Text合成ゾーン２種類.Text = ""
        Text合成ゾーン２床倍.Text = ""
        Text合成ゾーン２距離.Text = ""
        Text合成ゾーン２床量.Text = ""
        Text合成ゾーン３種類.Text = ""
        Text合成ゾーン３床倍.Text = ""
        Text合成ゾーン３距離.Text = ""
        Text合成ゾーン３床量.Text = ""
        Text合成ゾーン４種類.Text = ""
        Text合成ゾーン４床倍.Text = ""
        Text合成ゾーン４距離.Text = ""
        Text合成ゾーン４床量.Text = ""
        Text合成ゾーン１３種類.Text = ""
        Text合成ゾーン１３床倍.Text = ""
        Text合成ゾーン１３距離.Text = ""
        Text合成ゾーン２４種類.Text = ""
        Text合成ゾーン２４床倍.Text = ""
        Text合成ゾーン２４距離.Text = ""

        Textゾーン１補正種類.Text = ""
        Textゾーン１補正床倍.Text = ""
        Textゾーン１補正距離.Text = ""
        Textゾーン２補正種類.Text = ""
        Textゾーン２補正床倍.Text = ""
        Textゾーン２補正距離.Text = ""


        ' Direction 1 confines Y to the band between the two KukakuSenY lines, pulled inward by
        ' SakuzuGosa + 10 on each side. For example, with KukakuSenY = (0, 3640) and SakuzuGosa =
        ' 5, YWidth3(0..1) = 3625 and YWidth3(2..3) = 15. Indices 0 and 1 always receive the
        ' larger line's value, whichever order the lines are stored in.
        If CadData(WWorkLine, 6) = 1 Then
            If KukakuSenY(0) < KukakuSenY(1) Then
                YWidth3(0) = KukakuSenY(1) - SakuzuGosa - 10
                YWidth3(1) = KukakuSenY(1) - SakuzuGosa - 10
                YWidth3(2) = KukakuSenY(0) + SakuzuGosa + 10
                YWidth3(3) = KukakuSenY(0) + SakuzuGosa + 10
            Else
                YWidth3(0) = KukakuSenY(0) - SakuzuGosa - 10
                YWidth3(1) = KukakuSenY(0) - SakuzuGosa - 10
                YWidth3(2) = KukakuSenY(1) + SakuzuGosa + 10
                YWidth3(3) = KukakuSenY(1) + SakuzuGosa + 10
            End If
            ' ±100000 leaves X effectively unbounded, so only the Y band limits the range search.
            XWidth3(0) = -100000
            XWidth3(1) = 100000
            XWidth3(2) = -100000
            XWidth3(3) = 100000


            ' This call must run after XWidth3/YWidth3 are set, because the zone fields below read
            ' the XWidth1, YukaBango and YukaGoseiBairitu values it leaves behind.
            YukaHaniSanteiXhoko()


            ' Zone 1 is always written, even when its span is zero. Zones 2 to 4 are written only
            ' when their XWidth1 pair differs, so a zone that was not found stays blank from the
            ' clearing above.
            Text合成ゾーン１種類.Text = YukaBango(0)
            Text合成ゾーン１床倍.Text = Format(YukaGoseiBairitu(0), ML.kfa)
            Text合成ゾーン１距離.Text = Format(Math.Abs(XWidth1(0) - XWidth1(1)), ML.җ)
            If Math.Abs(XWidth1(2) - XWidth1(3)) > 0 Then
                Text合成ゾーン２種類.Text = YukaBango(1)
                Text合成ゾーン２床倍.Text = Format(YukaGoseiBairitu(1), ML.kfa)
                Text合成ゾーン２距離.Text = Format(Math.Abs(XWidth1(2) - XWidth1(3)), ML.җ)
            End If
            If Math.Abs(XWidth1(4) - XWidth1(5)) > 0 Then
                Text合成ゾーン３種類.Text = YukaBango(2)
                Text合成ゾーン３床倍.Text = Format(YukaGoseiBairitu(2), ML.kfa)
                Text合成ゾーン３距離.Text = Format(Math.Abs(XWidth1(4) - XWidth1(5)), ML.җ)
            End If
            If Math.Abs(XWidth1(6) - XWidth1(7)) > 0 Then
                Text合成ゾーン４種類.Text = YukaBango(3)
                Text合成ゾーン４床倍.Text = Format(YukaGoseiBairitu(3), ML.kfa)
                Text合成ゾーン４距離.Text = Format(Math.Abs(XWidth1(6) - XWidth1(7)), ML.җ)
            End If
        ElseIf CadData(WWorkLine, 6) = 2 Then
            ' Direction 2 is direction 1 with the axes swapped: limit X to the span of KukakuSenX and
            ' leave Y open.
            If KukakuSenX(0) < KukakuSenX(1) Then
                ' Unlike the Y case, indices 0 and 1 here receive the smaller line's value plus
                ' the margin, and indices 2 and 3 receive the larger value minus the margin.
                XWidth3(0) = KukakuSenX(0) + SakuzuGosa + 10
                XWidth3(1) = KukakuSenX(0) + SakuzuGosa + 10
                XWidth3(2) = KukakuSenX(1) - SakuzuGosa - 10
                XWidth3(3) = KukakuSenX(1) - SakuzuGosa - 10
            Else
                XWidth3(0) = KukakuSenX(1) + SakuzuGosa + 10
                XWidth3(1) = KukakuSenX(1) + SakuzuGosa + 10
                XWidth3(2) = KukakuSenX(0) - SakuzuGosa - 10
                XWidth3(3) = KukakuSenX(0) - SakuzuGosa - 10
            End If
            YWidth3(0) = -100000
            YWidth3(1) = 100000
            YWidth3(2) = -100000
            YWidth3(3) = 100000

            YukaHaniSanteiYhoko()

            ' Mirrors the direction-1 display, using the YWidth1 pairs returned by
            ' YukaHaniSanteiYhoko.
            Text合成ゾーン１種類.Text = YukaBango(0)
            Text合成ゾーン１床倍.Text = Format(YukaGoseiBairitu(0), ML.kfa)
            Text合成ゾーン１距離.Text = Format(Math.Abs(YWidth1(0) - YWidth1(1)), ML.җ)
            If Math.Abs(YWidth1(2) - YWidth1(3)) > 0 Then
                Text合成ゾーン２種類.Text = YukaBango(1)
                Text合成ゾーン２床倍.Text = Format(YukaGoseiBairitu(1), ML.kfa)
                Text合成ゾーン２距離.Text = Format(Math.Abs(YWidth1(2) - YWidth1(3)), ML.җ)
            End If
            If Math.Abs(YWidth1(4) - YWidth1(5)) > 0 Then
                Text合成ゾーン３種類.Text = YukaBango(2)
                Text合成ゾーン３床倍.Text = Format(YukaGoseiBairitu(2), ML.kfa)
                Text合成ゾーン３距離.Text = Format(Math.Abs(YWidth1(4) - YWidth1(5)), ML.җ)
            End If
            If Math.Abs(YWidth1(6) - YWidth1(7)) > 0 Then
                Text合成ゾーン４種類.Text = YukaBango(3)
                Text合成ゾーン４床倍.Text = Format(YukaGoseiBairitu(3), ML.kfa)
                Text合成ゾーン４距離.Text = Format(Math.Abs(YWidth1(6) - YWidth1(7)), ML.җ)
            End If
        End If

    End Sub
    '全体壁倍率チェック
    Private Sub CheckGoseiZone3()
        ' Stays 0 unless zone 3 has a nonzero span. It also stays 0 when column 6 is neither 1 nor
        ' 2, in which case this method changes nothing.
        Dim gosei3Ari As Integer = 0

        ' Repeats the band setup from the reset button, so the range search sees the same limits.
        ' Afterwards the shared XWidth3/YWidth3 and XWidth1/YWidth1 arrays hold this calculation's
        ' values.
        If CadData(WWorkLine, 6) = 1 Then
            If KukakuSenY(0) < KukakuSenY(1) Then
                YWidth3(0) = KukakuSenY(1) - SakuzuGosa - 10
                YWidth3(1) = KukakuSenY(1) - SakuzuGosa - 10
                YWidth3(2) = KukakuSenY(0) + SakuzuGosa + 10
                YWidth3(3) = KukakuSenY(0) + SakuzuGosa + 10
            Else
                YWidth3(0) = KukakuSenY(0) - SakuzuGosa - 10
                YWidth3(1) = KukakuSenY(0) - SakuzuGosa - 10
                YWidth3(2) = KukakuSenY(1) + SakuzuGosa + 10
                YWidth3(3) = KukakuSenY(1) + SakuzuGosa + 10
            End If
            XWidth3(0) = -100000
            XWidth3(1) = 100000
            XWidth3(2) = -100000
            XWidth3(3) = 100000

            YukaHaniSanteiXhoko()

            If Math.Abs(XWidth1(2) - XWidth1(3)) > 0 Then
            End If


            ' Zone 3 exists when its pair of bounds (indices 4 and 5) differs.
            If Math.Abs(XWidth1(4) - XWidth1(5)) > 0 Then
                gosei3Ari = 1
            End If


            If Math.Abs(XWidth1(6) - XWidth1(7)) > 0 Then
            End If


        ElseIf CadData(WWorkLine, 6) = 2 Then
            If KukakuSenX(0) < KukakuSenX(1) Then
                XWidth3(0) = KukakuSenX(0) + SakuzuGosa + 10
                XWidth3(1) = KukakuSenX(0) + SakuzuGosa + 10
                XWidth3(2) = KukakuSenX(1) - SakuzuGosa - 10
                XWidth3(3) = KukakuSenX(1) - SakuzuGosa - 10
            Else
                XWidth3(0) = KukakuSenX(1) + SakuzuGosa + 10
                XWidth3(1) = KukakuSenX(1) + SakuzuGosa + 10
                XWidth3(2) = KukakuSenX(0) - SakuzuGosa - 10
                XWidth3(3) = KukakuSenX(0) - SakuzuGosa - 10
            End If
            YWidth3(0) = -100000
            YWidth3(1) = 100000
            YWidth3(2) = -100000
            YWidth3(3) = 100000

            YukaHaniSanteiYhoko()

            If Math.Abs(YWidth1(2) - YWidth1(3)) > 0 Then
            End If
            If Math.Abs(YWidth1(4) - YWidth1(5)) > 0 Then
                gosei3Ari = 1
            End If
            If Math.Abs(YWidth1(6) - YWidth1(7)) > 0 Then
            End If
        End If


        '合成ゾーン３の倍率チェック
        If gosei3Ari = 1 Then
            ' The form switches to composite-zone mode. The fields are filled, the button caption
            ' changes, and the direction/distance and brace floor-ratio groups are hidden before
            ' the user is told.
            Call FillGoseiZoneFields()

            Button呼出2.Text = ML.ґ
            Group壁線方向距離.Visible = False
            Group火打床倍率.Visible = False
            MessageBox.Show(ML.Ғ, ML.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        End If

    End Sub


    Private Sub Radio壁仕様_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio壁仕様1.CheckedChanged, Radio壁仕様2.CheckedChanged, Radio壁仕様3.CheckedChanged, Radio壁仕様4.CheckedChanged, Radio壁仕様5.CheckedChanged, Radio壁仕様6.CheckedChanged, Radio壁仕様7.CheckedChanged, Radio壁仕様8.CheckedChanged
        ' CheckedChanged fires for both the button being cleared and the one being set, so this
        ' handler usually runs twice per switch. Resetting all eight colours before highlighting
        ' keeps only the currently checked button coloured, whichever call comes last.
        Radio壁仕様1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁仕様2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁仕様3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁仕様4.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁仕様5.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁仕様6.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁仕様7.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁仕様8.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        ' A light cyan background (192, 255, 255) marks the selected wall spec.
        If Radio壁仕様1.Checked = True Then Radio壁仕様1.BackColor = System.Drawing.Color.FromArgb(CType(192, Integer), CType(255, Integer), CType(255, Integer))
        If Radio壁仕様2.Checked = True Then Radio壁仕様2.BackColor = System.Drawing.Color.FromArgb(CType(192, Integer), CType(255, Integer), CType(255, Integer))
        If Radio壁仕様3.Checked = True Then Radio壁仕様3.BackColor = System.Drawing.Color.FromArgb(CType(192, Integer), CType(255, Integer), CType(255, Integer))
        If Radio壁仕様4.Checked = True Then Radio壁仕様4.BackColor = System.Drawing.Color.FromArgb(CType(192, Integer), CType(255, Integer), CType(255, Integer))
        If Radio壁仕様5.Checked = True Then Radio壁仕様5.BackColor = System.Drawing.Color.FromArgb(CType(192, Integer), CType(255, Integer), CType(255, Integer))
        If Radio壁仕様6.Checked = True Then Radio壁仕様6.BackColor = System.Drawing.Color.FromArgb(CType(192, Integer), CType(255, Integer), CType(255, Integer))
        If Radio壁仕様7.Checked = True Then Radio壁仕様7.BackColor = System.Drawing.Color.FromArgb(CType(192, Integer), CType(255, Integer), CType(255, Integer))
        If Radio壁仕様8.Checked = True Then Radio壁仕様8.BackColor = System.Drawing.Color.FromArgb(CType(192, Integer), CType(255, Integer), CType(255, Integer))

        ' When TutiKABEBairituChk is True, the spec list is emptied and hidden instead of
        ' refreshed. Otherwise the list source follows maincad.Radio軸組工法: 壁仕様リスト表示 when it is
        ' checked, WakuKabeSiyoHyoji when it is not.
        If TutiKABEBairituChk = False Then
            If maincad.Radio軸組工法.Checked = True Then
                Call 壁仕様リスト表示()
            Else
                Call WakuKabeSiyoHyoji()
            End If
        Else
            ListBox8.Items.Clear()
            ListBox8.Visible = False
        End If
    End Sub
    '①既存建物の仕様読込チェック
    Private Sub Check仕様読込_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check仕様読込.CheckedChanged
        ' The pink background, the SiyoYomikomiChk flag and the tooltip text always change
        ' together, so other code can read the flag instead of the checkbox.
        If Check仕様読込.Checked = True Then
            Check仕様読込.BackColor = System.Drawing.Color.FromArgb(CType(255, Integer), CType(192, Integer), CType(192, Integer))
            SiyoYomikomiChk = True
            ToolTip1.SetToolTip(Check仕様読込, ML.ў)
        Else
            Check仕様読込.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            SiyoYomikomiChk = False
            ToolTip1.SetToolTip(Check仕様読込, ML.џ)
        End If

    End Sub
End Class
