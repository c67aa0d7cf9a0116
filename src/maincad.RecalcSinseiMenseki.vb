' Recomputes the per-index application areas held in mh from their summed parts, then lays out,
' enables and fills the area-breakdown controls on the maincad form to match. RecalcSinseiMenseki
' first derives SumSinseiMenseki(1) and, unless Kaidate is 0, SumSinseiMenseki(2). It then picks
' captions and row positions from SumKoryoMenseki(2), SumKoryoMenseki(3) and YukamensekiKoryoChk.
' If SumYukaMenseki(1) is zero, every breakdown control is disabled and cleared. Otherwise each
' part is rounded to hundredths, the directly entered Tyoku values are held within 0.04 of it or
' replaced by it, and each NumericUpDown is bounded to that window before its Value is set,
' because the control rejects a Value outside its Minimum and Maximum.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class maincad
    Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Works only through side effects: it reads the Sum* totals in mh, writes back
	''' SumSinseiMenseki, the Tyoku* values and JisinjiKabeRyo, and takes captions and format
	''' strings from ml.
	''' </summary>
	Private Sub RecalcSinseiMenseki()
        Dim ja As Integer
        ' Each of these arrays holds, per index, one computed part cut to hundredths; only indices
        ' 1 and 2 are filled below.
        Dim jb, jc, jd, je, jf, jg, jh As Single()
        Dim ji(3) As Single
        Dim jj(3) As Single
        ReDim jf(3)
        ReDim jb(3)
        ReDim jg(3)
        ReDim jh(3)
        ReDim jc(3)
        ReDim je(3)
        ReDim jd(3)
        ja = 0

        ' Held True for the whole recalculation and set back to False as the last step, so any
        ' code reading the flag while this method runs sees it set.
        mh.UtiwakeYukaSiyoChk = True
		' The index-1 application area is the base floor total less balcony, both koyaura sums, OH
		' and porch, e.g. 100 - 5 - 3 - 1 - 2 - 4 = 85.
		If mh.YukamensekiKoryoChk = True Then
			' The correction term is added only when the consideration check is on and
			' JisinRyoku(1) is nonzero; with SumKoryoHoseiMenseki(1) = 6.5 the example above
			' becomes 91.5.
			If mh.JisinRyoku(1) = 0 Then
				mh.SumSinseiMenseki(1) = mh.SumYukaMensekiB(1) - mh.SumBalMenseki(1) - mh.SumKoyauraMenseki(1) - mh.SumKoyauraSakujoMenseki(1) - mh.SumOHMenseki(1) - mh.SumPochMenseki(1)
			Else
				mh.SumSinseiMenseki(1) = mh.SumYukaMensekiB(1) - mh.SumBalMenseki(1) - mh.SumKoyauraMenseki(1) - mh.SumKoyauraSakujoMenseki(1) - mh.SumOHMenseki(1) - mh.SumPochMenseki(1) + mh.SumKoryoHoseiMenseki(1)
			End If
		Else
			mh.SumSinseiMenseki(1) = mh.SumYukaMensekiB(1) - mh.SumBalMenseki(1) - mh.SumKoyauraMenseki(1) - mh.SumKoyauraSakujoMenseki(1) - mh.SumOHMenseki(1) - mh.SumPochMenseki(1)
		End If
		' With Kaidate 0 the index-2 area is not recomputed and keeps whatever value mh already
		' held.
		If mh.Kaidate = 0 Then
		Else
			' Index 2 subtracts SumHukiMenseki instead of a porch area, and subtracts
			' SumKoryoMenseki(2) only while the consideration check is on.
			If mh.YukamensekiKoryoChk = True Then
				' The index-1 JisinRyoku decides whether the index-2 correction is added, not
				' JisinRyoku(2).
				If mh.JisinRyoku(1) = 0 Then
					mh.SumSinseiMenseki(2) = mh.SumYukaMensekiB(2) - mh.SumKoryoMenseki(2) - mh.SumBalMenseki(2) - mh.SumKoyauraMenseki(2) - mh.SumKoyauraSakujoMenseki(2) - mh.SumOHMenseki(2) - mh.SumHukiMenseki(2)
				Else
					mh.SumSinseiMenseki(2) = mh.SumYukaMensekiB(2) - mh.SumKoryoMenseki(2) - mh.SumBalMenseki(2) - mh.SumKoyauraMenseki(2) - mh.SumKoyauraSakujoMenseki(2) - mh.SumOHMenseki(2) - mh.SumHukiMenseki(2) + mh.SumKoryoHoseiMenseki(2)
				End If
			Else
				mh.SumSinseiMenseki(2) = mh.SumYukaMensekiB(2) - mh.SumBalMenseki(2) - mh.SumKoyauraMenseki(2) - mh.SumKoyauraSakujoMenseki(2) - mh.SumOHMenseki(2) - mh.SumHukiMenseki(2)
			End If

			If mh.Kaidate = 1 Then
			End If

		End If

		' The substitute-floor controls start disabled and grey on every run; only the Kaidate 1
		' branch below turns them back on.
		Numeric１階考無置換床.Enabled = False
		LabelＤＦ１階考無置換床.Enabled = False
		Numeric２階考無置換床.Enabled = False
		LabelＤＦ２階考無置換床.Enabled = False

		Numeric１階考無置換床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
		LabelＤＦ１階考無置換床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
		Numeric２階考無置換床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
		LabelＤＦ２階考無置換床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)

		' Three layouts are chosen here: no SumKoryoMenseki on index 2 or 3, consideration on, or
		' consideration off; each moves the application row and the Af row to its own Top values.
		If mh.SumKoryoMenseki(2) = 0 And mh.SumKoryoMenseki(3) = 0 Then
			Label算定方法１.Visible = True
			' KeisanHoho 11 selects one caption from ml and every other value selects the
			' alternative caption; the same split is repeated in the other layouts.
			If mh.KeisanHoho = 11 Then
				Label算定方法１.Text = ml.ozj
			Else
				Label算定方法１.Text = ml.ozk
			End If
			Label算定方法２.Visible = False
			Label算定方法３.Visible = False
			Label算定方法４.Visible = False
			Label算定方法５.Visible = False
			Label73.Visible = False
			Label81.Visible = False
			Label87.Visible = False
			Numeric２階考無床.Visible = False
			LabelＤＦ２階考無床.Visible = False
			Numeric３階考無床.Visible = False
			LabelＤＦ３階考無床.Visible = False
			Numeric１階考無置換床.Visible = False
			LabelＤＦ１階考無置換床.Visible = False
			Numeric２階考無置換床.Visible = False
			Label２階考無置換床.Visible = False
			LabelＤＦ２階考無置換床.Visible = False
			Label108.Visible = False
			Label117.Visible = False
			Label74.Visible = False
			Label84.Visible = False
			' In this compact layout the application row sits at 241 and the Af row 23 pixels
			' lower, with the checkbox one pixel higher than its neighbours.
			Label75.Top = 241
			Numeric１階申請床.Top = 241
			LabelＤＦ１階申請床.Top = 241
			Numeric２階申請床.Top = 241
			LabelＤＦ２階申請床.Top = 241
			Label３階申請床.Top = 241
			LabelＤＦ３階申請床.Top = 241
			' The checkbox is both cleared and locked, because with no SumKoryoMenseki on index 2
			' or 3 there is nothing for it to switch.
			Check考慮無床面有.Checked = False
			Check考慮無床面有.Enabled = False
			Label415.Top = 264
			Check見上見下.Top = 263
			Text内訳Af1.Top = 264
			Text内訳Af2.Top = 264
			Text内訳Af3.Top = 264
			Label内訳Af1.Top = 264
			Label内訳Af2.Top = 264
			Label内訳Af3.Top = 264

			Text内訳Af3.Visible = False
			Label内訳Af3.Visible = False
		Else
			' At least one of SumKoryoMenseki(2) or SumKoryoMenseki(3) is nonzero here, so the
			' checkbox is made available again.
			Check考慮無床面有.Enabled = True
			If mh.YukamensekiKoryoChk = True Then
				Label算定方法１.Visible = True
				If mh.Kaidate = 0 Then
					If mh.KeisanHoho = 11 Then
						Label算定方法１.Text = ml.ozj
					Else
						Label算定方法１.Text = ml.ozk
					End If
					Label算定方法２.Visible = False
					Label算定方法３.Visible = False
					Label算定方法４.Visible = False
					Label算定方法５.Visible = False
				Else
					' With Kaidate 1 and consideration on, three caption lines are shown; captions
					' 4 and 5 stay hidden.
					If mh.Kaidate = 1 Then
						If mh.KeisanHoho = 11 Then
							Label算定方法１.Text = ml.µµ
							Label算定方法２.Text = ml.ozl
						Else
							Label算定方法１.Text = ml.ozm
							Label算定方法２.Text = ml.ozn
						End If
						' The zero test selects a fixed caption, so the ratio on the next line is
						' only formed with a nonzero JisinRyoku(1).
						If mh.JisinRyoku(1) = 0 Then
							Label算定方法３.Text = ml.ozo
						Else
							' The third caption spells out the reduced area SumKoryoMenseki(2) *
							' (1 - JisinRyoku(2) / JisinRyoku(1)); for 10, 0.6 and 1.2 this gives
							' 10 * (1 - 0.5) = 5.
							Label算定方法３.Text = ml.µº & VB.Format(mh.SumKoryoMenseki(2), ml.neh) & ml.ozp & mh.JisinRyoku(2) & ml.mfo & mh.JisinRyoku(1) & ml.ozq & VB.Format(mh.SumKoryoMenseki(2) * (1 - mh.JisinRyoku(2) / mh.JisinRyoku(1)), ml.neh)
						End If
						Label算定方法２.Visible = True
						Label算定方法３.Visible = True
						Label算定方法４.Visible = False
						Label算定方法５.Visible = False
					Else
						If mh.Kaidate = 2 Then
						End If
					End If
				End If

				' With consideration on, the substitute-floor row is shown and the following rows
				' move down to make room for it.
				Numeric１階考無置換床.Visible = True
				LabelＤＦ１階考無置換床.Visible = True
				Label２階考無置換床.Visible = True
				LabelＤＦ２階考無置換床.Visible = True
				Label74.Enabled = True
				Label84.Enabled = True
				Label74.Visible = True
				Label84.Visible = True
				' The application row drops to 301 and the Af row to 324, the same 23-pixel gap as
				' the compact layout.
				Label75.Top = 301
				Numeric１階申請床.Top = 301
				LabelＤＦ１階申請床.Top = 301
				Numeric２階申請床.Top = 301
				LabelＤＦ２階申請床.Top = 301
				Label３階申請床.Top = 301
				LabelＤＦ３階申請床.Top = 301
				Label415.Top = 324
				Check見上見下.Top = 323
				Text内訳Af1.Top = 324
				Text内訳Af2.Top = 324
				Text内訳Af3.Top = 324
				Label内訳Af1.Top = 324
				Label内訳Af2.Top = 324
				Label内訳Af3.Top = 324
				Text内訳Af3.Visible = False
				Label内訳Af3.Visible = False
			Else
				' With consideration off, only the first caption is shown and the substitute-floor
				' row is hidden.
				Label算定方法１.Visible = True
				If mh.KeisanHoho = 11 Then
					Label算定方法１.Text = ml.ozj
				Else
					Label算定方法１.Text = ml.ozk
				End If
				Label算定方法２.Visible = False
				Label算定方法３.Visible = False
				Label算定方法４.Visible = False
				Label算定方法５.Visible = False
				Numeric１階考無置換床.Visible = False
				LabelＤＦ１階考無置換床.Visible = False
				Numeric２階考無置換床.Visible = False
				Label２階考無置換床.Visible = False
				LabelＤＦ２階考無置換床.Visible = False
				Label108.Visible = False
				Label117.Visible = False
				Label74.Enabled = False
				Label84.Enabled = False
				Label74.Visible = False
				Label84.Visible = False
				' This middle layout places the application row at 271 and the Af row at 294.
				Label75.Top = 271
				Numeric１階申請床.Top = 271
				LabelＤＦ１階申請床.Top = 271
				Numeric２階申請床.Top = 271
				LabelＤＦ２階申請床.Top = 271
				Label３階申請床.Top = 271
				LabelＤＦ３階申請床.Top = 271
				Label415.Top = 294
				Check見上見下.Top = 293
				Text内訳Af1.Top = 294
				Text内訳Af2.Top = 294
				Text内訳Af3.Top = 294
				Label内訳Af1.Top = 294
				Label内訳Af2.Top = 294
				Label内訳Af3.Top = 294
				Text内訳Af3.Visible = False
				Label内訳Af3.Visible = False
			End If
			Label73.Visible = True
			Label81.Visible = True
			Label87.Visible = True
			Numeric２階考無床.Visible = True
			LabelＤＦ２階考無床.Visible = True

			Numeric２階考無床.BackColor = Color.White
			LabelＤＦ２階考無床.BackColor = Color.FromArgb(255, 255, 192)
		End If
		' A zero index-1 floor total puts the whole panel into its empty state: every breakdown
		' control is disabled, greyed and cleared.
		If mh.SumYukaMenseki(1) = 0 Then
			CheckＤＦ床面積.Checked = False
			CheckＤＦ床面積.Enabled = False
			ButtonＤＦ元.Enabled = False
			Label83.Enabled = False
			Label119.Enabled = False
			Label120.Enabled = False
			Label76.Enabled = False
			Label76.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Label算定方法１.Enabled = False
			Label算定方法２.Enabled = False
			Label67.Enabled = False
			Label67.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Label68.Enabled = False
			Label69.Enabled = False
			Label70.Enabled = False
			Label71.Enabled = False
			Label72.Enabled = False
			Label73.Enabled = False
			Label75.Enabled = False
			Label75.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Label１階床面積.Enabled = False
			LabelＤＦ１階床面積.Enabled = False
			Numeric１階小屋裏.Enabled = False
			LabelＤＦ１階小屋裏.Enabled = False
			Numeric１階ＢＡＬ.Enabled = False
			LabelＤＦ１階ＢＡＬ.Enabled = False
			Numeric１階ＯＨ.Enabled = False
			LabelＤＦ１階ＯＨ.Enabled = False
			Numeric１階ポーチ.Enabled = False
			LabelＤＦ１階ポーチ.Enabled = False
			Numeric１階考無置換床.Enabled = False
			LabelＤＦ１階考無置換床.Enabled = False
			Numeric１階申請床.Enabled = False
			LabelＤＦ１階申請床.Enabled = False
			Label１階床面積.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ１階床面積.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Numeric１階小屋裏.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ１階小屋裏.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Numeric１階ＢＡＬ.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ１階ＢＡＬ.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Numeric１階ＯＨ.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ１階ＯＨ.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Numeric１階ポーチ.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ１階ポーチ.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Numeric１階考無置換床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ１階考無置換床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Numeric１階申請床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ１階申請床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			' Minimum is reset to 0 before Maximum and Value, so the 0 assigned below always lies
			' inside the 0 to 1000 range whatever narrow window was left from an earlier run.
			Numeric１階小屋裏.Minimum = 0
			Numeric１階ＢＡＬ.Minimum = 0
			Numeric１階ＯＨ.Minimum = 0
			Numeric１階ポーチ.Minimum = 0
			Numeric１階考無置換床.Minimum = 0
			Numeric１階申請床.Minimum = 0
			Numeric１階小屋裏.Maximum = 1000
			Numeric１階ＢＡＬ.Maximum = 1000
			Numeric１階ＯＨ.Maximum = 1000
			Numeric１階ポーチ.Maximum = 1000
			Numeric１階考無置換床.Maximum = 1000
			Numeric１階申請床.Maximum = 1000
			Label１階床面積.Text = ""
			LabelＤＦ１階床面積.Text = ""
			Numeric１階小屋裏.Value = 0
			LabelＤＦ１階小屋裏.Text = ""
			Numeric１階ＢＡＬ.Value = 0
			LabelＤＦ１階ＢＡＬ.Text = ""
			Numeric１階ＯＨ.Value = 0
			LabelＤＦ１階ＯＨ.Text = ""
			Numeric１階ポーチ.Value = 0
			LabelＤＦ１階ポーチ.Text = ""
			Numeric１階考無置換床.Value = 0
			LabelＤＦ１階考無置換床.Text = ""
			Numeric１階申請床.Value = 0
			LabelＤＦ１階申請床.Text = ""
			Label２階床面積.Enabled = False
			LabelＤＦ２階床面積.Enabled = False
			Numeric２階小屋裏.Enabled = False
			LabelＤＦ２階小屋裏.Enabled = False
			Label２階ＢＡＬ.Enabled = False
			LabelＤＦ２階ＢＡＬ.Enabled = False
			Label２階ＯＨ.Enabled = False
			LabelＤＦ２階ＯＨ.Enabled = False
			Numeric２階吹抜.Enabled = False
			LabelＤＦ２階吹抜.Enabled = False
			Numeric２階考無床.Enabled = False
			LabelＤＦ２階考無床.Enabled = False
			Numeric２階考無置換床.Enabled = False
			LabelＤＦ２階考無置換床.Enabled = False
			Numeric２階申請床.Enabled = False
			LabelＤＦ２階申請床.Enabled = False
			Label２階床面積.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ２階床面積.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Numeric２階小屋裏.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ２階小屋裏.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Label２階ＢＡＬ.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ２階ＢＡＬ.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Label２階ＯＨ.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ２階ＯＨ.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Numeric２階吹抜.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ２階吹抜.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Numeric２階考無床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ２階考無床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Numeric２階考無置換床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ２階考無置換床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Numeric２階申請床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			LabelＤＦ２階申請床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Numeric２階床面積.Minimum = 0
			Numeric２階小屋裏.Minimum = 0
			Numeric２階吹抜.Minimum = 0
			Numeric２階考無床.Minimum = 0
			Numeric２階考無置換床.Minimum = 0
			Numeric２階申請床.Minimum = 0
			Numeric２階床面積.Maximum = 1000
			Numeric２階小屋裏.Maximum = 1000
			Numeric２階吹抜.Maximum = 1000
			Numeric２階考無床.Maximum = 1000
			Numeric２階考無置換床.Maximum = 1000
			Numeric２階申請床.Maximum = 1000
			Label２階床面積.Text = ""
			LabelＤＦ２階床面積.Text = ""
			Numeric２階小屋裏.Value = 0
			LabelＤＦ２階小屋裏.Text = ""
			Label２階ＢＡＬ.Text = ""
			LabelＤＦ２階ＢＡＬ.Text = ""
			Label２階ＯＨ.Text = ""
			LabelＤＦ２階ＯＨ.Text = ""
			Numeric２階吹抜.Value = 0
			LabelＤＦ２階吹抜.Text = ""
			Numeric２階考無床.Value = 0
			LabelＤＦ２階考無床.Text = ""
			Numeric２階考無置換床.Value = 0
			LabelＤＦ２階考無置換床.Text = ""
			Numeric２階申請床.Value = 0
			LabelＤＦ２階申請床.Text = ""
			' The Af text boxes and labels are blanked here as well, so no stale breakdown
			' survives a switch to an empty floor total.
			Text内訳Af1.Text = ""
			Text内訳Af2.Text = ""
			Text内訳Af3.Text = ""
			Label415.Enabled = False
			Check見上見下.Enabled = False
			Text内訳Af1.Enabled = False
			Text内訳Af2.Enabled = False
			Label内訳Af1.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Label内訳Af2.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Label内訳Af3.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Label内訳Af1.Enabled = False
			Label内訳Af2.Enabled = False
			Label内訳Af1.Text = ""
			Label内訳Af2.Text = ""
			Label内訳Af3.Text = ""
			Text内訳Af3.Visible = False
			Label内訳Af3.Visible = False
		Else
			' From here on the floor total is nonzero; the controls are re-enabled and the
			' per-Kaidate branches below decide which inputs are editable.
			CheckＤＦ床面積.Enabled = True
			ButtonＤＦ元.Enabled = True
			Label67.Enabled = True
			' KeisanHoho 11 leaves this label grey; every other method highlights it in cyan.
			If mh.KeisanHoho = 11 Then
				Label67.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
			Else
				Label67.BackColor = Color.Cyan
			End If
			Label68.Enabled = True
			Label69.Enabled = True
			Label70.Enabled = True
			Label71.Enabled = True
			Label72.Enabled = True
			Label73.Enabled = True
			Label75.Enabled = True
			Label75.BackColor = Color.FromArgb(255, 255, 192)
			Label76.Enabled = True
			Label76.BackColor = Color.White
			Label算定方法１.Enabled = True
			Label算定方法２.Enabled = True


			Label415.Enabled = True
			Check見上見下.Enabled = True


			' With Kaidate 0 only the index-1 koyaura, porch and application inputs are editable;
			' every index-2 control is disabled.
			If mh.Kaidate = 0 Then
				Label83.Enabled = True
				Label119.Enabled = False
				Label120.Enabled = False
				Label１階床面積.Enabled = True
				LabelＤＦ１階床面積.Enabled = True
				Label１階床面積.BackColor = Color.White
				LabelＤＦ１階床面積.BackColor = Color.FromArgb(255, 255, 192)
				Label２階床面積.Enabled = False
				LabelＤＦ２階床面積.Enabled = False
				Label２階床面積.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				LabelＤＦ２階床面積.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				Numeric１階小屋裏.Enabled = True
				LabelＤＦ１階小屋裏.Enabled = True
				Numeric１階小屋裏.BackColor = Color.White
				LabelＤＦ１階小屋裏.BackColor = Color.FromArgb(255, 255, 192)
				Numeric２階小屋裏.Enabled = False
				LabelＤＦ２階小屋裏.Enabled = False
				Numeric２階小屋裏.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				LabelＤＦ２階小屋裏.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				Numeric１階ＢＡＬ.Enabled = False
				LabelＤＦ１階ＢＡＬ.Enabled = False
				Numeric１階ＢＡＬ.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				LabelＤＦ１階ＢＡＬ.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				Numeric１階ＯＨ.Enabled = False
				LabelＤＦ１階ＯＨ.Enabled = False
				Numeric１階ＯＨ.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				LabelＤＦ１階ＯＨ.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				Numeric１階ポーチ.Enabled = True
				LabelＤＦ１階ポーチ.Enabled = True
				Numeric１階ポーチ.BackColor = Color.White
				LabelＤＦ１階ポーチ.BackColor = Color.FromArgb(255, 255, 192)
				Numeric２階吹抜.Enabled = False
				LabelＤＦ２階吹抜.Enabled = False
				Numeric２階吹抜.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				LabelＤＦ２階吹抜.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				Numeric２階考無床.Enabled = False
				LabelＤＦ２階考無床.Enabled = False
				Numeric２階考無床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				LabelＤＦ２階考無床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				Numeric１階考無置換床.Enabled = False
				LabelＤＦ１階考無置換床.Enabled = False
				Numeric１階考無置換床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				LabelＤＦ１階考無置換床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				Numeric１階申請床.Enabled = True
				LabelＤＦ１階申請床.Enabled = True
				Numeric１階申請床.BackColor = Color.White
				LabelＤＦ１階申請床.BackColor = Color.FromArgb(255, 255, 192)
				Numeric２階申請床.Enabled = False
				LabelＤＦ２階申請床.Enabled = False
				Numeric２階申請床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				LabelＤＦ２階申請床.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				' Only the first Af breakdown box is live; the second and third are emptied so no
				' value from a two-index layout lingers.
				Text内訳Af1.Enabled = True
				Text内訳Af2.Enabled = False
				Text内訳Af3.Enabled = False
				Text内訳Af2.Text = ""
				Text内訳Af3.Text = ""
				Label内訳Af1.BackColor = Color.FromArgb(255, 255, 192)
				Label内訳Af2.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				Label内訳Af3.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				Label内訳Af1.Enabled = True
				Label内訳Af2.Enabled = False
				Label内訳Af3.Enabled = False
				Label内訳Af2.Text = ""
				Label内訳Af3.Text = ""
				Text内訳Af3.Visible = False
				Label内訳Af3.Visible = False

				' The outer test only rules out zero, so this also skips the fill when the index-1
				' total is negative.
				If mh.SumYukaMenseki(1) > 0 Then
                    ' Fix on the scaled value truncates to hundredths, e.g. a koyaura sum of 3.457
                    ' gives Fix(345.7) / 100 = 3.45.
                    jf(1) = Fix(((mh.SumKoyauraMenseki(1) + mh.SumKoyauraSakujoMenseki(1)) * 100)) / 100
					jh(1) = Fix((mh.SumPochMenseki(1) * 100)) / 100
					' Adding 0.9 before Fix rounds up unless the remainder past hundredths is
					' under 0.1 of a hundredth: 52.341 gives 52.35, 52.3405 gives 52.34.
					ji(1) = Fix((mh.SumSinseiMenseki(1) * 100 + 0.9)) / 100
					' A stored direct-entry value is kept within 0.04 of its computed target, e.g.
					' target 3.21 with 3.30 stored becomes 3.25; a zero or negative target forces
					' the value to 0.
					If jf(1) > 0 Then
						If mh.TyokuKoyaMenseki(1) > jf(1) + 0.04 Then mh.TyokuKoyaMenseki(1) = jf(1) + 0.04
						If mh.TyokuKoyaMenseki(1) < jf(1) - 0.04 Then mh.TyokuKoyaMenseki(1) = jf(1) - 0.04
					Else
						mh.TyokuKoyaMenseki(1) = 0
					End If
					If jh(1) > 0 Then
						If mh.TyokuPochMenseki(1) > jh(1) + 0.04 Then mh.TyokuPochMenseki(1) = jh(1) + 0.04
						If mh.TyokuPochMenseki(1) < jh(1) - 0.04 Then mh.TyokuPochMenseki(1) = jh(1) - 0.04
					Else
						mh.TyokuPochMenseki(1) = 0
					End If
					If ji(1) > 0 Then
						If mh.TyokuSinseiMenseki(1) > ji(1) + 0.04 Then mh.TyokuSinseiMenseki(1) = ji(1) + 0.04
						If mh.TyokuSinseiMenseki(1) < ji(1) - 0.04 Then mh.TyokuSinseiMenseki(1) = ji(1) - 0.04
					Else
						mh.TyokuSinseiMenseki(1) = 0
					End If

					' Outside direct-entry mode the computed targets simply overwrite the stored
					' values; in direct-entry mode the clamped user values are kept and any that
					' differ are tinted light cyan.
					If mh.TyokuYukaMensekiChk = False Then
						mh.TyokuKoyaMenseki(1) = jf(1)
						mh.TyokuPochMenseki(1) = jh(1)
						mh.TyokuSinseiMenseki(1) = ji(1)
					Else
						If mh.TyokuKoyaMenseki(1) <> jf(1) Then Numeric１階小屋裏.BackColor = Color.FromArgb(192, 255, 255)
						If mh.TyokuPochMenseki(1) <> jh(1) Then Numeric１階ポーチ.BackColor = Color.FromArgb(192, 255, 255)
						If mh.TyokuSinseiMenseki(1) <> ji(1) Then Numeric１階申請床.BackColor = Color.FromArgb(192, 255, 255)
					End If

					' The floor total shown to the user is rebuilt from the direct-entry parts,
					' not taken from SumYukaMenseki, so an edited part changes the displayed
					' total.
					mh.TyokuYukaMenseki(1) = mh.TyokuSinseiMenseki(1) + mh.TyokuKoyaMenseki(1) + mh.TyokuPochMenseki(1)
					mh.TyokuBalMenseki(1) = 0
					mh.TyokuOHMenseki(1) = 0
					' These zero minimums are replaced a few lines below; the lasting bounds are
					' the 0.04 windows.
					Numeric１階小屋裏.Minimum = 0
					Numeric１階ポーチ.Minimum = 0
					Numeric１階申請床.Minimum = 0


					' An input whose target is zero is disabled, leaving its value pinned at 0
					' inside a window of -0.04 to 0.04.
					If jf(1) > 0 Then
					Else
						Numeric１階小屋裏.Enabled = False
					End If
					If jh(1) > 0 Then
					Else
						Numeric１階ポーチ.Enabled = False
					End If
					If ji(1) > 0 Then
					Else
						Numeric１階申請床.Enabled = False
					End If


					' Minimum is set before Maximum; if the new Minimum exceeds the old Maximum
					' the control raises Maximum to match, and the next line then sets the real
					' upper bound.
					Numeric１階小屋裏.Minimum = jf(1) - 0.04
					Numeric１階ポーチ.Minimum = jh(1) - 0.04
					Numeric１階申請床.Minimum = ji(1) - 0.04
					Numeric１階小屋裏.Maximum = jf(1) + 0.04
					Numeric１階ポーチ.Maximum = jh(1) + 0.04
					Numeric１階申請床.Maximum = ji(1) + 0.04
					Label１階床面積.Text = VB.Format(mh.TyokuYukaMenseki(1), ml.kfa)
					' The clamping above is what keeps these assignments inside the new Minimum to
					' Maximum window, where NumericUpDown accepts them.
					Numeric１階小屋裏.Value = mh.TyokuKoyaMenseki(1)
					Numeric１階ポーチ.Value = mh.TyokuPochMenseki(1)
					Numeric１階申請床.Value = mh.TyokuSinseiMenseki(1)

					' Balcony, OH and substitute floor are not used with Kaidate 0, so they get
					' the wide 0 to 1000 range and a zero value.
					Numeric１階ＢＡＬ.Minimum = 0
					Numeric１階ＯＨ.Minimum = 0
					Numeric１階考無置換床.Minimum = 0
					Numeric１階ＢＡＬ.Maximum = 1000
					Numeric１階ＯＨ.Maximum = 1000
					Numeric１階考無置換床.Maximum = 1000

					Numeric１階ＢＡＬ.Value = 0
					Numeric１階ＯＨ.Value = 0
					Numeric１階考無置換床.Value = 0
					LabelＤＦ１階ＢＡＬ.Text = ""
					LabelＤＦ１階ＯＨ.Text = ""
					LabelＤＦ１階考無置換床.Text = ""

                    ' The ＤＦ labels show the unrounded sums with the ml.neh format, next to the
                    ' rounded or edited values in the numerics.
                    LabelＤＦ１階小屋裏.Text = VB.Format(mh.SumKoyauraMenseki(1) + mh.SumKoyauraSakujoMenseki(1), ml.neh)
                    LabelＤＦ１階ポーチ.Text = VB.Format(mh.SumPochMenseki(1), ml.neh)
					LabelＤＦ１階申請床.Text = VB.Format(mh.SumSinseiMenseki(1), ml.neh)
					' With Kaidate 0, the base-total label stays blank while JisinRyoku(1) is
					' zero; the Kaidate 1 branch always fills it.
					If mh.JisinRyoku(1) = 0 Then
						LabelＤＦ１階床面積.Text = ""
					Else
						LabelＤＦ１階床面積.Text = VB.Format(mh.SumYukaMensekiB(1), ml.neh)
					End If
					' The Af box is refilled only outside direct-entry mode; the label text is
					' parsed back with Val and rounded up to hundredths like the application area,
					' so the result depends on the ml.neh formatting.
					Label内訳Af1.Text = VB.Format(mh.Af用元床面積(1), ml.neh)
					If mh.TyokuYukaMensekiChk = False Then
						Text内訳Af1.Text = VB.Format(Fix(VB.Val(Label内訳Af1.Text) * 100 + 0.9) / 100, ml.kfa)
						CheckＤＦ床面積.Checked = False
					End If

				End If

			ElseIf mh.Kaidate = 1 Then
				' With Kaidate 1 both indices are editable, including balcony, OH, blow-through,
				' consideration and substitute-floor inputs.
				Label83.Enabled = True
				Label119.Enabled = True
				Label120.Enabled = False
				Label１階床面積.Enabled = True
				LabelＤＦ１階床面積.Enabled = True


				Label１階床面積.BackColor = Color.White
				LabelＤＦ１階床面積.BackColor = Color.FromArgb(255, 255, 192)


				Label２階床面積.Enabled = True
				LabelＤＦ２階床面積.Enabled = True
				Label２階床面積.BackColor = Color.White
				LabelＤＦ２階床面積.BackColor = Color.FromArgb(255, 255, 192)
				Numeric１階小屋裏.Enabled = True
				LabelＤＦ１階小屋裏.Enabled = True
				Numeric１階小屋裏.BackColor = Color.White
				LabelＤＦ１階小屋裏.BackColor = Color.FromArgb(255, 255, 192)
				Numeric２階小屋裏.Enabled = True
				LabelＤＦ２階小屋裏.Enabled = True
				Numeric２階小屋裏.BackColor = Color.White
				LabelＤＦ２階小屋裏.BackColor = Color.FromArgb(255, 255, 192)
				Numeric１階ＢＡＬ.Enabled = True
				LabelＤＦ１階ＢＡＬ.Enabled = True
				Numeric１階ＢＡＬ.BackColor = Color.White
				LabelＤＦ１階ＢＡＬ.BackColor = Color.FromArgb(255, 255, 192)
				Numeric１階ＯＨ.Enabled = True
				LabelＤＦ１階ＯＨ.Enabled = True
				Numeric１階ＯＨ.BackColor = Color.White
				LabelＤＦ１階ＯＨ.BackColor = Color.FromArgb(255, 255, 192)
				Numeric１階ポーチ.Enabled = True
				LabelＤＦ１階ポーチ.Enabled = True
				Numeric１階ポーチ.BackColor = Color.White
				LabelＤＦ１階ポーチ.BackColor = Color.FromArgb(255, 255, 192)
				Numeric２階吹抜.Enabled = True
				LabelＤＦ２階吹抜.Enabled = True
				Numeric２階吹抜.BackColor = Color.White
				LabelＤＦ２階吹抜.BackColor = Color.FromArgb(255, 255, 192)
				Numeric２階考無床.Enabled = True
				LabelＤＦ２階考無床.Enabled = (Numeric２階考無床.BackColor = Color.White)
				LabelＤＦ２階考無床.BackColor = Color.FromArgb(255, 255, 192)
				Numeric１階考無置換床.Enabled = True
				LabelＤＦ１階考無置換床.Enabled = True
				Numeric１階考無置換床.BackColor = Color.White
				LabelＤＦ１階考無置換床.BackColor = Color.FromArgb(255, 255, 192)
				Numeric１階申請床.Enabled = True
				LabelＤＦ１階申請床.Enabled = True
				Numeric１階申請床.BackColor = Color.White
				LabelＤＦ１階申請床.BackColor = Color.FromArgb(255, 255, 192)
				Numeric２階申請床.Enabled = True
				LabelＤＦ２階申請床.Enabled = True
				Numeric２階申請床.BackColor = Color.White
				LabelＤＦ２階申請床.BackColor = Color.FromArgb(255, 255, 192)
				Text内訳Af1.Enabled = True
				Text内訳Af2.Enabled = True
				Text内訳Af3.Enabled = False
				Text内訳Af3.Text = ""
				Label内訳Af1.BackColor = Color.FromArgb(255, 255, 192)
				Label内訳Af2.BackColor = Color.FromArgb(255, 255, 192)
				Label内訳Af3.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
				Label内訳Af1.Enabled = True
				Label内訳Af2.Enabled = True
				Label内訳Af3.Enabled = False
				Label内訳Af3.Text = ""
				Text内訳Af3.Visible = False
				Label内訳Af3.Visible = False

				' The index-1 fill for Kaidate 1 follows the Kaidate 0 pattern, adding the
				' balcony, OH and correction parts.
				If mh.SumYukaMenseki(1) > 0 Then

                    jf(1) = Fix(((mh.SumKoyauraMenseki(1) + mh.SumKoyauraSakujoMenseki(1)) * 100)) / 100
					jb(1) = Fix((mh.SumBalMenseki(1) * 100)) / 100
					jg(1) = Fix((mh.SumOHMenseki(1) * 100)) / 100
					jh(1) = Fix((mh.SumPochMenseki(1) * 100)) / 100
					' The correction target jd is clamped like the other parts, but its control is
					' bounded and filled only when the consideration check is on.
					jd(1) = Fix((mh.SumKoryoHoseiMenseki(1) * 100)) / 100
					ji(1) = Fix((mh.SumSinseiMenseki(1) * 100 + 0.9)) / 100
					If jf(1) > 0 Then
						If mh.TyokuKoyaMenseki(1) > jf(1) + 0.04 Then mh.TyokuKoyaMenseki(1) = jf(1) + 0.04
						If mh.TyokuKoyaMenseki(1) < jf(1) - 0.04 Then mh.TyokuKoyaMenseki(1) = jf(1) - 0.04
					Else
						mh.TyokuKoyaMenseki(1) = 0
					End If
					If jb(1) > 0 Then
						If mh.TyokuBalMenseki(1) > jb(1) + 0.04 Then mh.TyokuBalMenseki(1) = jb(1) + 0.04
						If mh.TyokuBalMenseki(1) < jb(1) - 0.04 Then mh.TyokuBalMenseki(1) = jb(1) - 0.04
					Else
						mh.TyokuBalMenseki(1) = 0
					End If
					If jg(1) > 0 Then
						If mh.TyokuOHMenseki(1) > jg(1) + 0.04 Then mh.TyokuOHMenseki(1) = jg(1) + 0.04
						If mh.TyokuOHMenseki(1) < jg(1) - 0.04 Then mh.TyokuOHMenseki(1) = jg(1) - 0.04
					Else
						mh.TyokuOHMenseki(1) = 0
					End If
					If jh(1) > 0 Then
						If mh.TyokuPochMenseki(1) > jh(1) + 0.04 Then mh.TyokuPochMenseki(1) = jh(1) + 0.04
						If mh.TyokuPochMenseki(1) < jh(1) - 0.04 Then mh.TyokuPochMenseki(1) = jh(1) - 0.04
					Else
						mh.TyokuPochMenseki(1) = 0
					End If
					If jd(1) > 0 Then
						If mh.TyokuKoryoHoseiMenseki(1) > jd(1) + 0.04 Then mh.TyokuKoryoHoseiMenseki(1) = jd(1) + 0.04
						If mh.TyokuKoryoHoseiMenseki(1) < jd(1) - 0.04 Then mh.TyokuKoryoHoseiMenseki(1) = jd(1) - 0.04
					Else
						mh.TyokuKoryoHoseiMenseki(1) = 0
					End If
					If ji(1) > 0 Then
						If mh.TyokuSinseiMenseki(1) > ji(1) + 0.04 Then mh.TyokuSinseiMenseki(1) = ji(1) + 0.04
						If mh.TyokuSinseiMenseki(1) < ji(1) - 0.04 Then mh.TyokuSinseiMenseki(1) = ji(1) - 0.04
					Else
						mh.TyokuSinseiMenseki(1) = 0
					End If

					If mh.TyokuYukaMensekiChk = False Then
						mh.TyokuKoyaMenseki(1) = jf(1)
						mh.TyokuBalMenseki(1) = jb(1)
						mh.TyokuOHMenseki(1) = jg(1)
						mh.TyokuPochMenseki(1) = jh(1)
						mh.TyokuSinseiMenseki(1) = ji(1)
					Else
						If mh.TyokuKoyaMenseki(1) <> jf(1) Then Numeric１階小屋裏.BackColor = Color.FromArgb(192, 255, 255)
						If mh.TyokuBalMenseki(1) <> jb(1) Then Numeric１階ＢＡＬ.BackColor = Color.FromArgb(192, 255, 255)
						If mh.TyokuOHMenseki(1) <> jg(1) Then Numeric１階ＯＨ.BackColor = Color.FromArgb(192, 255, 255)
						If mh.TyokuPochMenseki(1) <> jh(1) Then Numeric１階ポーチ.BackColor = Color.FromArgb(192, 255, 255)
						If mh.TyokuSinseiMenseki(1) <> ji(1) Then Numeric１階申請床.BackColor = Color.FromArgb(192, 255, 255)
					End If
					' If the correction is zero, the floor total is set before the jump, which skips
					' both later TyokuYukaMenseki(1) assignments.
					If mh.YukamensekiKoryoChk Then
						If jd(1) > 0 Then
						Else
							Numeric１階考無置換床.Enabled = False
							mh.TyokuYukaMenseki(1) = mh.TyokuSinseiMenseki(1) + mh.TyokuBalMenseki(1) + mh.TyokuKoyaMenseki(1) + mh.TyokuOHMenseki(1) + mh.TyokuPochMenseki(1)
							GoTo JumpA9
						End If

						' The substitute-floor numeric gets its 0.04 window here, ahead of the
						' JumpA9 block that bounds the other index-1 numerics.
						Numeric１階考無置換床.Minimum = jd(1) - 0.04
						Numeric１階考無置換床.Maximum = jd(1) + 0.04
						If mh.TyokuYukaMensekiChk = False Then
							mh.TyokuKoryoHoseiMenseki(1) = jd(1)
						End If
						Numeric１階考無置換床.BackColor = Color.White
						LabelＤＦ１階考無置換床.BackColor = Color.FromArgb(255, 255, 192)

						' In direct-entry mode an edited correction is tinted like the other
						' parts; outside that mode it equals jd, so the tint is not applied.
						If mh.TyokuKoryoHoseiMenseki(1) <> jd(1) Then
							Numeric１階考無置換床.BackColor = Color.FromArgb(192, 255, 255)
						End If

						Numeric１階考無置換床.Value = mh.TyokuKoryoHoseiMenseki(1)
						LabelＤＦ１階考無置換床.Text = VB.Format(mh.SumKoryoHoseiMenseki(1), ml.neh)
						' The correction is subtracted because SumSinseiMenseki(1) included it:
						' 91.5 + 5 + 4 + 2 + 4 - 6.5 gives back the base total of 100 from the
						' earlier example.
						mh.TyokuYukaMenseki(1) = mh.TyokuSinseiMenseki(1) + mh.TyokuBalMenseki(1) + mh.TyokuKoyaMenseki(1) + mh.TyokuOHMenseki(1) + mh.TyokuPochMenseki(1) - mh.TyokuKoryoHoseiMenseki(1)
					Else
						' With consideration off, no correction was added to the application area,
						' so the total is the plain sum of parts.
						mh.TyokuYukaMenseki(1) = mh.TyokuSinseiMenseki(1) + mh.TyokuBalMenseki(1) + mh.TyokuKoyaMenseki(1) + mh.TyokuOHMenseki(1) + mh.TyokuPochMenseki(1)
					End If


JumpA9: 
					' Both paths into JumpA9, with or without a correction, share this bounding
					' and filling of the index-1 numerics.
					Numeric１階小屋裏.Minimum = 0
					Numeric１階ＢＡＬ.Minimum = 0
					Numeric１階ＯＨ.Minimum = 0
					Numeric１階ポーチ.Minimum = 0
					Numeric１階申請床.Minimum = 0

					If jf(1) > 0 Then
					Else
						Numeric１階小屋裏.Enabled = False
					End If
					If jb(1) > 0 Then
					Else
						Numeric１階ＢＡＬ.Enabled = False
					End If
					If jg(1) > 0 Then
					Else
						Numeric１階ＯＨ.Enabled = False
					End If
					If jh(1) > 0 Then
					Else
						Numeric１階ポーチ.Enabled = False
					End If
					If ji(1) > 0 Then
					Else
						Numeric１階申請床.Enabled = False
					End If

					Numeric１階小屋裏.Minimum = jf(1) - 0.04
					Numeric１階ＢＡＬ.Minimum = jb(1) - 0.04
					Numeric１階ＯＨ.Minimum = jg(1) - 0.04
					Numeric１階ポーチ.Minimum = jh(1) - 0.04
					Numeric１階申請床.Minimum = ji(1) - 0.04
					Numeric１階小屋裏.Maximum = jf(1) + 0.04
					Numeric１階ＢＡＬ.Maximum = jb(1) + 0.04
					Numeric１階ＯＨ.Maximum = jg(1) + 0.04
					Numeric１階ポーチ.Maximum = jh(1) + 0.04
					Numeric１階申請床.Maximum = ji(1) + 0.04

					Label１階床面積.Text = VB.Format(mh.TyokuYukaMenseki(1), ml.kfa)
					Numeric１階小屋裏.Value = mh.TyokuKoyaMenseki(1)
					Numeric１階ＢＡＬ.Value = mh.TyokuBalMenseki(1)
					Numeric１階ＯＨ.Value = mh.TyokuOHMenseki(1)
					Numeric１階ポーチ.Value = mh.TyokuPochMenseki(1)
					Numeric１階申請床.Value = mh.TyokuSinseiMenseki(1)

					' Unlike the Kaidate 0 branch, the base-total label is filled here whatever
					' JisinRyoku(1) is.
					LabelＤＦ１階床面積.Text = VB.Format(mh.SumYukaMensekiB(1), ml.neh)

                    LabelＤＦ１階小屋裏.Text = VB.Format(mh.SumKoyauraMenseki(1) + mh.SumKoyauraSakujoMenseki(1), ml.neh)
					LabelＤＦ１階ＢＡＬ.Text = VB.Format(mh.SumBalMenseki(1), ml.neh)
					LabelＤＦ１階ＯＨ.Text = VB.Format(mh.SumOHMenseki(1), ml.neh)
					LabelＤＦ１階ポーチ.Text = VB.Format(mh.SumPochMenseki(1), ml.neh)

					LabelＤＦ１階申請床.Text = VB.Format(mh.SumSinseiMenseki(1), ml.neh)
					Label内訳Af1.Text = VB.Format(mh.Af用元床面積(1), ml.neh)
					If mh.TyokuYukaMensekiChk = False Then
						Text内訳Af1.Text = VB.Format(Fix(VB.Val(Label内訳Af1.Text) * 100 + 0.9) / 100, ml.kfa)
						CheckＤＦ床面積.Checked = False
					End If
				End If


				' The index-2 fill runs independently of index 1 and only when SumYukaMenseki(2)
				' is positive.
				If mh.SumYukaMenseki(2) > 0 Then

                    jf(2) = Fix(((mh.SumKoyauraMenseki(2) + mh.SumKoyauraSakujoMenseki(2)) * 100)) / 100
					jc(2) = Fix((mh.SumHukiMenseki(2) * 100)) / 100
                    je(2) = Fix((mh.SumKoryoMenseki(2) * 100)) / 100
					ji(2) = Fix((mh.SumSinseiMenseki(2) * 100 + 0.9)) / 100

					If jf(2) > 0 Then
						If mh.TyokuKoyaMenseki(2) > jf(2) + 0.04 Then mh.TyokuKoyaMenseki(2) = jf(2) + 0.04
						If mh.TyokuKoyaMenseki(2) < jf(2) - 0.04 Then mh.TyokuKoyaMenseki(2) = jf(2) - 0.04
					Else
						mh.TyokuKoyaMenseki(2) = 0
					End If
					If jc(2) > 0 Then
						If mh.TyokuHukiMenseki(2) > jc(2) + 0.04 Then mh.TyokuHukiMenseki(2) = jc(2) + 0.04
						If mh.TyokuHukiMenseki(2) < jc(2) - 0.04 Then mh.TyokuHukiMenseki(2) = jc(2) - 0.04
					Else
						mh.TyokuHukiMenseki(2) = 0
					End If
					If je(2) > 0 Then
						If mh.TyokuKoryoMenseki(2) > je(2) + 0.04 Then mh.TyokuKoryoMenseki(2) = je(2) + 0.04
						If mh.TyokuKoryoMenseki(2) < je(2) - 0.04 Then mh.TyokuKoryoMenseki(2) = je(2) - 0.04
					Else
						mh.TyokuKoryoMenseki(2) = 0
					End If
					If ji(2) > 0 Then
						If mh.TyokuSinseiMenseki(2) > ji(2) + 0.04 Then mh.TyokuSinseiMenseki(2) = ji(2) + 0.04
						If mh.TyokuSinseiMenseki(2) < ji(2) - 0.04 Then mh.TyokuSinseiMenseki(2) = ji(2) - 0.04
					Else
						mh.TyokuSinseiMenseki(2) = 0
					End If

					' TyokuBalMenseki(2) and TyokuOHMenseki(2) are neither clamped nor reset here;
					' the index-2 total below uses them as already stored in mh.
					If mh.TyokuYukaMensekiChk = False Then
						mh.TyokuKoyaMenseki(2) = jf(2)
						mh.TyokuHukiMenseki(2) = jc(2)
						mh.TyokuKoryoMenseki(2) = je(2)
						mh.TyokuSinseiMenseki(2) = ji(2)
					Else
						If mh.TyokuKoyaMenseki(2) <> jf(2) Then Numeric２階小屋裏.BackColor = Color.FromArgb(192, 255, 255)
						If mh.TyokuHukiMenseki(2) <> jc(2) Then Numeric２階吹抜.BackColor = Color.FromArgb(192, 255, 255)
						If mh.TyokuKoryoMenseki(2) <> je(2) Then Numeric２階考無床.BackColor = Color.FromArgb(192, 255, 255)
						If mh.TyokuSinseiMenseki(2) <> ji(2) Then Numeric２階申請床.BackColor = Color.FromArgb(192, 255, 255)
					End If

					' The consideration area joins the index-2 total only when the check is on,
					' mirroring its subtraction from SumSinseiMenseki(2) at the top.
					If mh.YukamensekiKoryoChk Then
						mh.TyokuYukaMenseki(2) = mh.TyokuSinseiMenseki(2) + mh.TyokuKoryoMenseki(2) + mh.TyokuBalMenseki(2) + mh.TyokuKoyaMenseki(2) + mh.TyokuOHMenseki(2) + mh.TyokuHukiMenseki(2)
					Else
                        mh.TyokuYukaMenseki(2) = mh.TyokuSinseiMenseki(2) + mh.TyokuBalMenseki(2) + mh.TyokuKoyaMenseki(2) + mh.TyokuOHMenseki(2) + mh.TyokuHukiMenseki(2)
                    End If

					' As for index 1, the minimums drop to 0, inputs with zero targets are
					' disabled, and the 0.04 windows are applied before the values are set.
					Numeric２階小屋裏.Minimum = 0
					Numeric２階吹抜.Minimum = 0
					Numeric２階考無床.Minimum = 0
					Numeric２階申請床.Minimum = 0

					If jf(2) > 0 Then
					Else
						Numeric２階小屋裏.Enabled = False
					End If
					If jc(2) > 0 Then
					Else
						Numeric２階吹抜.Enabled = False
					End If
					If je(2) > 0 Then
					Else
						Numeric２階考無床.Enabled = False
					End If
					If ji(2) > 0 Then
					Else
						Numeric２階申請床.Enabled = False
					End If

					Numeric２階小屋裏.Minimum = jf(2) - 0.04
					Numeric２階吹抜.Minimum = jc(2) - 0.04
					Numeric２階考無床.Minimum = je(2) - 0.04
					Numeric２階申請床.Minimum = ji(2) - 0.04
					Numeric２階床面積.Maximum = jj(2) + 0.04
					Numeric２階小屋裏.Maximum = jf(2) + 0.04
					Numeric２階吹抜.Maximum = jc(2) + 0.04
					Numeric２階考無床.Maximum = je(2) + 0.04
					Numeric２階申請床.Maximum = ji(2) + 0.04
					' The index-2 total label is built from the direct-entry parts, so it follows
					' edits in the same way as index 1.
					Label２階床面積.Text = VB.Format(mh.TyokuYukaMenseki(2), ml.kfa)
					Numeric２階小屋裏.Value = mh.TyokuKoyaMenseki(2)
					Numeric２階吹抜.Value = mh.TyokuHukiMenseki(2)
					Numeric２階考無床.Value = mh.TyokuKoryoMenseki(2)
					Numeric２階申請床.Value = mh.TyokuSinseiMenseki(2)

					LabelＤＦ２階床面積.Text = VB.Format(mh.SumYukaMensekiB(2), ml.neh)

                    LabelＤＦ２階小屋裏.Text = VB.Format(mh.SumKoyauraMenseki(2) + mh.SumKoyauraSakujoMenseki(2), ml.neh)
					LabelＤＦ２階吹抜.Text = VB.Format(mh.SumHukiMenseki(2), ml.neh)
					LabelＤＦ２階考無床.Text = VB.Format(mh.SumKoryoMenseki(2), ml.neh)

					LabelＤＦ２階申請床.Text = VB.Format(mh.SumSinseiMenseki(2), ml.neh)
					' The second Af box is filled from Af用元床面積(2) with the same round-up and Val
					' parsing used for the first.
					Label内訳Af2.Text = VB.Format(mh.Af用元床面積(2), ml.neh)
					If mh.TyokuYukaMensekiChk = False Then
						Text内訳Af2.Text = VB.Format(Fix(VB.Val(Label内訳Af2.Text) * 100 + 0.9) / 100, ml.kfa)
						CheckＤＦ床面積.Checked = False
					End If

				End If
			ElseIf mh.Kaidate = 2 Then
			End If


	        ' The derived wall amounts are computed only for KeisanHoho 11 with a positive
	        ' JisinRyoku(1), and only while the floor total is nonzero.
	        If mh.KeisanHoho = 11 Then
	            If mh.JisinRyoku(1) > 0 Then
	                ' Af area times JisinRyoku is rounded up to hundredths, e.g. 50.25 * 0.29 =
	                ' 14.5725 becomes Fix(1458.15) / 100 = 14.58; a zero or negative Af area
	                ' leaves the previous JisinjiKabeRyo in place.
	                If mh.Af用床面積(1) > 0 Then mh.JisinjiKabeRyo(1) = Fix(((mh.Af用床面積(1) * mh.JisinRyoku(1)) * 100 + 0.9)) / 100
	                If mh.Kaidate = 0 Then
	                Else
	                    ' The index-2 amount uses JisinRyoku(2) and is skipped when Kaidate is 0.
	                    If mh.Af用床面積(2) > 0 Then mh.JisinjiKabeRyo(2) = Fix(((mh.Af用床面積(2) * mh.JisinRyoku(2)) * 100 + 0.9)) / 100
	                End If
	            End If
	        ElseIf mh.KeisanHoho = 12 Then
	        End If
		End If

		' Clearing the flag marks the end of the recalculation.
		mh.UtiwakeYukaSiyoChk = False

	End Sub
End Class
