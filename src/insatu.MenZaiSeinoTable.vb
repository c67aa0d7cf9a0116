' Prints a two-part table onto a Graphics surface: first a title chosen by bpn and centred over a
' 170-unit span, then a ruled grid with header labels. Below the headers it writes values from
' ma.mh.MenZaiSeino. Rows 0–4 of that array fill the left block and rows 5–6 fill the right block.
' In the right block, column 0 is a code that is turned into a label by comparing it with ma.ml
' members. One Font variable is reused: it is disposed and recreated each time the size changes,
' and it is disposed at the end along with the pen and brush.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class insatu
	Inherits System.Windows.Forms.Form
	
	Private Sub DrawMenZaiSeinoTable(ByVal g As System.Drawing.Graphics)
		
		Dim pen As New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
		Dim brush As New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
		Dim fontSize As Single
		Dim fnt As Font
		
		Dim dashes As Single()
		Dim i As Integer
		Dim x, y As Single
		Dim sf As New System.Drawing.StringFormat()
		Dim sz As SizeF
		Dim s As String
		
		fontSize = 9.0#
		fnt = New System.Drawing.Font(ma.mh.InsatuFont, fontSize, System.Drawing.FontStyle.Regular)
		ReDim dashes(4)
		s = ""
		
		fontSize = 12.0#
		' Release the 9-point font before replacing it with the 12-point title font, so only one
		' font object is live at a time.
		fnt.Dispose()
		fnt = New System.Drawing.Font(ma.mh.InsatuFont, fontSize, System.Drawing.FontStyle.Regular)
        ' If bpn is neither 1 nor 2, btv keeps whatever value it held before this call, and that
        ' text is printed as the title.
        If bpn = 1 Then
            btv = ma.ml.Ξϊ()
        End If
        If bpn = 2 Then
            btv = ma.ml.Ξϋ()
        End If
        sz = g.MeasureString(btv, fnt, 1000, sf)
		' Centres the title in a 170-unit span from PLeft. For example, a measured width of 60
		' gives x = PLeft + 55.
		x = ma.mh.PLeft + Math.Round((170 - sz.Width) / 2, 0)
		y = ma.mh.PTop + 2
        g.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
		
		fontSize = 9.0#
		fnt.Dispose()
		fnt = New System.Drawing.Font(ma.mh.InsatuFont, fontSize, System.Drawing.FontStyle.Regular)
		pen.Width = 0.1
		
		' These are Object, so every later addition on them is late-bound under Option Strict Off.
		Dim baseX As Object
		Dim baseY As Object
		' The offset from PrintableOffsetX or PrintableOffsetY is capped at 5. For example, YousiBairitu = 1 with PrintableOffsetX = 3 gives baseX
		' 44, while any PrintableOffsetX above 5 gives 42.
		If YousiBairitu = 1 Then 
			If PrintableOffsetX <= 5 Then
				baseX = 47 - PrintableOffsetX
			Else
				baseX = 42
			End If
			If PrintableOffsetY <= 5 Then
				baseY = 225 - PrintableOffsetY
			Else
				baseY = 220
			End If
		Else
			If PrintableOffsetX <= 5 Then
				baseX = 180 - PrintableOffsetX
			Else
				baseX = 175
			End If
			If PrintableOffsetY <= 5 Then
				baseY = 8 - PrintableOffsetY
			Else
				baseY = 3
			End If
		End If
		'上部線
		baseY = ma.mh.PTop - 2
		' baseY has just been replaced by PTop - 2, so the Y values picked in the branches above
		' never reach the drawing. Seven rules spaced 5 units apart span 30 units and form six
		' rows.
		For i = 0 To 6
			' Calls, by name, the Graphics method named by ma.ml.lmu(), passing the pen and two
			' end points.
			CallByName(g, ma.ml.lmu(), CallType.Method, pen, baseX, baseY + i * 5, baseX + 200, baseY + i * 5)
		Next 
		'内側上部縦線
		CallByName(g, ma.ml.lmu(), CallType.Method, pen, baseX, baseY, baseX, baseY + 30)
		' The vertical rules sit at offsets 0, 15, 75, 100, 115, 175 and 200. Each half, 0–100 and
		' 100–200, has a 15-wide label column, a 60-wide name column and a 25-wide value column.
		CallByName(g, ma.ml.lmu(), CallType.Method, pen, baseX + 15, baseY, baseX + 15, baseY + 30)
		CallByName(g, ma.ml.lmu(), CallType.Method, pen, baseX + 75, baseY, baseX + 75, baseY + 30)
		CallByName(g, ma.ml.lmu(), CallType.Method, pen, baseX + 100, baseY, baseX + 100, baseY + 30)
		CallByName(g, ma.ml.lmu(), CallType.Method, pen, baseX + 115, baseY, baseX + 115, baseY + 30)
		CallByName(g, ma.ml.lmu(), CallType.Method, pen, baseX + 175, baseY, baseX + 175, baseY + 30)
		CallByName(g, ma.ml.lmu(), CallType.Method, pen, baseX + 200, baseY, baseX + 200, baseY + 30)
		'上部文字
		For i = 0 To 5
			If i = 0 Then
                btv = ma.ml.lxh()
			End If
			If i = 1 Then
                btv = ma.ml.liy()
			End If
			If i = 2 Then
                btv = ma.ml.liw()
			End If
			If i = 3 Then
                btv = ma.ml.liu()
			End If
			If i = 4 Then
                btv = ma.ml.lis()
			End If
			If i = 5 Then
                btv = ma.ml.liq()
			End If
			sz = g.MeasureString(btv, fnt, 2000, sf)
			' Text is centred in the 15-wide label column and vertically centred on baseY + 3 +
			' 5i. For example, i = 2 with a height of 4 gives y = baseY + 11. Math.Round uses
			' banker's rounding, so a half of 2.5 rounds to 2.
			x = baseX + 7.5 - Math.Round(sz.Width / 2, 0)
			y = baseY + 3 + i * 5 - Math.Round(sz.Height / 2, 0)
			g.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
			
		Next 
		' The right block has only three rows: a header, then array rows 5 and 6.
		For i = 0 To 2
			If i = 0 Then
                btv = ma.ml.lxh()
			End If
			If i = 1 Then
                btv = ma.ml.lio()
			End If
			If i = 2 Then
                btv = ma.ml.lim()
			End If
			
			sz = g.MeasureString(btv, fnt, 2000, sf)
			x = baseX + 107.5 - Math.Round(sz.Width / 2, 0)
			y = baseY + 3 + i * 5 - Math.Round(sz.Height / 2, 0)
			g.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
		Next 
		'部屋名
		For i = 0 To 5
			If i = 0 Then
                btv = ma.ml.ΞΤ()
			End If
			If i = 1 Then
				btv = CStr(ma.mh.MenZaiSeino(0, 0))
			End If
			If i = 2 Then
				btv = CStr(ma.mh.MenZaiSeino(1, 0))
			End If
			If i = 3 Then
				btv = CStr(ma.mh.MenZaiSeino(2, 0))
			End If
			If i = 4 Then
				btv = CStr(ma.mh.MenZaiSeino(3, 0))
			End If
			If i = 5 Then
				btv = CStr(ma.mh.MenZaiSeino(4, 0))
			End If
			sz = g.MeasureString(btv, fnt, 2000, sf)
			' Names are left-aligned 3 units inside the name column instead of centred.
			x = baseX + 18
			y = baseY + 3 + i * 5 - Math.Round(sz.Height / 2, 0)
			g.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
			
		Next 
		For i = 0 To 2
			If i = 0 Then
                btv = ma.ml.ΞΤ()
			End If
			If i = 1 Then
				' If no type matches, the cell stays blank.
				btv = ""
				' Each If is checked separately, so when more than one ma.ml value equals the
				' code, the last match decides the label.
				If ma.mh.MenZaiSeino(5, 0) = ma.ml.з() Then
                    btv = ma.ml.Ξθ()
				End If
				If ma.mh.MenZaiSeino(5, 0) = ma.ml.и() Then
                    btv = ma.ml.Ξι()
				End If
				If ma.mh.MenZaiSeino(5, 0) = ma.ml.й() Then
                    btv = ma.ml.Ξκ()
				End If
				If ma.mh.MenZaiSeino(5, 0) = ma.ml.Ќ Then
                    btv = ma.ml.Ξλ()
				End If
				If ma.mh.MenZaiSeino(5, 0) = ma.ml.Њ Then
                    btv = ma.ml.Ξμ()
				End If
				If ma.mh.MenZaiSeino(5, 0) = ma.ml.Ј Then
                    btv = ma.ml.Ξν()
				End If
			End If
			If i = 2 Then
				btv = ""
				If ma.mh.MenZaiSeino(6, 0) = ma.ml.з() Then
                    btv = ma.ml.Ξθ()
				End If
				If ma.mh.MenZaiSeino(6, 0) = ma.ml.и() Then
                    btv = ma.ml.Ξι()
				End If
				If ma.mh.MenZaiSeino(6, 0) = ma.ml.й() Then
                    btv = ma.ml.Ξκ()
				End If
				If ma.mh.MenZaiSeino(6, 0) = ma.ml.Ќ Then
                    btv = ma.ml.Ξλ()
				End If
				If ma.mh.MenZaiSeino(6, 0) = ma.ml.Њ Then
                    btv = ma.ml.Ξμ()
				End If
				If ma.mh.MenZaiSeino(6, 0) = ma.ml.Ј Then
                    btv = ma.ml.Ξν()
				End If
				
			End If
			sz = g.MeasureString(btv, fnt, 2000, sf)
			x = baseX + 118
			y = baseY + 3 + i * 5 - Math.Round(sz.Height / 2, 0)
			g.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
		Next 
		'備考
		For i = 0 To 5
			If i = 0 Then
                btv = ma.ml.Ξό()
			End If
			If i = 1 Then
				' Column 1 is formatted with the ma.ml.kfa pattern only when the row's column 0
				' text is non-empty. A blank name therefore leaves its value cell blank even when
				' a value is stored.
				s = CStr(ma.mh.MenZaiSeino(0, 0))
				If s = "" Then
					btv = ""
				Else
					btv = Format(ma.mh.MenZaiSeino(0, 1), ma.ml.kfa)
				End If
			End If
			If i = 2 Then
				s = CStr(ma.mh.MenZaiSeino(1, 0))
				If s = "" Then
					btv = ""
				Else
					btv = Format(ma.mh.MenZaiSeino(1, 1), ma.ml.kfa)
				End If
			End If
			If i = 3 Then
				s = CStr(ma.mh.MenZaiSeino(2, 0))
				If s = "" Then
					btv = ""
				Else
					btv = Format(ma.mh.MenZaiSeino(2, 1), ma.ml.kfa)
				End If
			End If
			If i = 4 Then
				s = CStr(ma.mh.MenZaiSeino(3, 0))
				If s = "" Then
					btv = ""
				Else
					btv = Format(ma.mh.MenZaiSeino(3, 1), ma.ml.kfa)
				End If
			End If
			If i = 5 Then
				s = CStr(ma.mh.MenZaiSeino(4, 0))
				If s = "" Then
					btv = ""
				Else
					btv = Format(ma.mh.MenZaiSeino(4, 1), ma.ml.kfa)
				End If
			End If
			sz = g.MeasureString(btv, fnt, 3000, sf)
			' 87.5 is the midpoint of the value column between offsets 75 and 100.
			x = baseX + 87.5 - Math.Round(sz.Width / 2, 0)
			y = baseY + 3 + i * 5 - Math.Round(sz.Height / 2, 0)
			g.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
		Next 
		For i = 0 To 2
			If i = 0 Then
                btv = ma.ml.Ξό()
			End If
			If i = 1 Then
				s = CStr(ma.mh.MenZaiSeino(5, 0))
				If s = "" Then
					btv = ""
				Else
					btv = Format(ma.mh.MenZaiSeino(5, 1), ma.ml.kfa)
				End If
			End If
			
			If i = 2 Then
				s = CStr(ma.mh.MenZaiSeino(6, 0))
				If s = "" Then
					btv = ""
				Else
					btv = Format(ma.mh.MenZaiSeino(6, 1), ma.ml.kfa)
				End If
			End If
			sz = g.MeasureString(btv, fnt, 3000, sf)
			' 187.5 is the midpoint of the right value column between offsets 175 and 200.
			x = baseX + 187.5 - Math.Round(sz.Width / 2, 0)
			y = baseY + 3 + i * 5 - Math.Round(sz.Height / 2, 0)
			g.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
		Next 
		' These three objects are created in this method and released here. The Graphics object
		' belongs to the caller and is left open.
		fnt.Dispose()
		pen.Dispose()
		brush.Dispose()
	End Sub
	
	Private Sub bvb(ByVal g As System.Drawing.Graphics)
	End Sub
	
	
End Class
