' Draws a two-column table of area figures onto a Graphics in millimetre units: a title chosen by
' bpk and bpn, then a grid 90 mm wide that starts 195 mm below ma.mh.PTop. Each row pairs two
' labels from ma.ml with an optional mark and a formatted value read from a text box on maincad.
' With bpk 1, records in ma.mh.MensekiData decide which rows get a value, and the CadData scan
' decides whether an extra row appears. With bpk 2, a shorter grid of length rows is drawn. The
' running row position bqx and the text holder btv are not local, so this method overwrites them
' on every call.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class insatu
	Inherits System.Windows.Forms.Form
	
	Private Sub 床面積算定表描画(ByVal gr As Graphics)
		' Each flag becomes True when at least one MensekiData record for the current bpn has
		' category 1 (floor), 2 (balcony), 3 (attic) or 4 (roof) in column 7, and that decides
		' whether the matching row shows its mark and value.
		Dim hasFloor, hasBalcony, hasAttic, hasRoof As Boolean
		Dim workA(1) As Object
		Dim workB(1) As Object
		

		Dim p As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))

		Dim br2 As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

		Dim asize As Single
		asize = 9
		Dim font1 As New Font(ma.mh.InsatuFont, asize, FontStyle.Regular)

		Dim sf As New StringFormat()
		Dim textSize As SizeF

		Dim point1(2) As Point
		point1(0) = New Point(-3000, -3000)
		point1(1) = New Point(-1000, -3000)
		point1(2) = New Point(-2500, -500)
		Dim pagePoints() As Point = point1
		Dim sngScaX(4) As Single
		Dim ii As Integer = 0, jj As Integer = 0
		Dim vv As Boolean = False
		Dim flagsL(3) As Boolean
		Dim flagsM(3) As Boolean
		Dim s As String = "", t As String = ""
		hasFloor = False
		hasBalcony = False
		hasAttic = False
		hasRoof = False
		' Every coordinate, font placement and pen width below is in millimetres because of this
		' setting, so p.Width = 0.2 later means a 0.2 mm line.
		gr.PageUnit = GraphicsUnit.Millimeter
		' The title is drawn at 12 points; the font is switched back to 9 points before the table
		' is drawn.
		asize = 12


		font1 = New Font(ma.mh.InsatuFont, asize, FontStyle.Regular)

		' The title text depends on bpk and bpn; combinations not listed here leave btv holding
		' whatever value it already had.
		If bpk = 1 And bpn = 1 Then
			btv = ma.ml.nsr
		ElseIf bpk = 1 And bpn = 2 Then
			btv = ma.ml.nss
			' The scan stops at the first CadData line whose column 0 is 10, column 8 is 1, column
			' 15 is 1 and column 9 is a group number from 1 to Kaku4Count. vv then allows the ΛҸ
			' row further down.
			For jj = 1 To ma.mh.Kaku4Count
				For ii = 1 To ma.mh.LineCount
					If ma.mh.CadData(ii, 9) = jj And ma.mh.CadData(ii, 0) = 10 And ma.mh.CadData(ii, 8) = 1 AndAlso ma.mh.CadData(ii, 15) = 1 Then
						vv = True
						Exit For
					End If
				Next
				If vv = True Then Exit For
			Next

		ElseIf bpk = 1 And bpn = 4 Then
			btv = ma.ml.nsu
			' The same scan as for bpn 2, except that it requires column 8 to be 2 instead of 1.
			For jj = 1 To ma.mh.Kaku4Count
				For ii = 1 To ma.mh.LineCount
					If ma.mh.CadData(ii, 9) = jj And ma.mh.CadData(ii, 0) = 10 And ma.mh.CadData(ii, 8) = 2 AndAlso ma.mh.CadData(ii, 15) = 1 Then
						vv = True
						Exit For
					End If
				Next
				If vv = True Then Exit For
			Next
		ElseIf bpk = 2 And bpn = 1 Then
			btv = ma.ml.nsv
		ElseIf bpk = 2 And bpn = 2 Then
			btv = ma.ml.nsw
		End If

		textSize = gr.MeasureString(btv, font1, 1000, sf)


		Dim pointxa As Single
		' Centres the title in a 170 mm band starting at PLeft; for example, a title 50 mm wide
		' starts at PLeft + 60.
		pointxa = ma.mh.PLeft + ((170 - textSize.Width) / 2)
		Dim pointya As Single
		pointya = ma.mh.PTop + 2

		gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)


		asize = 9
		font1 = New Font(ma.mh.InsatuFont, asize, FontStyle.Regular)

		p.Width = 0.2

		' The table moves 1 mm left per PrintableOffsetX step and stops at 45. For example, PrintableOffsetX 0 gives 50, PrintableOffsetX
		' 3 gives 47 and PrintableOffsetX 8 gives 45.
		Dim tableLeft As Object
		If PrintableOffsetX <= 5 Then
			tableLeft = 50 - PrintableOffsetX
		Else
			tableLeft = 45
		End If
		Dim tableTop As Object
		' The grid's first horizontal line sits 6 mm below this value, so rows occupy tableTop + 6
		' and below.
		tableTop = ma.mh.PTop + 195

		If bpk = 1 Then


			' Only records whose column 0 equals bpn count; Val turns non-numeric cells into 0, so
			' they never match a category from 1 to 4.
			If ma.mh.MensekiCount > 0 Then
				For ii = 0 To ma.mh.MensekiCount - 1
					If Val(ma.mh.MensekiData(ii, 0)) = bpn Then
						If Val(ma.mh.MensekiData(ii, 7)) = 1 Then
							hasFloor = True
						ElseIf Val(ma.mh.MensekiData(ii, 7)) = 2 Then
							hasBalcony = True
						ElseIf Val(ma.mh.MensekiData(ii, 7)) = 3 Then
							hasAttic = True
						ElseIf Val(ma.mh.MensekiData(ii, 7)) = 4 Then
							hasRoof = True
						End If
					End If
				Next
			End If
			For ii = 1 To 10
				CallByName(gr, ma.ml.lmu, CallType.Method, p, tableLeft, tableTop + ii * 6, tableLeft + 90, tableTop + ii * 6)
			Next
			' The three vertical lines at offsets 0, 32 and 90 split the grid into a 32 mm label
			' column and a 58 mm description and value column.
			CallByName(gr, ma.ml.lmu, CallType.Method, p, tableLeft, tableTop + 6, tableLeft, tableTop + 60)
			CallByName(gr, ma.ml.lmu, CallType.Method, p, tableLeft + 32, tableTop + 6, tableLeft + 32, tableTop + 60)
			CallByName(gr, ma.ml.lmu, CallType.Method, p, tableLeft + 90, tableTop + 6, tableLeft + 90, tableTop + 60)
			' bqx is the vertical centre of the current row. Starting 3 mm above the first line
			' means each +6 step lands midway between two grid lines, so the first row's centre is
			' tableTop + 9.
			bqx = tableTop + 3


			' For bpn 4 the floor row is left out, so the next row drawn (roof) moves up into the
			' first cell.
			If bpk = 1 And bpn = 4 Then
			Else
				bqx = bqx + 6
				btv = ma.ml.nrn
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				' First-column labels start 5 mm inside the left border, and second-column labels
				' start 5 mm right of the divider at +32. Subtracting half the measured height
				' centres the text vertically on bqx.
				pointxa = tableLeft + 5
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

				btv = ma.ml.nro
				textSize = gr.MeasureString(btv, font1, 1000, sf)

				pointxa = tableLeft + 37
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

				If hasFloor = True Then
					btv = ma.ml.nrp
					textSize = gr.MeasureString(btv, font1, 1000, sf)

					' The ma.ml.nrp mark is placed at +92, 2 mm outside the right border of the
					' grid.
					pointxa = tableLeft + 92
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					' Which floor-area box is printed depends on Kaidate and bpn. Kaidate 0 always
					' uses box 1. Kaidate 1 uses box 2 for bpn 1 and box 1 for bpn 2. Any other
					' combination prints the mark but no value.
					If ma.mh.Kaidate = 0 Then
						btv = Format(Val(maincad.Text床面積1.Text), ma.ml.kfa) & ma.ml.nuy
						textSize = gr.MeasureString(btv, font1, 1000, sf)

						' Values are right-aligned so they end 1 mm inside the right border. For
						' example, a value 12 mm wide starts at tableLeft + 77.
						pointxa = tableLeft + 89 - textSize.Width
						pointya = bqx - (textSize.Height / 2)
						gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					ElseIf ma.mh.Kaidate = 1 Then
						If bpn = 1 Then
							btv = Format(Val(maincad.Text床面積2.Text), ma.ml.kfa) & ma.ml.nuy
							textSize = gr.MeasureString(btv, font1, 1000, sf)

							pointxa = tableLeft + 89 - textSize.Width
							pointya = bqx - (textSize.Height / 2)
							gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
						ElseIf bpn = 2 Then
							btv = Format(Val(maincad.Text床面積1.Text), ma.ml.kfa) & ma.ml.nuy
							textSize = gr.MeasureString(btv, font1, 1000, sf)

							pointxa = tableLeft + 89 - textSize.Width
							pointya = bqx - (textSize.Height / 2)
							gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
						End If
					End If
				End If
			End If

			' These rows (roof, balcony, attic and those after them) appear only when bpn is
			' greater than 1. With bpn 1, the table ends after the floor row and the nrw row.
			If bpk = 1 And bpn > 1 Then


				bqx = bqx + 6
				btv = ma.ml.nrq
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				pointxa = tableLeft + 5
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

				btv = ma.ml.nrr
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				pointxa = tableLeft + 37
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

				If hasRoof = True Then
					btv = ma.ml.nrp
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 92
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

					' Roof values come from box 01 for bpn 4 and box 02 for bpn 2. For any other
					' bpn, only the mark is drawn.
					If bpn = 4 Then
						btv = Format(Val(maincad.Text屋根面積01.Text), ma.ml.kfa) & ma.ml.nuy
						textSize = gr.MeasureString(btv, font1, 1000, sf)
						pointxa = tableLeft + 89 - textSize.Width
						pointya = bqx - (textSize.Height / 2)
						gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					ElseIf bpn = 2 Then
						btv = Format(Val(maincad.Text屋根面積02.Text), ma.ml.kfa) & ma.ml.nuy
						textSize = gr.MeasureString(btv, font1, 1000, sf)
						pointxa = tableLeft + 89 - textSize.Width
						pointya = bqx - (textSize.Height / 2)
						gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					End If
				End If


				' For bpn 4, the balcony row is skipped, and because bqx is not advanced the attic
				' row takes its cell.
				If bpk = 1 And bpn = 4 Then
				Else

					bqx = bqx + 6
					btv = ma.ml.nrs
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 5
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					btv = ma.ml.Λҳ
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 37
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					If hasBalcony = True Then
						btv = ma.ml.nrp
						textSize = gr.MeasureString(btv, font1, 1000, sf)
						pointxa = tableLeft + 92
						pointya = bqx - (textSize.Height / 2)
						gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

						btv = Format(Val(maincad.Textバル面積1.Text), ma.ml.kfa) & ma.ml.nuy
						textSize = gr.MeasureString(btv, font1, 1000, sf)
						pointxa = tableLeft + 89 - textSize.Width
						pointya = bqx - (textSize.Height / 2)
						gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

					End If
				End If


				bqx = bqx + 6
				btv = ma.ml.nru
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				pointxa = tableLeft + 5
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
				btv = ma.ml.nrv
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				pointxa = tableLeft + 37
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)


				' Both bpn 4 and bpn 2 print the same attic box, Text小屋裏面積1.
				If hasAttic = True Then
					btv = ma.ml.nrp
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 92
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					If bpn = 4 Then
						btv = Format(Val(maincad.Text小屋裏面積1.Text), ma.ml.kfa) & ma.ml.nuy
						textSize = gr.MeasureString(btv, font1, 1000, sf)
						pointxa = tableLeft + 89 - textSize.Width
						pointya = bqx - (textSize.Height / 2)
						gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					ElseIf bpn = 2 Then
						btv = Format(Val(maincad.Text小屋裏面積1.Text), ma.ml.kfa) & ma.ml.nuy
						textSize = gr.MeasureString(btv, font1, 1000, sf)
						pointxa = tableLeft + 89 - textSize.Width
						pointya = bqx - (textSize.Height / 2)
						gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					End If
				End If

			End If


			' Like the floor and balcony rows, this row is left out for bpn 4.
			If bpk = 1 And bpn = 4 Then
			Else

				bqx = bqx + 6
				btv = ma.ml.nrw
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				pointxa = tableLeft + 5
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
				btv = ma.ml.nrx
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				pointxa = tableLeft + 37
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
			End If

			' Rows after this point are appended only when bpn is greater than 1. Each one
			' advances bqx by 6 before it is drawn, so skipped rows leave no gaps.
			If bpn > 1 Then
				If bpk = 1 Then
					bqx = bqx + 6
					btv = ma.ml.nry
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 5
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					btv = ma.ml.nrz
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 37
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
				End If


				' This row needs both a matching CadData line found by the earlier scan and a
				' positive TaiyoPmenseki. vv can only be True when bpk is 1 and bpn is 2 or 4.
				If vv = True And ma.mh.TaiyoPmenseki > 0 Then
					bqx = bqx + 6
					btv = ma.ml.ΛҸ
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 5
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					btv = ma.ml.nsb
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 37
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
				End If


				If bpk = 1 And bpn = 4 Then
				Else
					bqx = bqx + 6
					btv = ma.ml.nsc
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 5
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					btv = ma.ml.nsd
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 37
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
				End If


				bqx = bqx + 6
				btv = ma.ml.nse
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				pointxa = tableLeft + 5
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
				btv = ma.ml.nsf
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				pointxa = tableLeft + 37
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

				' When no category flag is set for this bpn, one more row is added that carries
				' only the ma.ml.nsg text in the second column.
				If hasFloor = False And hasBalcony = False And hasAttic = False And hasRoof = False Then

					bqx = bqx + 6
					btv = ma.ml.nsg
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 37
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

				End If
			End If

		ElseIf bpk = 2 Then
			' The bpk 2 grid has eight horizontal lines, from tableTop + 6 to tableTop + 48 (seven
			' cells), with the same column dividers as the bpk 1 grid.
			For ii = 1 To 8
				CallByName(gr, ma.ml.lmu, CallType.Method, p, tableLeft, tableTop + ii * 6, tableLeft + 90, tableTop + ii * 6)
			Next
			CallByName(gr, ma.ml.lmu, CallType.Method, p, tableLeft, tableTop + 6, tableLeft, tableTop + 48)
			CallByName(gr, ma.ml.lmu, CallType.Method, p, tableLeft + 32, tableTop + 6, tableLeft + 32, tableTop + 48)
			CallByName(gr, ma.ml.lmu, CallType.Method, p, tableLeft + 90, tableTop + 6, tableLeft + 90, tableTop + 48)
			' The first row's centre is again tableTop + 9. In this branch, the rows after the
			' first three advance bqx after they are drawn, not before.
			bqx = tableTop + 3
			bqx = bqx + 6
			btv = ma.ml.nrn
			textSize = gr.MeasureString(btv, font1, 1000, sf)
			pointxa = tableLeft + 5
			pointya = bqx - (textSize.Height / 2)
			gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

			btv = ma.ml.nsh
			textSize = gr.MeasureString(btv, font1, 1000, sf)
			pointxa = tableLeft + 37
			pointya = bqx - (textSize.Height / 2)
			gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

			' Outer-wall length follows the same Kaidate and bpn box choice as the floor area: box
			' 2 only for Kaidate 1 with bpn 1.
			If ma.mh.Kaidate = 0 Then
				btv = Format(Val(maincad.Text外壁長1.Text), ma.ml.kfa) & ma.ml.nuy
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				pointxa = tableLeft + 89 - textSize.Width
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
			ElseIf ma.mh.Kaidate = 1 Then
				If bpn = 1 Then
					btv = Format(Val(maincad.Text外壁長2.Text), ma.ml.kfa) & ma.ml.nuy
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 89 - textSize.Width
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
				ElseIf bpn = 2 Then
					btv = Format(Val(maincad.Text外壁長1.Text), ma.ml.kfa) & ma.ml.nuy
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 89 - textSize.Width
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
				End If
			End If

			bqx = bqx + 6
			btv = ma.ml.nrs
			textSize = gr.MeasureString(btv, font1, 1000, sf)
			pointxa = tableLeft + 5
			pointya = bqx - (textSize.Height / 2)
			gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
			btv = ma.ml.nsi
			textSize = gr.MeasureString(btv, font1, 1000, sf)
			pointxa = tableLeft + 37
			pointya = bqx - (textSize.Height / 2)
			gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
			' Inner-wall length uses the same box choice: box 1 for Kaidate 0 or bpn 2, and box 2
			' for Kaidate 1 with bpn 1.
			If ma.mh.Kaidate = 0 Then
				btv = Format(Val(maincad.Text内壁長1.Text), ma.ml.kfa) & ma.ml.nuy
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				pointxa = tableLeft + 89 - textSize.Width
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
			ElseIf ma.mh.Kaidate = 1 Then
				If bpn = 1 Then
					btv = Format(Val(maincad.Text内壁長2.Text), ma.ml.kfa) & ma.ml.nuy
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 89 - textSize.Width
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
				ElseIf bpn = 2 Then
					btv = Format(Val(maincad.Text内壁長1.Text), ma.ml.kfa) & ma.ml.nuy
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 89 - textSize.Width
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
				End If
			End If

			bqx = bqx + 6
			btv = ma.ml.nrw
			textSize = gr.MeasureString(btv, font1, 1000, sf)
			pointxa = tableLeft + 5
			pointya = bqx - (textSize.Height / 2)
			gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
			btv = ma.ml.nrx
			textSize = gr.MeasureString(btv, font1, 1000, sf)
			pointxa = tableLeft + 37
			pointya = bqx - (textSize.Height / 2)
			gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

			' For bpn greater than 1, bqx is advanced once here. The optional rows that follow
			' each add their own 6 mm after drawing, so the nsc row always lands on the next free
			' cell.
			If bpn > 1 Then
				bqx = bqx + 6
				If bpk = 1 Then
					btv = ma.ml.nry
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 5
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					btv = ma.ml.nrz
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 37
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					bqx = bqx + 6
				End If


				' Here the row is drawn at the current bqx and bqx is advanced afterwards, which
				' is the opposite order to the bpk 1 branch.
				If vv = True And ma.mh.TaiyoPmenseki > 0 Then
					btv = ma.ml.ΛҸ
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 5
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					btv = ma.ml.nsb
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 37
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					bqx = bqx + 6
				End If

				' This row and the nse row below are drawn whatever the flags are, so they always
				' fill the last two rows used for bpn greater than 1.
				btv = ma.ml.nsc
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				pointxa = tableLeft + 5
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
				btv = ma.ml.nsd
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				pointxa = tableLeft + 37
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

				bqx = bqx + 6
				btv = ma.ml.nse
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				pointxa = tableLeft + 5
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
				btv = ma.ml.nsf
				textSize = gr.MeasureString(btv, font1, 1000, sf)
				pointxa = tableLeft + 37
				pointya = bqx - (textSize.Height / 2)
				gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

			Else

				' For bpn of 1 or less, the foundation rows appear only when the maincad check box
				' is ticked; otherwise the table ends after the nrw row.
				If maincad.Check布基礎概算.Checked = True Then
					' Jumping 12 mm leaves one empty cell between the nrw row and the foundation
					' rows.
					bqx = bqx + 12
					btv = ma.ml.nsj
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 5
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					btv = ma.ml.nsk
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 37
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

					bqx = bqx + 6
					btv = ma.ml.nsl
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 5
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					btv = ma.ml.nsm
					textSize = gr.MeasureString(btv, font1, 1000, sf)
					pointxa = tableLeft + 37
					pointya = bqx - (textSize.Height / 2)
					gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)

					' A third foundation row is added only when Kaidate is greater than 0.
					If ma.mh.Kaidate > 0 Then
						bqx = bqx + 6
						btv = ma.ml.nsn
						textSize = gr.MeasureString(btv, font1, 1000, sf)
						pointxa = tableLeft + 5
						pointya = bqx - (textSize.Height / 2)
						gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
						btv = ma.ml.nso
						textSize = gr.MeasureString(btv, font1, 1000, sf)
						pointxa = tableLeft + 37
						pointya = bqx - (textSize.Height / 2)
						gr.DrawString(btv, font1, Brushes.Black, pointxa, pointya)
					End If
				End If
			End If

		End If
	End Sub
End Class
