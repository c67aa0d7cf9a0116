' Partial class of the maincad form holding consistency checks and radio-button handlers that work
' on state held in mh. The three 床面積確認 routines compare the breakdown entries Text内訳Af1 and
' Text内訳Af2 with the matching values on other tabs, and show a warning box for each pair where
' both values are positive but differ. The Radio建物用途 handler refills load fields and sets the
' enabled state of the grade and snow controls. The ground handler stores the ground class and
' coefficient, rewrites the shear label, and uses the mh.高壁倍率繰返 flag so that a call made right
' after its warning skips the recomputation. The roof handler copies the matching YaneYukaJuryo
' entries into mh.YukaJuryo. While 設定読込中 is True, recalculation and warnings are held back.
Option Strict Off
Option Explicit On
Partial Public Class maincad
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Only read in the code shown. When True, the Radio建物用途 handler skips its four recalculation
	''' calls and the ground handler skips its mismatch warning, but both still update labels and
	''' fields.
	''' </summary>
	Private 設定読込中 As Boolean
	''' <summary>
	''' Runs only when KeisanHoho is 11 and Kaidate is 0 or 1; any other value does nothing. Each
	''' pair is checked only when both values are positive, so empty or non-numeric text (Val gives
	''' 0) never warns. The comparison is numeric: "12.5" and "12.50" match, 12.5 and 12.51 do not.
	''' In the two-storey case each mismatch shows its own box, so two boxes can appear one after
	''' the other.
	''' </summary>
	Private Sub 床面積確認壁量()
		If mh.KeisanHoho = 11 Then
			' With one storey, Af1 is paired with LabelＡfR層. With two storeys, Af1 is paired with
			' LabelＡf2層 and Af2 with LabelＡfR層.
			If mh.Kaidate = 0 Then
				If Val(Text内訳Af1.Text) > 0 And Val(LabelＡfR層.Text) > 0 Then
					If Val(Text内訳Af1.Text) <> Val(LabelＡfR層.Text) Then
                        Dim result As DialogResult = MessageBox.Show(ml.pgf(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
					End If
				End If
			ElseIf mh.Kaidate = 1 Then 
				If Val(Text内訳Af1.Text) > 0 And Val(LabelＡf2層.Text) > 0 Then
					If Val(Text内訳Af1.Text) <> Val(LabelＡf2層.Text) Then
                        Dim result As DialogResult = MessageBox.Show(ml.pgg(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
					End If
				End If
				If Val(Text内訳Af2.Text) > 0 And Val(LabelＡfR層.Text) > 0 Then
					If Val(Text内訳Af2.Text) <> Val(LabelＡfR層.Text) Then
						Dim result As DialogResult = MessageBox.Show( ml.pgh(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
					End If
				End If
			End If
		End If
	End Sub
	
	
	''' <summary>
	''' Two sources are used. KeisanHoho 11 compares with the Text詳細柱負担 fields. KeisanHoho 12
	''' compares with the Text柱負担 fields, and only when 建物重量選択3Chk is 1. The storey-1 check is the
	''' same for Kaidate 0 and 1; Kaidate 1 adds a storey-2 check with its own message.
	''' </summary>
	Private Sub 床面積確認柱負担()
		If mh.KeisanHoho = 11 Then 
			If mh.Kaidate = 0 Then
				If Val(Text内訳Af1.Text) > 0 And Val(Text詳細柱負担１階床面積.Text) > 0 Then
					If Val(Text内訳Af1.Text) <> Val(Text詳細柱負担１階床面積.Text) Then
						Dim result As DialogResult = MessageBox.Show( ml.pgb(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
					End If
				End If
			ElseIf mh.Kaidate = 1 Then 
				If Val(Text内訳Af1.Text) > 0 And Val(Text詳細柱負担１階床面積.Text) > 0 Then
					If Val(Text内訳Af1.Text) <> Val(Text詳細柱負担１階床面積.Text) Then
						Dim result As DialogResult = MessageBox.Show( ml.pgb(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
					End If
				End If
				If Val(Text内訳Af2.Text) > 0 And Val(Text詳細柱負担２階床面積.Text) > 0 Then
					If Val(Text内訳Af2.Text) <> Val(Text詳細柱負担２階床面積.Text) Then
						Dim result As DialogResult = MessageBox.Show( ml.pgc(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
					End If
				End If
			End If
		ElseIf mh.KeisanHoho = 12 Then 
			' Any 建物重量選択3Chk value other than 1 skips every check in this branch.
			If mh.建物重量選択3Chk = 1 Then 
				If mh.Kaidate = 0 Then
					If Val(Text内訳Af1.Text) > 0 And Val(Text柱負担１階床面積.Text) > 0 Then
						If Val(Text内訳Af1.Text) <> Val(Text柱負担１階床面積.Text) Then
							Dim result As DialogResult = MessageBox.Show( ml.pgd(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
						End If
					End If
				ElseIf mh.Kaidate = 1 Then 
					If Val(Text内訳Af1.Text) > 0 And Val(Text柱負担１階床面積.Text) > 0 Then
						If Val(Text内訳Af1.Text) <> Val(Text柱負担１階床面積.Text) Then
							Dim result As DialogResult = MessageBox.Show( ml.pgd(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
						End If
					End If
					If Val(Text内訳Af2.Text) > 0 And Val(Text柱負担２階床面積.Text) > 0 Then
						If Val(Text内訳Af2.Text) <> Val(Text柱負担２階床面積.Text) Then
							Dim result As DialogResult = MessageBox.Show( ml.pge(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
						End If
					End If
				End If
			End If
		End If
	End Sub
	
	
	''' <summary>
	''' Checks only under KeisanHoho 11, and returns at once when 建物重量選択Chk is True. The storey-2
	''' mismatch uses the text from ml.trh rather than the one shared with the storey-1 check.
	''' </summary>
	Private Sub 床面積確認簡易重量()
		If mh.KeisanHoho = 11 Then 
			If mh.建物重量選択Chk = True Then Exit Sub
			If mh.Kaidate = 0 Then
				If Val(Text内訳Af1.Text) > 0 And Val(Text簡易重量１階床面積.Text) > 0 Then
					If Val(Text内訳Af1.Text) <> Val(Text簡易重量１階床面積.Text) Then
						Dim result As DialogResult = MessageBox.Show( ml.pga(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
					End If
				End If
			ElseIf mh.Kaidate = 1 Then 
				If Val(Text内訳Af1.Text) > 0 And Val(Text簡易重量１階床面積.Text) > 0 Then
					If Val(Text内訳Af1.Text) <> Val(Text簡易重量１階床面積.Text) Then
						Dim result As DialogResult = MessageBox.Show( ml.pga(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
					End If
				End If
				If Val(Text内訳Af2.Text) > 0 And Val(Text簡易重量２階床面積.Text) > 0 Then
					If Val(Text内訳Af2.Text) <> Val(Text簡易重量２階床面積.Text) Then
                        Dim result As DialogResult = MessageBox.Show(ml.trh(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
					End If
				End If
			End If
		End If
	End Sub
    ''' <summary>
    ''' Wired to CheckedChanged of both Radio建物用途 radios, so one switch can run the body once for
    ''' each radio whose state changes. The branches read the Checked properties rather than sender.
    ''' </summary>
    Private Sub Text内壁仕上重量23_KeyPress(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio建物用途2.CheckedChanged, Radio建物用途1.CheckedChanged
        ' These recalculations are skipped while 設定読込中 is True; the field updates below still run.
        If 設定読込中 = False Then
            mh.建物重量デフォルト値()
            内壁合計仕上重量()
            mh.柱負担検討6()
            mh.柱負担検討2()
        End If
        ' Both branches refill Text簡易重量床積載1 and 2. Text簡１床長積載 and Text簡１床地積載 stay empty in both,
        ' and if neither radio is checked all four stay empty.
        Text簡易重量床積載1.Text = ""
        Text簡易重量床積載2.Text = ""
        Text簡１床長積載.Text = ""
        Text簡１床地積載.Text = ""
        ' mh.建物用途Chk is True for Radio建物用途1 and False for Radio建物用途2. The chosen radio is
        ' highlighted with 192,255,255 and the other gets the control colour, the same pattern the
        ' ground and roof handlers use.
        If Radio建物用途1.Checked = True Then '一般建物
            mh.建物用途Chk = True
            Radio建物用途1.BackColor = Color.FromArgb(192, 255, 255)
            Radio建物用途2.BackColor = Color.FromKnownColor(KnownColor.Control)
            Label建物用途.Text = ml.ªΦ()
            Label簡易建物用途.Text = ml.ªΦ()
            Check方法2性能.Enabled = True
            ' The grade radios are re-enabled, but both selections are reset to grade 1, so any
            ' higher grade chosen before is replaced.
            Radio耐震等級１.Checked = True
            Radio耐震等級１.Enabled = True
            Radio耐震等級２.Enabled = True
            Radio耐震等級３.Enabled = True
            Radio耐風等級１.Checked = True
            Radio耐風等級１.Enabled = True
            Radio耐風等級２.Enabled = True
            Text柱負担床積載1.Text = ml.ncy()
            Text柱負担床積載2.Text = ml.nar()
            Text簡易重量床積載1.Text = ml.ncy()
            Text簡易重量床積載2.Text = ml.nar()
            Text床積載荷重1.Text = ml.pfy()
            Text床地震時積載荷重1.Text = ml.Ц()

            Text床積載荷重2.Text = ml.pfy()
            Text床地震時積載荷重2.Text = ml.Ц()

            ' Under Radio軸組工法, the snow group and buttons are greyed out when both grade-1 radios
            ' are checked. Otherwise they are enabled only when KeisanHoho is 11. Under Radio枠組壁工法
            ' they are always enabled. Every path that touches them also selects Radio積雪無.
            If Radio軸組工法.Checked = True Then
                If Radio耐震等級１.Checked = True And Radio耐風等級１.Checked = True Then
                    Group多雪区域.Enabled = False
                    Button積雪単位荷重.Enabled = False
                    Button積雪状態呼出.Enabled = False
                    Button積雪単位荷重.ForeColor = Color.LightGray
                    Button積雪単位荷重.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Button積雪状態呼出.ForeColor = Color.LightGray
                    Button積雪状態呼出.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Radio積雪無.Checked = True
                Else
                    If mh.KeisanHoho = 11 Then
                        Group多雪区域.Enabled = True
                        Button積雪単位荷重.Enabled = True
                        Button積雪状態呼出.Enabled = True
                        Button積雪単位荷重.ForeColor = Color.Black
                        Button積雪単位荷重.BackColor = Color.FromArgb(224, 224, 224)
                        Button積雪状態呼出.ForeColor = Color.Black
                        Button積雪状態呼出.BackColor = Color.FromArgb(224, 224, 224)
                        Radio積雪無.Checked = True
                    End If
                End If
            ElseIf Radio枠組壁工法.Checked = True Then
                Group多雪区域.Enabled = True
                Button積雪単位荷重.Enabled = True
                Button積雪状態呼出.Enabled = True
                Button積雪単位荷重.ForeColor = Color.Black
                Button積雪単位荷重.BackColor = Color.FromArgb(224, 224, 224)
                Button積雪状態呼出.ForeColor = Color.Black
                Button積雪状態呼出.BackColor = Color.FromArgb(224, 224, 224)
                Radio積雪無.Checked = True
            End If
        ElseIf Radio建物用途2.Checked = True Then '特殊な振動を発生する建物
            mh.建物用途Chk = False
            Radio建物用途1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio建物用途2.BackColor = Color.FromArgb(192, 255, 255)
            Label建物用途.Text = ml.ªΤ()
            Label簡易建物用途.Text = ml.ªΤ()
            ' Check方法2性能 is unchecked before being disabled, so it is never left checked while
            ' disabled. The grade radios are forced to grade 1 and locked.
            Check方法2性能.Checked = False
            Check方法2性能.Enabled = False
            Radio耐震等級１.Checked = True
            Radio耐震等級１.Enabled = False
            Radio耐震等級２.Enabled = False
            Radio耐震等級３.Enabled = False
            Radio耐風等級１.Checked = True
            Radio耐風等級１.Enabled = False
            Radio耐風等級２.Enabled = False
            Text柱負担床積載1.Text = ml.ncz()
            Text柱負担床積載2.Text = ml.nda()
            Text簡易重量床積載1.Text = ml.ncz()
            Text簡易重量床積載2.Text = ml.nda()
            Text床積載荷重1.Text = ml.pfz()
            Text床地震時積載荷重1.Text = ml.Т()

            Text床積載荷重2.Text = ml.pfz()
            Text床地震時積載荷重2.Text = ml.Т()

            ' Both grades were forced to 1 just above, so in practice the snow controls are
            ' enabled only when Radio枠組壁工法 is checked.
            If Radio耐震等級１.Checked = True And Radio耐風等級１.Checked = True And Radio枠組壁工法.Checked = True Then
                Group多雪区域.Enabled = True
                Button積雪単位荷重.Enabled = True
                Button積雪状態呼出.Enabled = True
                Button積雪単位荷重.ForeColor = Color.Black
                Button積雪単位荷重.BackColor = Color.FromArgb(224, 224, 224)
                Button積雪状態呼出.ForeColor = Color.Black
                Button積雪状態呼出.BackColor = Color.FromArgb(224, 224, 224)
                Radio積雪無.Checked = True
            Else
                Group多雪区域.Enabled = False
                Button積雪単位荷重.Enabled = False
                Button積雪状態呼出.Enabled = False
                Button積雪単位荷重.ForeColor = Color.LightGray
                Button積雪単位荷重.BackColor = Color.FromKnownColor(KnownColor.Control)
                Button積雪状態呼出.ForeColor = Color.LightGray
                Button積雪状態呼出.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio積雪無.Checked = True
            End If
            ' Only this branch clears the roof finish and snow fields; switching back to
            ' Radio建物用途1 does not refill them.
            Text屋根仕上重量15.Text = ""
            Text屋根仕上重量25.Text = ""
            Text屋根仕上重量35.Text = ""
            Textバル積雪荷重1.Text = ""
            Textバル積雪荷重2.Text = ""
            Text簡Ｒ積雪量.Text = ""
            Text簡Ｒ積雪荷重.Text = ""
            Text簡１積雪量.Text = ""
            Text簡１積雪荷重.Text = ""
            Text簡２バ積雪量.Text = ""
            Text簡２バ積雪荷重1.Text = ""
            Text簡２バ積雪荷重2.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Recomputes the inner-wall weight of each storey from its three finish weights and its wall
    ''' area, rounded up to 0.01 as the inner-wall buttons do, and adopts it. A storey with no area
    ''' keeps its fields as they are.
    ''' </summary>
    Private Sub 内壁合計仕上重量()
        ' Val returns Double, and the assignment to the Single wei relies on Option Strict Off for
        ' the implicit narrowing.
        Dim wei As Single
        AutoCalcRunning = True
        ' Each storey is independent. An area of zero, below zero, or non-numeric leaves that
        ' storey's two fields unchanged. Otherwise both the computed and the adopted field are
        ' overwritten, replacing any adopted value typed by hand.
        If Val(Text内壁面積1.Text) > 0 Then
            wei = (Val(Text内壁仕上重量11.Text) + Val(Text内壁仕上重量12.Text) + Val(Text内壁仕上重量13.Text)) * Val(Text内壁面積1.Text)
            ' Adding 0.9 before Fix raises any excess of at least a thousandth to the next
            ' hundredth. For example, 12.345 becomes 1234.5 + 0.9 = 1235.4, then 1235, then 12.35.
            ' By contrast, 12.3005 gives 1230.95, which truncates back to 12.30.
            wei = Fix(wei * 100 + 0.9) / 100
            Text内壁重量1.Text = Format(wei, ml.kfa())
            Text内壁採用重量1.Text = Format(wei, ml.kfa())
        End If
        If Val(Text内壁面積2.Text) > 0 Then
            wei = (Val(Text内壁仕上重量21.Text) + Val(Text内壁仕上重量22.Text) + Val(Text内壁仕上重量23.Text)) * Val(Text内壁面積2.Text)
            wei = Fix(wei * 100 + 0.9) / 100
            Text内壁重量2.Text = Format(wei, ml.kfa())
            Text内壁採用重量2.Text = Format(wei, ml.kfa())
        End If
        If Val(Text内壁面積3.Text) > 0 Then
            wei = (Val(Text内壁仕上重量31.Text) + Val(Text内壁仕上重量32.Text) + Val(Text内壁仕上重量33.Text)) * Val(Text内壁面積3.Text)
            wei = Fix(wei * 100 + 0.9) / 100
            Text内壁重量3.Text = Format(wei, ml.kfa())
            Text内壁採用重量3.Text = Format(wei, ml.kfa())
        End If
        AutoCalcRunning = False
    End Sub
    ''' <summary>
    ''' Wired to all three ground radios. mh.GaiyoSetteiCHK is set on every call. mh.WJibanBairitu
    ''' takes the raw Val of the text box, while w地盤C below is clamped to at least 1.
    ''' </summary>
    Private Sub Radio３種地盤_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio３種地盤.CheckedChanged, Radio２種地盤.CheckedChanged, Radio１種地盤.CheckedChanged

        Dim wks2d As Single = 0
        Dim w地盤C As Single = 0

        mh.GaiyoSetteiCHK = True
        If Radio１種地盤.Checked = True Then
            mh.WJibanSyurui = 0
            mh.WJibanBairitu = Val(Text１種地盤.Text)
            Radio１種地盤.BackColor = Color.FromArgb(192, 255, 255)
            Radio２種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio３種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio２種地盤.Checked = True Then
            mh.WJibanSyurui = 1
            mh.WJibanBairitu = Val(Text２種地盤.Text)
            Radio１種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio２種地盤.BackColor = Color.FromArgb(192, 255, 255)
            Radio３種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio３種地盤.Checked = True Then
            mh.WJibanSyurui = 2
            mh.WJibanBairitu = Val(Text３種地盤.Text)
            Radio１種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio２種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio３種地盤.BackColor = Color.FromArgb(192, 255, 255)
        End If

        ' When 建物重量選択3Chk is 3 the handler stops here. That skips mh.柱負担検討, the label updates, the
        ' warning, and the array resets at the end.
        If mh.建物重量選択3Chk = 3 Then Exit Sub
        mh.柱負担検討()

        ' A flag of 1, set after a warning below, is consumed by this call, which skips the
        ' coefficient and label updates. Execution still falls through to the resets at the end.
        If mh.高壁倍率繰返 = 1 Then
            mh.高壁倍率繰返 = 0
        Else
            ' Coefficients of 1 or less, or non-numeric text, count as 1. If no radio is checked,
            ' w地盤C stays 0.
            If Radio１種地盤.Checked = True Then
                If Val(Text１種地盤.Text) > 1 Then
                    w地盤C = Val(Text１種地盤.Text)
                Else
                    w地盤C = 1
                End If
            ElseIf Radio２種地盤.Checked = True Then
                If Val(Text２種地盤.Text) > 1 Then
                    w地盤C = Val(Text２種地盤.Text)
                Else
                    w地盤C = 1
                End If
            ElseIf Radio３種地盤.Checked = True Then
                If Val(Text３種地盤.Text) > 1 Then
                    w地盤C = Val(Text３種地盤.Text)
                Else
                    w地盤C = 1
                End If
            End If
            ' A coefficient of 1 gives exactly 0.2. Otherwise the product is rounded up to a
            ' thousandth: 1.5 gives 300 + 0.9, then 300, then 0.3; 1.333 gives 266.6 + 0.9 =
            ' 267.5, then 267, then 0.267. With w地盤C at 0, the result is 0.
            If w地盤C = 1 Then
                wks2d = 0.2
            Else
                wks2d = Fix(0.2 * w地盤C * 1000 + 0.9) / 1000
            End If
            Labelせん断力C0.Text = ml.nhr() & Format(wks2d, ml.lmt())
            Text柱負担せん断力.Text = Format(wks2d, ml.lmt())
            ' The label colour and the visibility of the two 地盤種別考慮 labels depend only on whether
            ' the new label text contains the string from ml.pfu.
            If InStr(Labelせん断力C0.Text, ml.pfu()) > 0 Then
                Labelせん断力C0.ForeColor = Color.Black
                Label必要地盤種別考慮.Visible = False
                Label小径地盤種別考慮.Visible = False
            Else
                Labelせん断力C0.ForeColor = Color.Red
                Label必要地盤種別考慮.Visible = True
                Label小径地盤種別考慮.Visible = True
            End If
            ' These results depend on the old coefficient, so they are cleared rather than left
            ' stale.
            LabelＣR層.Text = ""
            LabelＱR層.Text = ""
            Label必要壁量R層.Text = ""
            LabelＣ3層.Text = ""
            LabelＱ3層.Text = ""
            Label必要壁量3層.Text = ""
            Label必要壁量係数3層.Text = ""
            LabelＣ2層.Text = ""
            LabelＱ2層.Text = ""
            Label必要壁量2層.Text = ""
            Text必要壁量係数R層.Text = ""
            Text必要壁量係数性能R層.Text = ""
            Text必要壁量係数2層.Text = ""
            Text必要壁量係数性能2層.Text = ""
            Label必要壁量係数R層元.Text = ""
            Label必要壁量係数性能R層元.Text = ""
            Label必要壁量係数2層元.Text = ""
            Label必要壁量係数性能2層元.Text = ""
            ' A warning needs Saisyo1Chk to be False and no settings load in progress. A stored
            ' JibanBairitu below 1, such as 0, is not updated here and triggers no message.
            If mh.Saisyo1Chk = False Then
                If 設定読込中 = False Then
                    If mh.KeisanHoho = 11 Then
                        ' On a mismatch, the new coefficient is adopted and the user is warned.
                        ' The flag is set so the next call skips the recomputation above, and the
                        ' earthquake labels are cleared.
                        If mh.JibanBairitu >= 1 And mh.JibanBairitu <> mh.WJibanBairitu Then
                            mh.JibanBairitu = mh.WJibanBairitu
                            Dim result As DialogResult = MessageBox.Show( ml.pfv(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            mh.高壁倍率繰返 = 1
                            Label地震１階.Text = ""
                            Label地震２階.Text = ""
                        End If
                    ElseIf mh.KeisanHoho = 12 And mh.建物重量選択3Chk = 1 Then
                        If mh.JibanBairitu >= 1 And mh.JibanBairitu <> mh.WJibanBairitu Then
                            mh.JibanBairitu = mh.WJibanBairitu
                            Dim result As DialogResult = MessageBox.Show( ml.pfw(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            mh.高壁倍率繰返 = 1
                            Label地震１階.Text = ""
                            Label地震２階.Text = ""
                        End If
                    ElseIf mh.KeisanHoho = 12 And mh.建物重量選択3Chk = 2 Then
                        ' This mode also clears Label早見表要素10 to 12.
                        If mh.JibanBairitu >= 1 And mh.JibanBairitu <> mh.WJibanBairitu Then
                            mh.JibanBairitu = mh.WJibanBairitu
                            Dim result As DialogResult = MessageBox.Show( ml.pfx(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            mh.高壁倍率繰返 = 1
                            Label地震１階.Text = ""
                            Label地震２階.Text = ""
                            Label早見表要素10.Text = ""
                            Label早見表要素11.Text = ""
                            Label早見表要素12.Text = ""
                        End If
                    ElseIf mh.KeisanHoho = 12 And mh.建物重量選択3Chk = 3 Then
                    End If
                End If
            End If
        End If
        ' Runs on every call that passes the early exit, including a call that only consumed the
        ' flag. It zeroes entries 0 and 1 of both wall-amount arrays and all 27 JisinBairitu
        ' entries (3 by 9) before the labels are refreshed from that cleared state.
        mh.Hoho1Kaberyo(0) = 0.0
        mh.Hoho1Kaberyo(1) = 0.0
        mh.Hoho12Kaberyo(0) = 0.0
        mh.Hoho12Kaberyo(1) = 0.0
        Dim i, j As Integer
        For i = 0 To 2
            For j = 0 To 8
                mh.JisinBairitu(i, j) = 0
            Next
        Next
        UpdateJisinLabelsFromHayamiHyo()
    End Sub

    ''' <summary>
    ''' Sets WYaneSyurui to 0, 1 or 2 and fills YukaJuryo(1) and YukaJuryo(0) from YaneYukaJuryo.
    ''' With YaneYukaJuryoChk set, the index pairs are 4 and 5, 6 and 7, and 9 and 10. Without it
    ''' they are 1 and 3, 2 and 3, and 2 and 3, so the last two radios then give the same values.
    ''' Unlike the ground handler, nothing is recalculated here.
    ''' </summary>
    Private Sub 重い屋根建物_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio非常重い屋根建物.CheckedChanged, Radio重い屋根建物.CheckedChanged, Radio軽い屋根建物.CheckedChanged

        mh.GaiyoSetteiCHK = True
        If Radio軽い屋根建物.Checked = True Then
            Radio軽い屋根建物.BackColor = Color.FromArgb(192, 255, 255)
            Radio重い屋根建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio非常重い屋根建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            mh.WYaneSyurui = 0
            If mh.YaneYukaJuryoChk Then
                mh.YukaJuryo(1) = mh.YaneYukaJuryo(4)
                mh.YukaJuryo(0) = mh.YaneYukaJuryo(5)
            Else
                mh.YukaJuryo(1) = mh.YaneYukaJuryo(1)
                mh.YukaJuryo(0) = mh.YaneYukaJuryo(3)
            End If
            ' The matching Radio太陽光Ｐ choice follows the roof selection unless Radio太陽光Ｐ無視 is
            ' checked; the other two branches do the same.
            If Radio太陽光Ｐ無視.Checked = False Then Radio太陽光Ｐ軽い建物.Checked = True
        ElseIf Radio重い屋根建物.Checked = True Then
            Radio軽い屋根建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio重い屋根建物.BackColor = Color.FromArgb(192, 255, 255)
            Radio非常重い屋根建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            mh.WYaneSyurui = 1
            If mh.YaneYukaJuryoChk Then
                mh.YukaJuryo(1) = mh.YaneYukaJuryo(6)
                mh.YukaJuryo(0) = mh.YaneYukaJuryo(7)
            Else
                mh.YukaJuryo(1) = mh.YaneYukaJuryo(2)
                mh.YukaJuryo(0) = mh.YaneYukaJuryo(3)
            End If
            If Radio太陽光Ｐ無視.Checked = False Then Radio太陽光Ｐ重い建物.Checked = True
        ElseIf Radio非常重い屋根建物.Checked = True Then
            Radio軽い屋根建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio重い屋根建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio非常重い屋根建物.BackColor = Color.FromArgb(192, 255, 255)
            mh.WYaneSyurui = 2
            If mh.YaneYukaJuryoChk Then
                mh.YukaJuryo(1) = mh.YaneYukaJuryo(9)
                mh.YukaJuryo(0) = mh.YaneYukaJuryo(10)
            Else
                mh.YukaJuryo(1) = mh.YaneYukaJuryo(2)
                mh.YukaJuryo(0) = mh.YaneYukaJuryo(3)
            End If
            If Radio太陽光Ｐ無視.Checked = False Then Radio太陽光Ｐ非常に重い建物.Checked = True
        End If

    End Sub
End Class
