' Sets up the wall controls on the zokuseihensyu form from the shared data in ma.mh. 特殊壁表示設定 goes
' through rows 0–19 of ma.mh.KabeYoso. For each row in use it enables the matching special-wall
' radio button and builds a multi-line tooltip; otherwise it disables the button and clears the
' tooltip. 壁仕様リスト表示 rebuilds ListBox8 from the checked wall radio button, the checked Radio壁仕様
' option and the TutinuriKABEChk and Tekkin9Chk flags, then enables the brace-direction group from
' the result. コンボボックス描画 draws combo box items with their text vertically centred.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class zokuseihensyu
	Inherits System.Windows.Forms.Form

	'-------------------------------------------------------------------
	' 目的：特殊壁の入力情報を特殊壁のラジオボタンに反映
	' 機能：特殊壁のツールチップは、再設定
	Private Sub 特殊壁表示設定()
		' aa is both the KabeYoso row and the button selector, ab is the second number shown in
		' the tooltip, and ac collects the tooltip text for the current row.
		Dim aa As Integer
		Dim ab As Single = 0
		Dim ac As String = ""
		' The loop covers rows 0 to 19, and each row has its own Case in both Select blocks below,
		' so adding a row means adding a button and two Case branches.
		For aa = 0 To 19
			' A row counts as in use only when column 6 is positive; Val gives 0 for empty or
			' non-numeric text, so such rows end up disabled.
			If Val(ma.mh.KabeYoso(aa, 6)) > 0 Then
				' Column 8 is taken only when TokusyuKabeNkeisanChk is set, column 8 exceeds 5 and
				' column 9 is 0; for example column 6 = 2, column 8 = 7 and column 9 = 0 give ab =
				' 7.
				If ma.mh.TokusyuKabeNkeisanChk And Val(ma.mh.KabeYoso(aa, 8)) > 5 And Val(ma.mh.KabeYoso(aa, 9)) = 0 Then
					ab = CSng(Val(ma.mh.KabeYoso(aa, 8)))
				ElseIf Val(ma.mh.KabeYoso(aa, 9)) = 1 And Val(ma.mh.KabeYoso(aa, 6)) < Val(ma.mh.KabeYoso(aa, 13)) Then
					ab = CSng(Val(ma.mh.KabeYoso(aa, 13)))
				Else
					ab = CSng(Val(ma.mh.KabeYoso(aa, 6)))
				End If
				' The first tooltip line shows column 6, then ml.閉じ括弧, then ab, both formatted
				' with ml.小数書式, and ends with a line break.
				ac = ml.わせ定() & Format(Val(ma.mh.KabeYoso(aa, 6)), ml.小数書式()) & ml.閉じ括弧() & Format(ab, ml.小数書式()) & ml.改行()
				' Columns 0, 1 and 2 are added only when non-empty, each with the ml.わせ大扉 prefix.
				' A break is inserted only if a later column follows, so there is no trailing
				' break; with only columns 0 and 2 filled, the result is column 0, a break, then
				' column 2.
				If ma.mh.KabeYoso(aa, 0) <> "" Then
					ac = ac & ml.わせ大扉() & ma.mh.KabeYoso(aa, 0)
					If ma.mh.KabeYoso(aa, 1) <> "" Or ma.mh.KabeYoso(aa, 2) <> "" Then
						ac = ac & ml.改行()
					End If
				End If
				If ma.mh.KabeYoso(aa, 1) <> "" Then
					ac = ac & ml.わせ大扉() & ma.mh.KabeYoso(aa, 1)
					If ma.mh.KabeYoso(aa, 2) <> "" Then
						ac = ac & ml.改行()
					End If
				End If
				If ma.mh.KabeYoso(aa, 2) <> "" Then
					ac = ac & ml.わせ大扉() & ma.mh.KabeYoso(aa, 2)
				End If
				' Row index maps in order to buttons A through T: 0 to A, 1 to B, up to 19 to T.
				Select Case aa
					Case 0
						RadioButton特殊A.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊A, ac)
					Case 1
						RadioButton特殊B.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊B, ac)
					Case 2
						RadioButton特殊C.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊C, ac)
					Case 3
						RadioButton特殊D.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊D, ac)
					Case 4
						RadioButton特殊E.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊E, ac)
					Case 5
						RadioButton特殊F.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊F, ac)
					Case 6
						RadioButton特殊G.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊G, ac)
					Case 7
						RadioButton特殊H.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊H, ac)
					Case 8
						RadioButton特殊I.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊I, ac)
					Case 9
						RadioButton特殊J.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊J, ac)
					Case 10
						RadioButton特殊K.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊K, ac)
					Case 11
						RadioButton特殊L.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊L, ac)
					Case 12
						RadioButton特殊M.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊M, ac)
					Case 13
						RadioButton特殊N.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊N, ac)
					Case 14
						RadioButton特殊O.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊O, ac)
					Case 15
						RadioButton特殊P.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊P, ac)
					Case 16
						RadioButton特殊Q.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊Q, ac)
					Case 17
						RadioButton特殊R.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊R, ac)
					Case 18
						RadioButton特殊S.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊S, ac)
					Case 19
						RadioButton特殊T.Enabled = True
						ToolTip1.SetToolTip(RadioButton特殊T, ac)
				End Select
			Else
				' Unused rows are disabled and their tooltip is emptied, so text left over from an
				' earlier call does not stay on a button whose row is now empty.
				Select Case aa
					Case 0
						RadioButton特殊A.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊A, "")
					Case 1
						RadioButton特殊B.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊B, "")
					Case 2
						RadioButton特殊C.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊C, "")
					Case 3
						RadioButton特殊D.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊D, "")
					Case 4
						RadioButton特殊E.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊E, "")
					Case 5
						RadioButton特殊F.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊F, "")
					Case 6
						RadioButton特殊G.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊G, "")
					Case 7
						RadioButton特殊H.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊H, "")
					Case 8
						RadioButton特殊I.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊I, "")
					Case 9
						RadioButton特殊J.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊J, "")
					Case 10
						RadioButton特殊K.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊K, "")
					Case 11
						RadioButton特殊L.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊L, "")
					Case 12
						RadioButton特殊M.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊M, "")
					Case 13
						RadioButton特殊N.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊N, "")
					Case 14
						RadioButton特殊O.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊O, "")
					Case 15
						RadioButton特殊P.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊P, "")
					Case 16
						RadioButton特殊Q.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊Q, "")
					Case 17
						RadioButton特殊R.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊R, "")
					Case 18
						RadioButton特殊S.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊S, "")
					Case 19
						RadioButton特殊T.Enabled = False
						ToolTip1.SetToolTip(RadioButton特殊T, "")
				End Select
			End If
		Next
	End Sub

	''' <summary>
	''' Owner-draw handler; sender is cast to ComboBox, so attaching it to another control type
	''' makes CType throw. An e.Index of -1 means no item is being drawn, so the combo box's own
	''' Text is drawn instead.
	''' </summary>
	Private Sub コンボボックス描画(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
		e.DrawBackground()
		Dim myBrush As System.Drawing.Brush
		Dim cmb As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)
		Dim txt As String
		If e.Index > -1 Then
			txt = cmb.Items(e.Index).ToString()
		Else
			txt = cmb.Text
		End If
		' A new brush is created for each drawn item and disposed right after DrawString, so no
		' brush outlives the call.
		myBrush = New System.Drawing.SolidBrush(e.ForeColor)
		Dim ty As Single
		' ty centres the text vertically; bounds 20 high and text 14 high give ty = 3. Text taller
		' than the bounds gives a negative ty and draws above the top edge.
		ty = (e.Bounds.Height - e.Graphics.MeasureString(txt, cmb.Font).Height) / 2
		e.Graphics.DrawString(txt, cmb.Font, myBrush, e.Bounds.X, e.Bounds.Y + ty)
		myBrush.Dispose()
		' The focus rectangle is drawn after the text so it stays on top of it.
		e.DrawFocusRectangle()
	End Sub

	''' <summary>
	''' The first list entry depends only on which wall radio button is checked. One to three
	''' further entries follow from the spec option and the two flags. When no wall button is
	''' checked the list is left empty but visible.
	''' </summary>
	Private Sub 壁仕様リスト表示()
		Dim idx As Integer = -1
		' The list is cleared first, so repeated calls replace the entries instead of adding to
		' them.
		ListBox8.Items.Clear()
		ListBox8.Visible = True
		If RadioButton壁05.Checked Then
			ListBox8.Items.Add(ml.к())
			' In each TutinuriKABEChk pair in this method, the unset flag ends the list with ml.щ,
			' while the set flag ends it with ml.ш or ml.ю depending on the branch.
			If ma.mh.TutinuriKABEChk Then
				ListBox8.Items.Add(ml.ш())
			Else
				ListBox8.Items.Add(ml.щ())
			End If
		ElseIf RadioButton壁10.Checked Then
			' For this wall only spec options 1 and 2 add a second entry; any other checked option
			' leaves just ml.л.
			ListBox8.Items.Add(ml.л())
			If Radio壁仕様1.Checked Then
				' Tekkin9Chk picks ml.pjo over ml.ы here; the walls handled by RadioButton壁20 and
				' RadioButton壁25 use it to pick ml.ё over ml.ђ instead.
				If ma.mh.Tekkin9Chk Then
					ListBox8.Items.Add(ml.pjo())
				Else
					ListBox8.Items.Add(ml.ы())
				End If
			ElseIf Radio壁仕様2.Checked Then
				ListBox8.Items.Add(ml.ь())
			End If
		ElseIf RadioButton壁15.Checked Then
			' Spec options 1 to 4 are handled for this wall; options 3 and 4 add two entries.
			ListBox8.Items.Add(ml.м())
			If Radio壁仕様1.Checked Then
				ListBox8.Items.Add(ml.э())
			ElseIf Radio壁仕様2.Checked Then
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様3.Checked Then
				If ma.mh.TutinuriKABEChk Then
					If ma.mh.Tekkin9Chk Then
						ListBox8.Items.Add(ml.pjo())
					Else
						ListBox8.Items.Add(ml.ы())
					End If
					ListBox8.Items.Add(ml.ю())
				Else
					If ma.mh.Tekkin9Chk Then
						ListBox8.Items.Add(ml.pjo())
					Else
						ListBox8.Items.Add(ml.ы())
					End If
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様4.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ш())
				Else
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			End If
		ElseIf RadioButton壁20.Checked Then
			' Spec options 1 to 5 are handled here; option 2 depends only on Tekkin9Chk.
			ListBox8.Items.Add(ml.н())
			If Radio壁仕様1.Checked Then
				ListBox8.Items.Add(ml.я())
			ElseIf Radio壁仕様2.Checked Then
				If ma.mh.Tekkin9Chk Then
					ListBox8.Items.Add(ml.ё())
				Else
					ListBox8.Items.Add(ml.ђ())
				End If
			ElseIf Radio壁仕様3.Checked Then
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様4.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.э())
					ListBox8.Items.Add(ml.ю())
				Else
					ListBox8.Items.Add(ml.э())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様5.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ш())
				Else
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			End If
		ElseIf RadioButton壁25.Checked Then
			' Spec options 1 to 5 are handled; option 3 depends on both flags and adds two
			' entries.
			ListBox8.Items.Add(ml.о())
			If Radio壁仕様1.Checked Then
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様2.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.я())
					ListBox8.Items.Add(ml.ю())
				Else
					ListBox8.Items.Add(ml.я())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様3.Checked Then
				If ma.mh.TutinuriKABEChk Then
					If ma.mh.Tekkin9Chk Then
						ListBox8.Items.Add(ml.ё())
					Else
						ListBox8.Items.Add(ml.ђ())
					End If
					ListBox8.Items.Add(ml.ю())
				Else
					If ma.mh.Tekkin9Chk Then
						ListBox8.Items.Add(ml.ё())
					Else
						ListBox8.Items.Add(ml.ђ())
					End If
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様4.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ш())
				Else
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様5.Checked Then
				ListBox8.Items.Add(ml.э())
				ListBox8.Items.Add(ml.ь())
			End If
		ElseIf RadioButton壁30.Checked Then
			' Spec options 1 to 7 are handled; only option 6 can add three entries.
			ListBox8.Items.Add(ml.п())
			If Radio壁仕様1.Checked Then
				ListBox8.Items.Add(ml.ѓ())
			ElseIf Radio壁仕様2.Checked Then
				ListBox8.Items.Add(ml.є())
			ElseIf Radio壁仕様3.Checked Then
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様4.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ш())
				Else
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様5.Checked Then
				ListBox8.Items.Add(ml.я())
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様6.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.э())
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ю())
				Else
					ListBox8.Items.Add(ml.э())
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様7.Checked Then
				ListBox8.Items.Add(ml.э())
				ListBox8.Items.Add(ml.ь())
			End If
		ElseIf RadioButton壁35.Checked Then
			' Spec options 1 to 8 are handled; several branches add three entries.
			ListBox8.Items.Add(ml.р())
			If Radio壁仕様1.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.ѓ())
					ListBox8.Items.Add(ml.ю())
				Else
					ListBox8.Items.Add(ml.ѓ())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様2.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.є())
					ListBox8.Items.Add(ml.ю())
				Else
					ListBox8.Items.Add(ml.є())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様3.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ш())
				Else
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様4.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.я())
					ListBox8.Items.Add(ml.ю())
				Else
					' This is the only pair in which the entry added before ml.щ also changes with
					' TutinuriKABEChk: ml.ѕ when the flag is unset, ml.я when it is set.
					ListBox8.Items.Add(ml.ѕ())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様5.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.э())
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ю())
				Else
					ListBox8.Items.Add(ml.э())
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様6.Checked Then
				ListBox8.Items.Add(ml.э())
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様7.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.я())
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ю())
				Else
					ListBox8.Items.Add(ml.я())
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様8.Checked Then
				ListBox8.Items.Add(ml.ь())
			End If
		ElseIf RadioButton壁40.Checked Then
			' Spec options 1 to 8 are handled; options 6 and 8 can add three entries.
			ListBox8.Items.Add(ml.с())
			If Radio壁仕様1.Checked Then
				ListBox8.Items.Add(ml.і())
			ElseIf Radio壁仕様2.Checked Then
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様3.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ш())
				Else
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様4.Checked Then
				ListBox8.Items.Add(ml.э())
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様5.Checked Then
				ListBox8.Items.Add(ml.є())
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様6.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.э())
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ю())
				Else
					ListBox8.Items.Add(ml.э())
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様7.Checked Then
				ListBox8.Items.Add(ml.я())
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様8.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.я())
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ю())
				Else
					ListBox8.Items.Add(ml.я())
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			End If
		ElseIf RadioButton壁45.Checked Then
			' Spec options 1 to 5 are handled for this wall.
			ListBox8.Items.Add(ml.т())
			If Radio壁仕様1.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.і())
					ListBox8.Items.Add(ml.ю())
				Else
					ListBox8.Items.Add(ml.і())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様2.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ш())
				Else
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様3.Checked Then
				ListBox8.Items.Add(ml.я())
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様4.Checked Then
				ListBox8.Items.Add(ml.є())
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様5.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.э())
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ю())
				Else
					ListBox8.Items.Add(ml.э())
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			End If
		ElseIf RadioButton壁50.Checked Then
			' Spec options 1 to 8 are handled; options 1 and 2 add a single entry each.
			ListBox8.Items.Add(ml.у())
			If Radio壁仕様1.Checked Then
				ListBox8.Items.Add(ml.ї())
			ElseIf Radio壁仕様2.Checked Then
				ListBox8.Items.Add(ml.ј())
			ElseIf Radio壁仕様3.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ш())
				Else
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様4.Checked Then
				ListBox8.Items.Add(ml.ѓ())
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様5.Checked Then
				ListBox8.Items.Add(ml.є())
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様6.Checked Then
				If ma.mh.TutinuriKABEChk Then
					ListBox8.Items.Add(ml.я())
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.ю())
				Else
					ListBox8.Items.Add(ml.я())
					ListBox8.Items.Add(ml.ь())
					ListBox8.Items.Add(ml.щ())
				End If
			ElseIf Radio壁仕様7.Checked Then
				ListBox8.Items.Add(ml.я())
				ListBox8.Items.Add(ml.ь())
			ElseIf Radio壁仕様8.Checked Then
				ListBox8.Items.Add(ml.і())
				ListBox8.Items.Add(ml.ь())
			End If
		End If
		' FindString performs a case-insensitive prefix search and returns -1 when no entry starts
		' with ml.筋かい検索文字列.
		idx = ListBox8.FindString(ml.筋かい検索文字列())
		' Group筋かい方向 is enabled only while some entry starts with the search string, so its state
		' always follows the list just built.
		If idx = -1 Then
			Group筋かい方向.Enabled = False
		Else
			Group筋かい方向.Enabled = True
		End If
	End Sub

End Class
