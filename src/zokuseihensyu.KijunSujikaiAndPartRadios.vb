' Event handlers for this form's radio-button groups turn each user choice into numbers written to
' ma.mh fields and into highlight colours or FlatStyle marks on the buttons. Each handler that
' needs a number reads it from the sender with CallByName, using the property name returned by
' ma.ml.kff(), so the number a button contributes is set on the button, not in these handlers.
' Four handlers (reference point, entry direction, brace type, brace change) end by unchecking
' Check仕様読込 and clearing SiyoYomikomiChk, so those edits drop any loaded spec state. The two wall
' handlers set MenZai or Kaiko and then recompute KabeBairitu through ma.mh.JUNKabeBairituKeisan2.
Option Strict Off
Option Explicit On

Partial Public Class zokuseihensyu
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Read only in Radio基準_CheckedChanged: when WorkSentakuSyile is 0, a True value makes the
	''' centre-middle button gray after the reset to silver.
	''' </summary>
	Private jzq As Boolean

#Region "補正点選択イベント"
	''' <summary>
	''' Runs for the button that loses the check as well as the one that gains it, because
	''' CheckedChanged fires in both directions and this handler never tests Checked.
	''' </summary>
	Private Sub Radio基準_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Radio基準ＲＤ.CheckedChanged, Radio基準ＣＤ.CheckedChanged, Radio基準ＬＤ.CheckedChanged, _
		Radio基準ＲＭ.CheckedChanged, Radio基準ＣＭ.CheckedChanged, Radio基準ＬＭ.CheckedChanged, _
		Radio基準ＲＵ.CheckedChanged, Radio基準ＣＵ.CheckedChanged, Radio基準ＬＵ.CheckedChanged
		' Kijunten always takes the sender's number, including under WorkStyle 35, where the
		' storage and display steps below are skipped.
		ma.mh.Kijunten = CInt(CallByName(eventSender, ma.ml.kff(), CallType.Get))
		' With WorkStyle 35 the point is neither stored in SutiNyurokuData nor passed to 基準位置表示(),
		' but the highlight is still repainted and the spec-load state still cleared.
		If ma.mh.WorkStyle = 35 Then GoTo Saisy
		' Only one of the two direction buttons can be checked, so the number goes to slot 1 for X
		' entry or to slot 2 for Y entry, never to both.
		If RadioButtonＸ方向.Checked Then
			ma.mh.SutiNyurokuData(1) = CallByName(eventSender, ma.ml.kff(), CallType.Get)
		End If
		If RadioButtonＹ方向.Checked Then
			ma.mh.SutiNyurokuData(2) = CallByName(eventSender, ma.ml.kff(), CallType.Get)
		End If
		' Called only after the slot write above, so it runs with the new reference point already
		' stored.
		Call 基準位置表示()
Saisy: 
		' All nine buttons go back to silver first, so only the sender's matching button ends up
		' highlighted and no earlier highlight survives.
		Radio基準ＬＵ.BackColor = System.Drawing.Color.Silver
		Radio基準ＬＭ.BackColor = System.Drawing.Color.Silver
		Radio基準ＬＤ.BackColor = System.Drawing.Color.Silver
		Radio基準ＣＵ.BackColor = System.Drawing.Color.Silver
		Radio基準ＣＭ.BackColor = System.Drawing.Color.Silver
		Radio基準ＣＤ.BackColor = System.Drawing.Color.Silver
		Radio基準ＲＵ.BackColor = System.Drawing.Color.Silver
		Radio基準ＲＭ.BackColor = System.Drawing.Color.Silver
		Radio基準ＲＤ.BackColor = System.Drawing.Color.Silver
		' Centre-middle turns gray when WorkSentakuSyile is 1 or 9, or when it is 0 and jzq is
		' True; because the number checks below come later, a sender number of 0 still repaints it
		' light cyan.
		If (ma.mh.WorkSentakuSyile = 0 And jzq) Or ma.mh.WorkSentakuSyile = 1 Or ma.mh.WorkSentakuSyile = 9 Then Radio基準ＣＭ.BackColor = System.Drawing.Color.Gray
		' Sender numbers map to grid positions as LU 8, LM 3, LD 7, CU 1, CM 0, CD 2, RU 5, RM 4,
		' RD 6; for example 4 highlights only RM, and a number outside 0 to 8 leaves every button
		' silver.
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 8 Then Radio基準ＬＵ.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 3 Then Radio基準ＬＭ.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 7 Then Radio基準ＬＤ.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 1 Then Radio基準ＣＵ.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 0 Then Radio基準ＣＭ.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 2 Then Radio基準ＣＤ.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 5 Then Radio基準ＲＵ.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 4 Then Radio基準ＲＭ.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 6 Then Radio基準ＲＤ.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))

Ret: 
		' Picking a new reference point invalidates the loaded spec: the checkbox is unchecked,
		' its colour reset, the flag cleared and its tooltip replaced with ma.ml.џ().
		Check仕様読込.Checked = False
		Check仕様読込.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
		ma.mh.SiyoYomikomiChk = False
		ToolTip1.SetToolTip(Check仕様読込, ma.ml.џ())
	End Sub
#End Region

#Region "寸法入力方法選択イベント"
	''' <summary>
	''' Sets which reference buttons are visible and which length, increment and button controls are
	''' enabled, depending on whether the sender's number is 0 (X) or 1 (Y).
	''' </summary>
	Private Sub RadioButton方向_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonＸ方向.CheckedChanged, RadioButtonＹ方向.CheckedChanged
		'ラジオボタンフォント標準化
		RadioButtonＸ方向.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		RadioButtonＹ方向.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		' Slot 0 holds the raw direction number; nothing here checks that it is 0 or 1.
		ma.mh.SutiNyurokuData(0) = CallByName(eventSender, ma.ml.kff(), CallType.Get)
		' X entry: only LM and RM among the outer buttons stay visible, and CM is left untouched,
		' so the left-middle-right row is the one offered.
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 0 Then
			Radio基準ＬＵ.Visible = False
			Radio基準ＬＭ.Visible = True
			Radio基準ＬＤ.Visible = False
			Radio基準ＣＵ.Visible = False
			Radio基準ＣＤ.Visible = False
			Radio基準ＲＵ.Visible = False
			Radio基準ＲＭ.Visible = True
			Radio基準ＲＤ.Visible = False
			' For WorkSentakuSyile 1 or 9 under WorkStyle 35, LM is checked and slot 4 zeroed;
			' otherwise CM is checked. Either assignment raises Radio基準_CheckedChanged if the
			' check actually changes.
			If (ma.mh.WorkSentakuSyile = 1 Or ma.mh.WorkSentakuSyile = 9) And ma.mh.WorkStyle = 35 Then
				Radio基準ＬＭ.Checked = True
				ma.mh.SutiNyurokuData(4) = 0
			Else
				Radio基準ＣＭ.Checked = True
			End If
			' Only the X length and X increment boxes accept input, and the Y and diagonal
			' increment boxes are cleared to ma.ml.җ() so no value from the other direction is
			' left in them.
			TextＸ方向長.Enabled = True
			TextＹ方向長.Enabled = False
			Text斜め軸長.Enabled = False
			Button7.Enabled = False
			TextＸ方向増減.Enabled = True
			TextＹ方向増減.Enabled = False
			TextＹ方向増減.Text = ma.ml.җ()
			Text斜め軸増減.Enabled = False
			Text斜め軸増減.Text = ma.ml.җ()
			Button1.Enabled = True
			Button2.Enabled = False
			Button3.Enabled = False
			Button4.Enabled = True
			Button5.Enabled = False
			Button6.Enabled = False
			RadioButtonＸ方向.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		ElseIf CallByName(eventSender, ma.ml.kff(), CallType.Get) = 1 Then
			Radio基準ＬＵ.Visible = False
			Radio基準ＬＭ.Visible = False
			Radio基準ＬＤ.Visible = False
			Radio基準ＣＵ.Visible = True
			Radio基準ＣＤ.Visible = True
			Radio基準ＲＵ.Visible = False
			Radio基準ＲＭ.Visible = False
			Radio基準ＲＤ.Visible = False
			' Same special case as for X, but it checks CD and zeroes slot 3 instead of slot 4.
			If (ma.mh.WorkSentakuSyile = 1 Or ma.mh.WorkSentakuSyile = 9) And ma.mh.WorkStyle = 35 Then
				Radio基準ＣＤ.Checked = True
				ma.mh.SutiNyurokuData(3) = 0
			Else
				Radio基準ＣＭ.Checked = True
			End If
			TextＸ方向長.Enabled = False
			TextＹ方向長.Enabled = True
			Text斜め軸長.Enabled = False
			Button7.Enabled = False
			TextＸ方向増減.Enabled = False
			TextＸ方向増減.Text = ma.ml.җ()
			TextＹ方向増減.Enabled = True
			Text斜め軸増減.Enabled = False
			Text斜め軸増減.Text = ma.ml.җ()
			Button1.Enabled = False
			Button2.Enabled = True
			Button3.Enabled = False
			Button4.Enabled = False
			Button5.Enabled = True
			Button6.Enabled = False
			RadioButtonＹ方向.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		End If
		' In the WorkSentakuSyile 1 or 9 with WorkStyle 35 case, the three length boxes keep their
		' text; in every other case they are reset to ma.ml.җ().
		If (ma.mh.WorkSentakuSyile = 1 Or ma.mh.WorkSentakuSyile = 9) And ma.mh.WorkStyle = 35 Then GoTo Haha
		TextＸ方向長.Text = ma.ml.җ()
		TextＹ方向長.Text = ma.ml.җ()
		Text斜め軸長.Text = ma.ml.җ()
Haha: 
		Check仕様読込.Checked = False
		Check仕様読込.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
		ma.mh.SiyoYomikomiChk = False
		ToolTip1.SetToolTip(Check仕様読込, ma.ml.џ())
	End Sub
#End Region

#Region "筋かい種類選択イベント"
	''' <summary>
	''' The button number is not stored directly in SujikaiSyurui but mapped: 0→0, 1→1, 2→3, 3→4,
	''' 4→6, 5→7, 6→9. For example, number 3 gives SujikaiSyurui 4.
	''' </summary>
	Private Sub Radio筋かい_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Radio筋かい902.CheckedChanged, Radio筋かい452.CheckedChanged, Radio筋かい302.CheckedChanged, Radio筋かい90.CheckedChanged, _
		Radio筋かい45.CheckedChanged, Radio筋かい30.CheckedChanged, Radio筋かい無.CheckedChanged
		' A number outside 0 to 6 leaves SujikaiSyurui unchanged but is still written to slot 15
		' below.
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 0 Then
			ma.mh.SujikaiSyurui = 0
		ElseIf CallByName(eventSender, ma.ml.kff(), CallType.Get) = 1 Then
			ma.mh.SujikaiSyurui = 1
		ElseIf CallByName(eventSender, ma.ml.kff(), CallType.Get) = 2 Then
			ma.mh.SujikaiSyurui = 3
		ElseIf CallByName(eventSender, ma.ml.kff(), CallType.Get) = 3 Then
			ma.mh.SujikaiSyurui = 4
		ElseIf CallByName(eventSender, ma.ml.kff(), CallType.Get) = 4 Then
			ma.mh.SujikaiSyurui = 6
		ElseIf CallByName(eventSender, ma.ml.kff(), CallType.Get) = 5 Then
			ma.mh.SujikaiSyurui = 7
		ElseIf CallByName(eventSender, ma.ml.kff(), CallType.Get) = 6 Then
			ma.mh.SujikaiSyurui = 9
		End If
		' Slot 15 keeps the unmapped button number, so it and SujikaiSyurui can differ (number 2
		' stores 2 here and 3 in SujikaiSyurui).
		ma.mh.SutiNyurokuData(15) = CallByName(eventSender, ma.ml.kff(), CallType.Get)
		Check仕様読込.Checked = False
		Check仕様読込.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
		ma.mh.SiyoYomikomiChk = False
		ToolTip1.SetToolTip(Check仕様読込, ma.ml.џ())
	End Sub
#End Region

#Region "柱負担選択イベント"
	''' <summary>
	''' Appearance only: no ma.mh field is written and the spec-load state is kept.
	''' </summary>
	Private Sub Radio柱負担_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Radio柱負担分割.CheckedChanged, Radio柱負担大梁.CheckedChanged, Radio柱負担小梁.CheckedChanged
        Radio柱負担分割.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio柱負担大梁.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio柱負担小梁.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        ' All three are reset to the control colour first, then the checked one is painted light
        ' cyan; if none is checked, none is highlighted.
        If Radio柱負担分割.Checked Then
            Radio柱負担分割.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
        ElseIf Radio柱負担大梁.Checked Then
            Radio柱負担大梁.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
        ElseIf Radio柱負担小梁.Checked Then
            Radio柱負担小梁.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
        End If
	End Sub
#End Region

#Region "筋かい変更選択イベント"
    Private Sub Radio筋かい変更_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Radio筋かい変更無.CheckedChanged, Radio筋かい変更有.CheckedChanged
        ' Sender number 0 highlights the no-change button; any other number highlights the change
        ' button.
        If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 0 Then
            Radio筋かい変更無.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
            Radio筋かい変更有.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Else
            Radio筋かい変更無.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Radio筋かい変更有.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
        End If
        Check仕様読込.Checked = False
        Check仕様読込.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        ma.mh.SiyoYomikomiChk = False
        ToolTip1.SetToolTip(Check仕様読込, ma.ml.џ())
    End Sub
#End Region

#Region "準壁仕様種類変更時イベント"
    ''' <summary>
    ''' Sets the selected wall type's Popup mark, limits which openings may be chosen, stores the
    ''' wall material and recomputes the wall ratio.
    ''' </summary>
    Private Sub RadioButton準壁_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButton準壁3.CheckedChanged, RadioButton準壁4.CheckedChanged, RadioButton準壁5.CheckedChanged, RadioButton準壁6.CheckedChanged, _
        RadioButton準壁7.CheckedChanged, RadioButton準壁2.CheckedChanged, RadioButton準壁1.CheckedChanged
        ' All seven buttons are reset to Standard so that only the sender's matching button is
        ' marked Popup below.
        RadioButton準壁1.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        RadioButton準壁2.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        RadioButton準壁3.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        RadioButton準壁4.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        RadioButton準壁5.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        RadioButton準壁6.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        RadioButton準壁7.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 0 Then RadioButton準壁1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 1 Then RadioButton準壁2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 2 Then RadioButton準壁3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 3 Then RadioButton準壁4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 4 Then RadioButton準壁5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 5 Then RadioButton準壁6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        ' The seventh button is matched by the number 53, not 6, so it must carry 53 for its mark
        ' to appear.
        If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 53 Then RadioButton準壁7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        ' Numbers 0, 1 and 5 disable the 準耐 opening choice; numbers from 2 upward other than 5
        ' enable it.
        If CallByName(eventSender, ma.ml.kff(), CallType.Get) < 2 Or CallByName(eventSender, ma.ml.kff(), CallType.Get) = 5 Then
            ' Moving the check to 掃出 raises Radio性能壁_CheckedChanged, which sets Kaiko to 2 and
            ' recomputes with the old MenZai; the recompute below then runs again with the new
            ' MenZai.
            If Radio性能壁準耐.Checked = True Then Radio性能壁掃出.Checked = True
            Radio性能壁準耐.Enabled = False
        Else
            Radio性能壁準耐.Enabled = True
        End If
        ' MenZai is the sender's number plus 1, and KabeColor is MenZai plus 35. For example,
        ' number 2 gives MenZai 3 and KabeColor 38; number 53 gives 54 and 89.
        ma.mh.MenZai = CallByName(eventSender, ma.ml.kff(), CallType.Get) + 1
        ma.mh.KabeColor = ma.mh.MenZai + 35
        ' MMM is refreshed from Kaisu right before each of the two JUNKabeBairituKeisan2 calls in
        ' this file.
        ma.mh.MMM = ma.mh.Kaisu
        Call ma.mh.JUNKabeBairituKeisan2()
        ' The result is shown with the format string from ma.ml.khl().
        Label性能壁倍率.Text = Format(ma.mh.KabeBairitu, ma.ml.khl())
        ' Slot 6 keeps the raw button number, not MenZai.
        ma.mh.SutiNyurokuData(6) = CallByName(eventSender, ma.ml.kff(), CallType.Get)
        ' Runs last, after MenZai, KabeColor, KabeBairitu and slot 6 have been updated.
        Call MenZaiSeinoHyoji()
    End Sub
#End Region

#Region "開口クリックイベント"
    ''' <summary>
    ''' Maps the checked opening to Kaiko (準耐 1, 掃出 2, 腰大 3, 腰中 4, 小窓 5) and recomputes the wall
    ''' ratio; unlike the wall-type handler, it reads Checked directly instead of the sender's
    ''' number.
    ''' </summary>
    Private Sub Radio性能壁_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Radio性能壁小窓.CheckedChanged, Radio性能壁腰中.CheckedChanged, Radio性能壁腰大.CheckedChanged, Radio性能壁掃出.CheckedChanged, Radio性能壁準耐.CheckedChanged
        Radio性能壁準耐.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio性能壁掃出.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio性能壁腰大.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio性能壁腰中.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio性能壁小窓.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        ' The first checked button in this order wins; if none is checked, Kaiko keeps its
        ' previous value but the ratio is still recomputed.
        If Radio性能壁準耐.Checked = True Then
            ma.mh.Kaiko = 1
            Radio性能壁準耐.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
        ElseIf Radio性能壁掃出.Checked = True Then
            ma.mh.Kaiko = 2
            Radio性能壁掃出.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
        ElseIf Radio性能壁腰大.Checked = True Then
            ma.mh.Kaiko = 3
            Radio性能壁腰大.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
        ElseIf Radio性能壁腰中.Checked = True Then
            ma.mh.Kaiko = 4
            Radio性能壁腰中.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
        ElseIf Radio性能壁小窓.Checked = True Then
            ma.mh.Kaiko = 5
            Radio性能壁小窓.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
        End If
        ma.mh.MMM = ma.mh.Kaisu
        Call ma.mh.JUNKabeBairituKeisan2()
        Label性能壁倍率.Text = Format(ma.mh.KabeBairitu, ma.ml.khl())
    End Sub
#End Region

#Region "小屋束主軸選択イベント"

    ''' <summary>
    ''' The storage-height group is visible only while 小屋太陽１ is checked; checking 小屋太陽２ hides it,
    ''' and with neither checked both the colours and the visibility are left as they were.
    ''' </summary>
    Private Sub Radio小屋太陽１_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Radio小屋太陽１.CheckedChanged, Radio小屋太陽２.CheckedChanged
        Radio小屋太陽１.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio小屋太陽２.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        If Radio小屋太陽１.Checked Then
            Radio小屋太陽１.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
            Group物置高.Visible = True
        ElseIf Radio小屋太陽２.Checked Then
            Radio小屋太陽２.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
            Group物置高.Visible = False
        End If
    End Sub
#End Region

#Region "用途選択イベント"

    Private Sub Radio用途バルコニー_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Radio用途バルコニー.CheckedChanged, Radio用途その他.CheckedChanged
        ' When neither button is checked, both colours stay as they were.
        If Radio用途バルコニー.Checked Then
            Radio用途バルコニー.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
            Radio用途その他.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        ElseIf Radio用途その他.Checked Then
            Radio用途バルコニー.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Radio用途その他.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
        End If

    End Sub
#End Region

#Region "火打種類選択"
	''' <summary>
	''' Metal brace buttons take a green base colour and wooden ones an orange base, then the
	''' sender's button is repainted light cyan.
	''' </summary>
	Private Sub Radio火打金１_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Radio火打金１.CheckedChanged, Radio火打木１.CheckedChanged, Radio火打木２.CheckedChanged, Radio火打木３.CheckedChanged, Radio火打金２.CheckedChanged, Radio火打金３.CheckedChanged
		Radio火打金１.BackColor = System.Drawing.Color.FromArgb(CType(0, System.Byte), CType(192, System.Byte), CType(0, System.Byte))
		Radio火打金２.BackColor = System.Drawing.Color.FromArgb(CType(0, System.Byte), CType(192, System.Byte), CType(0, System.Byte))
		Radio火打金３.BackColor = System.Drawing.Color.FromArgb(CType(0, System.Byte), CType(192, System.Byte), CType(0, System.Byte))
		Radio火打木１.BackColor = System.Drawing.Color.FromArgb(CType(255, System.Byte), CType(153, System.Byte), CType(0, System.Byte))
		Radio火打木２.BackColor = System.Drawing.Color.FromArgb(CType(255, System.Byte), CType(153, System.Byte), CType(0, System.Byte))
		Radio火打木３.BackColor = System.Drawing.Color.FromArgb(CType(255, System.Byte), CType(153, System.Byte), CType(0, System.Byte))
		' Numbers 0 to 2 select metal 1 to 3 and numbers 3 to 5 select wood 1 to 3; any other
		' number leaves all six at their base colours.
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 0 Then Radio火打金１.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 1 Then Radio火打金２.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 2 Then Radio火打金３.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 3 Then Radio火打木１.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 4 Then Radio火打木２.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
		If CallByName(eventSender, ma.ml.kff(), CallType.Get) = 5 Then Radio火打木３.BackColor = System.Drawing.Color.FromArgb(CType(192, System.Byte), CType(255, System.Byte), CType(255, System.Byte))
	End Sub
#End Region
End Class
