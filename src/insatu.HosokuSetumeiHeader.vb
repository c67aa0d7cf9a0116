' Draws a page header onto the given Graphics in millimetres: it first resets the shared margins
' ma.mh.PLeft and ma.mh.PTop from the printable offsets, then draws a composed title line and item
' lines at 8 pt, five large gray copies of one string down the page, and, if page printing is
' ticked, a page number at 10.5 pt. Every position is taken from PLeft and PTop after they are
' reset here, so later drawing that reads those fields gets the values this method leaves. When
' page printing is on, RunningPageNo advances once per call, so each call counts as one printed
' page, in page order.
Option Strict Off
Option Explicit On
Partial Public Class insatu
    Inherits System.Windows.Forms.Form
	
	Private Sub 補足説明見出し描画(ByVal aa As System.Drawing.Graphics)
		Dim ab As System.Drawing.Font
		Dim ac As Single
		Dim ad As System.Drawing.SolidBrush
		
		Dim ae As New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
		ad = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
		
		ac = 9
		ab = New Font(ma.mh.InsatuFont, ac, System.Drawing.FontStyle.Regular)
		Dim af As Single
		Dim ag As Single
		
		Dim ah As New System.Drawing.StringFormat
		
		' With millimetre units, every coordinate below and every MeasureString result is a
		' millimetre value, while font sizes stay in points.
		aa.PageUnit = GraphicsUnit.Millimeter
		
		' Small PrintableOffsetX values pull the left edge in by that amount, e.g. PrintableOffsetX 3 gives 17 mm; anything
		' above 5 uses a fixed 15 mm.
		If PrintableOffsetX <= 5 Then
			ma.mh.PLeft = 20 - PrintableOffsetX
		Else
			ma.mh.PLeft = 15
		End If
		If PrintableOffsetY <= 5 Then
			ma.mh.PTop = 16 - PrintableOffsetY
		Else
			ma.mh.PTop = 11
		End If
		' Centred-bottom page numbering shifts the left margin a further 4 mm left, e.g.
		' PrintableOffsetX 3 then gives 13 mm.
		If Check頁印刷中央下.Checked = True Then
			ma.mh.PLeft -= 4
		End If
		Dim ai As SizeF
		Dim aj As String = ""
		
		aj = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)
		
		' Val of an empty or non-numeric bsv is 0, so that case takes the branch without the bsv
		' prefix.
		If Val(bsv) = System.Convert.ToDouble(0) Then
			btv = ma.ml.nsp & aj & ma.mh.VERSIONSUB & ma.ml.mfo
		Else
			btv = bsv & ma.ml.ΛҺ & aj & ma.mh.VERSIONSUB & ma.ml.mfo
		End If
		
		' Only KeisanHoho 11 and 12 add a suffix, and for 12 a 建物重量選択3Chk value outside 1 to 3
		' adds nothing.
		If ma.mh.KeisanHoho = 11 Then
			If ma.mh.建物重量選択Chk = True Then
				btv = btv & ma.ml.Λһ
			Else
				btv = btv & ma.ml.ΛӘ
			End If
		ElseIf ma.mh.KeisanHoho = 12 Then
			If ma.mh.建物重量選択3Chk = 1 Then
				btv = btv & ma.ml.Λә
			ElseIf ma.mh.建物重量選択3Chk = 2 Then 
				btv = btv & ma.ml.ΛӨ
			ElseIf ma.mh.建物重量選択3Chk = 3 Then 
				btv = btv & ma.ml.Λө
			End If
		End If
		
		ab.Dispose()
		ac = 8
		ab = New Font(ma.mh.InsatuFont, ac, System.Drawing.FontStyle.Regular)
		af = ma.mh.PLeft
		' When YousiBairitu is 1.4, the header lines sit 5 mm lower than in the other layout.
		If YousiBairitu = 1.4 Then
			ag = ma.mh.PTop - 5
		Else
			ag = ma.mh.PTop - 10
		End If
		
		aa.DrawString(btv, ab, System.Drawing.Brushes.Black, af, ag)
		' btv is reused: after the title line it holds Komoku(0), drawn 3 mm lower.
		btv = ma.mh.Komoku(0)
		
		af = ma.mh.PLeft
		If YousiBairitu = 1.4 Then
			ag = ma.mh.PTop - 2
		Else
			ag = ma.mh.PTop - 7
		End If
		aa.DrawString(btv, ab, System.Drawing.Brushes.Black, af, ag)
		' The extra lines appear only when btp is 1, and Komoku(4) moves up into the Komoku(7)
		' slot when Komoku(7) is empty, so no blank row is left.
		If btp = 1 Then
			If ma.mh.Komoku(7) <> "" Then
				btv = ma.ml.sne & ma.mh.Komoku(7)
				af = ma.mh.PLeft
				If YousiBairitu = 1.4 Then
					ag = ma.mh.PTop + 1
				Else
					ag = ma.mh.PTop - 4
				End If
				aa.DrawString(btv, ab, System.Drawing.Brushes.Black, af, ag)
			End If
			
			If ma.mh.Komoku(4) <> "" Then
				btv = ma.ml.snf & ma.mh.Komoku(4)
				
				If ma.mh.Komoku(7) <> "" Then
					If YousiBairitu = 1.4 Then
						ag = ma.mh.PTop + 4
					Else
						ag = ma.mh.PTop - 1
					End If
				Else
					If YousiBairitu = 1.4 Then
						ag = ma.mh.PTop + 1
					Else
						ag = ma.mh.PTop - 4
					End If
				End If
				af = ma.mh.PLeft
				aa.DrawString(btv, ab, System.Drawing.Brushes.Black, af, ag)
			End If
		End If
		
		' Both layouts draw the same pattern: five copies stepped 50 mm apart from PTop+40 to
		' PTop+240, each centred on x 205 mm or 105 mm by subtracting half the measured size, e.g.
		' width 60 gives x 175 in the 1.4 layout.
		If YousiBairitu = 1.4 Then
			
			ac = 72
			ab.Dispose()
			ab = New Font(ma.ml.Ό, ac, System.Drawing.FontStyle.Bold)
			btw = ma.ml.sng
			' The 5000 mm layout width keeps the string on one line, so the measured size matches
			' the drawn text.
			ai = aa.MeasureString(btw, ab, 5000, ah)
			af = 205 - (ai.Width / 2)
			ag = ma.mh.PTop + 40 - (ai.Height / 2)
			aa.DrawString(btw, ab, System.Drawing.Brushes.Gray, af, ag)
			af = 205 - (ai.Width / 2)
			ag = ma.mh.PTop + 90 - (ai.Height / 2)
			aa.DrawString(btw, ab, System.Drawing.Brushes.Gray, af, ag)
			af = 205 - (ai.Width / 2)
			ag = ma.mh.PTop + 140 - (ai.Height / 2)
			aa.DrawString(btw, ab, System.Drawing.Brushes.Gray, af, ag)
			af = 205 - (ai.Width / 2)
			ag = ma.mh.PTop + 190 - (ai.Height / 2)
			aa.DrawString(btw, ab, System.Drawing.Brushes.Gray, af, ag)
			buh = btw
			af = 205 - (ai.Width / 2)
			ag = ma.mh.PTop + 240 - (ai.Height / 2)
			aa.DrawString(btw, ab, System.Drawing.Brushes.Gray, af, ag)
		Else
			ac = 72
			ab.Dispose()
			ab = New Font(ma.ml.Ό, ac, System.Drawing.FontStyle.Bold)
			btw = ma.ml.nsq
			
			ai = aa.MeasureString(btw, ab, 5000, ah)
			af = 105 - (ai.Width / 2)
			ag = ma.mh.PTop + 40 - (ai.Height / 2)
			aa.DrawString(btw, ab, System.Drawing.Brushes.Gray, af, ag)
			
			af = 105 - (ai.Width / 2)
			ag = ma.mh.PTop + 90 - (ai.Height / 2)
			aa.DrawString(btw, ab, System.Drawing.Brushes.Gray, af, ag)
			
			af = 105 - (ai.Width / 2)
			ag = ma.mh.PTop + 140 - (ai.Height / 2)
			aa.DrawString(btw, ab, System.Drawing.Brushes.Gray, af, ag)
			
			buh = btw
			af = 105 - (ai.Width / 2)
			ag = ma.mh.PTop + 190 - (ai.Height / 2)
			aa.DrawString(btw, ab, System.Drawing.Brushes.Gray, af, ag)
			af = 105 - (ai.Width / 2)
			ag = ma.mh.PTop + 240 - (ai.Height / 2)
			aa.DrawString(btw, ab, System.Drawing.Brushes.Gray, af, ag)
			
		End If
		
		ab.Dispose()
		ac = 10.5
		ab = New Font(ma.mh.InsatuFont, ac, System.Drawing.FontStyle.Regular)
		
		If Checkページ印刷.Checked = True Then
			' RunningPageNo persists between pages, so a section start from SectionStartPage only takes effect when it is
			' ahead of the counter.
			If (bpj = 31 And Check平面図.Checked = True) And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
				btv = ma.ml.nsy & SectionStartPage(1)
				RunningPageNo = SectionStartPage(1)
			ElseIf (bpj = 32 And Check金物一覧表.Checked And Check平面図金物.Checked = True) And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then 
				btv = ma.ml.nsy & (SectionStartPage(30) + 1)
				RunningPageNo = SectionStartPage(30) + 1
			ElseIf (bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True) And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then 
				btv = ma.ml.nsy & (SectionStartPage(30) + 1)
				RunningPageNo = SectionStartPage(30) + 1
			Else
				' With Check表紙 ticked, the start-number box is not applied.
				If Check表紙.Checked = True Then
					btv = ma.ml.nsy & RunningPageNo
				Else
					' A start number that is empty, non-numeric or at most zero is ignored; with
					' start 5 and RunningPageNo 1 the page prints 5.
					If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
						btv = ma.ml.nsy & RunningPageNo
					Else
						btv = ma.ml.nsy & RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1
					End If
				End If
			End If
			' The counter advances after every numbered page, whichever branch chose the text, so
			' the next call continues from here.
			RunningPageNo = RunningPageNo + 1
			
			' Centred-bottom numbers centre on PLeft+90 when YousiBairitu is 1 (PLeft+180
			' otherwise) and end at PTop+275, while the other branch right-aligns them to
			' PLeft+175 or PLeft+385 on the header row at PTop-10.
			If Check頁印刷中央下.Checked = True Then
				btv = btv & ma.ml.nsz
				ai = aa.MeasureString(btv, ab, 1000, ah)
				If YousiBairitu = 1 Then
					af = ma.mh.PLeft + 90 - ai.Width / 2
				Else
					af = ma.mh.PLeft + 180 - ai.Width / 2
				End If
				ag = ma.mh.PTop + 275 - ai.Height
				aa.DrawString(btv, ab, System.Drawing.Brushes.Black, af, ag)
			Else
				ai = aa.MeasureString(btv, ab, 1000, ah)
				
				If YousiBairitu = 1 Then
					af = ma.mh.PLeft + 175 - ai.Width
				Else
					af = ma.mh.PLeft + 385 - ai.Width
				End If
				ag = ma.mh.PTop - 10
				aa.DrawString(btv, ab, System.Drawing.Brushes.Black, af, ag)
			End If
			
		End If

		' Only the last font is still open here, because each earlier font was disposed before
		' being replaced.
		ab.Dispose()
		ad.Dispose()
		ae.Dispose()
		ah.Dispose()
	End Sub
End Class
