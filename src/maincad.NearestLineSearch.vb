' Finds which stored line on the current floor (mh.Kaisu) passes close to the clicked point
' (ClickX, ClickY) and reports its row, moving the click onto that line for work styles 20 and
' 124. FindBunkatuLineByHutanMode and FindNearestWorkLine copy candidate lines into the shared imz
' table as rows of floor, X1, Y1, X2, Y2. They then test each row against a circle around the
' click that grows by 10 up to mh.Gosa, and record the hit in mh.WWorkLine. PickNearestDxfLine
' runs the same test on the per-floor DXF arrays at the single radius mh.Gosa and records the row
' in PickedCadRow.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class maincad
	Inherits System.Windows.Forms.Form
#Region "MC壁芯算出(1822)"
	'----- ADD 2005.07 -----
	''' <summary>
	''' Searches the lines of the current floor for one passing near the point (ClickX, ClickY), picking
	''' the lines by the mode in mh.HasiraHutanChk.
	''' </summary>
	Private Sub FindBunkatuLineByHutanMode()
		Dim j2, m, Execpt, EpsilonX, LenA, LenB, LenC, LenD, LenE, LenF, LenG As Double
		Dim i, j As Integer
		Dim CenX, CenY, CenZ, CenX1, CenY1, CenZ1, Rad, RadS, checkL, Rad0 As Double
		Dim PX, PY, PZ, WX As Double
		Dim SCH As Double
		Dim WPX(), WPY(), Sup() As Object
		Dim CrossCount As Integer
		'----- ADD 2005.07 -----
		Dim cstart(2), cend(2), wrad As Double

		Rad0 = 0
		CenX = 0 : CenY = 0 : CenZ = 0 : RadS = 0
		CenX1 = 0 : CenY1 = 0 : CenZ1 = 0
		Rad = 0
		SCH = 0
		PX = 0 : PY = 0 : PZ = 0
		CrossCount = 0
		' WPX and WPY hold the two points where the search circle crosses the line, and Sup holds
		' the five values of one imz row.
		ReDim WPX(1), WPY(1), Sup(4)

		'2006/04/23
		mh.WWorkLine = 0

		'----- ADD 2005.06 -----
		Execpt = 0.000001

		'----- ADD 2005.07 -----
		CenX = ClickX
		CenY = ClickY

		'----- ADD 2005.11.11 -----
		If mh.HasiraHutanChk = 1 Then
			' In modes 1 and 2 every BunkatuData row gets an imz row, and rows that don't match
			' are zeroed, so imz row j stays aligned with BunkatuData row j and CrossCount ends
			' equal to BunkatuCount. A zeroed row has floor 0, so it fails the mh.Kaisu test below
			' unless Kaisu is 0.
			If mh.BunkatuCount > 0 Then
				For j = 0 To mh.BunkatuCount - 1
					If mh.BunkatuData(j, 7) = 1 Then
						For i = 0 To 4
							imz(CrossCount, i) = mh.BunkatuData(j, i)
						Next
					Else
						For i = 0 To 4
							imz(CrossCount, i) = 0
						Next
					End If
					CrossCount = CrossCount + 1
				Next
			End If
		ElseIf mh.HasiraHutanChk = 2 Then
			If mh.BunkatuCount > 0 Then
				For j = 0 To mh.BunkatuCount - 1
					If mh.BunkatuData(j, 7) = 2 Then
						For i = 0 To 4
							imz(CrossCount, i) = mh.BunkatuData(j, i)
						Next
					Else
						For i = 0 To 4
							imz(CrossCount, i) = 0
						Next
					End If
					CrossCount = CrossCount + 1
				Next
			End If
		ElseIf mh.HasiraHutanChk = 3 Then
			' Mode 3 skips the line search and goes to PickClosedShapeByRay, unless the work style is 18.
			GoTo CHK001
		End If

		' A HasiraHutanChk other than 1, 2 or 3, or a BunkatuCount of 0, leaves CrossCount at 0,
		' so the method returns with WWorkLine still 0.
		If CrossCount = 0 Then Exit Sub
		i = 0
		' Each radius scans all lines, so the first hit comes from the smallest radius a line
		' falls within. When mh.Gosa is under 10 the loop body never runs.
		For wrad = 10 To mh.Gosa Step 10

			'外周のチェック

			For j = 0 To CrossCount - 1
				Sup(0) = imz(j, 0)
				Sup(1) = imz(j, 1)
				Sup(2) = imz(j, 2)
				Sup(3) = imz(j, 3)
				Sup(4) = imz(j, 4)

				If Sup(0) = mh.Kaisu Then
					' 直線の始点、終点座標取得(その1)

					cstart(0) = Sup(1)  '--- X1
					cstart(1) = Sup(2)  '--- Y1
					cend(0) = Sup(3)  '--- X2
					cend(1) = Sup(4)  '--- Y2

					' LenA and LenB are the line's direction, LenC its squared length, LenD and
					' LenE the click relative to the start point, LenF their cross product
					' (perpendicular distance times length) and LenG their dot product (projection
					' times length).
					LenA = cend(0) - cstart(0)
					LenB = cend(1) - cstart(1)
					LenC = LenA ^ 2 + LenB ^ 2
					LenD = CenX - cstart(0)
					LenE = CenY - cstart(1)
					LenF = LenA * LenE - LenB * LenD
					LenG = LenA * LenD + LenB * LenE
					'=============================
					'C = (x2 - x1)^2 + (y2 - y1)^2
					't = ((xo - x1) * (x2 - x1) + (yo - y1) * (y2 - y1)) / ((x2 - x1)^2 + (y2 - y1)^2)
					'Xm = xo - x1 - t * (x2 - x1)
					'Ym = yo - y1 - t * (y2 - y1)
					'U = Xm * (y2 - y1) - Ym * (x2 - x1)
					'Radm = Xm^2 + Ym^2 - r^2
					'F = C * U^2 + Radm * (y2 - y1)^2
					'=============================
					RadS = wrad ^ 2 * LenC - LenF ^ 2
					' RadS equals LenC times (wrad² minus the squared perpendicular distance), so
					' it is positive only when the infinite line passes closer than wrad. A
					' zero-length line gives LenC = LenF = 0 and is skipped, so the later division
					' by LenC never sees zero. Example: line (0,0)-(1000,0) and click (500,30)
					' give LenF = 30000 and LenC = 1e6; at wrad 30 RadS is 0 and fails, at wrad 40
					' it is 7e8 and passes.
					If RadS > Execpt Then
						' The distance test covers the whole infinite line, so these bounds keep
						' only clicks beside the segment. Horizontal and vertical lines need the
						' click strictly between the end coordinates, while slanted lines allow
						' 100 units past either end on both axes, with the endpoints in either
						' order.
						If cstart(1) = cend(1) Then
							' ＹがＹ1=Y2なら
							If cstart(0) <= cend(0) And cstart(0) < CenX And cend(0) > CenX Then
							ElseIf (cstart(0) >= cend(0) And cstart(0) > CenX And cend(0) < CenX) Then
							Else
								GoTo CHKED
							End If
						ElseIf cstart(0) = cend(0) Then
							' ＸＹ1=Ｘ2なら
							If cstart(1) <= cend(1) And cstart(1) < CenY And cend(1) > CenY Then
							ElseIf (cstart(1) >= cend(1) And cstart(1) > CenY And cend(1) < CenY) Then
							Else
								GoTo CHKED
							End If
						Else
							If cstart(0) <= cend(0) And cstart(0) - 100 < CenX And cend(0) + 100 > CenX Then
							ElseIf (cstart(0) >= cend(0) And cstart(0) + 100 > CenX And cend(0) - 100 < CenX) Then
							Else
								GoTo CHKED
							End If
							If cstart(1) <= cend(1) And cstart(1) - 100 < CenY And cend(1) + 100 > CenY Then
							ElseIf (cstart(1) >= cend(1) And cstart(1) + 100 > CenY And cend(1) - 100 < CenY) Then
							Else
								GoTo CHKED
							End If
						End If

						'交点が出た場合
						mh.WWorkLine = j + 1  '2007/03/08

						'2006/12/15
						If mh.WorkStyle = 20 Or mh.WorkStyle = 124 Then
							' The circle crosses the line at parameters (LenG ± sqrt(RadS)) /
							' LenC, and the midpoint of the two crossings is the foot of the
							' perpendicular from the click. In the example m is 0.5265 and 0.4735,
							' the crossings are x = 526.46 and 473.54, and the midpoint is (500,
							' 0).
							RadS = Math.Sqrt(RadS)
							For i = 0 To 1
								If i = 0 Then
									SCH = RadS
								Else
									SCH = -RadS
								End If
								m = (LenG + SCH) / LenC
								PX = cstart(0) + LenA * m
								PY = cstart(1) + LenB * m

								WPX(i) = PX
								WPY(i) = PY
							Next
							' Fix truncates toward zero at one decimal, so 12.37 becomes 12.3 and
							' -12.37 becomes -12.3.
							ClickX = (Fix(((WPX(0) + WPX(1)) / 2) * 10)) / 10
							ClickY = (Fix(((WPY(0) + WPY(1)) / 2) * 10)) / 10
							Exit Sub
						End If
						' Other work styles leave the click where it is and report only WWorkLine,
						' the 1-based imz row of the hit.
						Exit Sub
					End If
				End If
CHKED:
			Next
		Next
		' Reaching here means no line on floor mh.Kaisu came within mh.Gosa, so WWorkLine stays 0.
		Exit Sub

CHK001:
		'----- ADD 2005.12.1 -----
		If mh.WorkStyle = 18 Then GoTo CHK002
		PickClosedShapeByRay()
CHK002:
	End Sub
	'-------------------------
	Private Sub FindNearestWorkLine()
		' Runs the same growing-radius search as FindBunkatuLineByHutanMode, but iiu chooses the
		' candidates, drawn lines from CadData are added, and a hit also sets mh.HasiraHutanChk to
		' 1. The method starts by resetting HasiraHutanChk and WWorkLine to 0.
		Dim j2, m, Execpt, EpsilonX, LenA, LenB, LenC, LenD, LenE, LenF, LenG As Double
		Dim i, j As Integer
		Dim CenX, CenY, CenZ, CenX1, CenY1, CenZ1, Rad, RadS, checkL, Rad0 As Double
		Dim PX, PY, PZ, WX As Double
		Dim SCH As Double
		Dim WPX(), WPY(), Sup() As Object
		Dim CrossCount As Integer
		'----- ADD 2005.07 -----
		Dim cstart(2), cend(2), wrad As Double

		'初期化
		'-------------
		Rad0 = 0
		CenX = 0 : CenY = 0 : CenZ = 0 : RadS = 0
		CenX1 = 0 : CenY1 = 0 : CenZ1 = 0
		Rad = 0
		SCH = 0
		PX = 0 : PY = 0 : PZ = 0
		CrossCount = 0
		ReDim WPX(1), WPY(1), Sup(4)
		'-------------

		'---------------------------
		'ADD 2006/01/10
		mh.HasiraHutanChk = 0
		'ADD 2006/04/23
		mh.WWorkLine = 0

		'----- ADD 2005.06 -----
		Execpt = 0.000001
		Dim arraysyokika As Integer
		' Clears rows 0 to 1000 and columns 0 to 15 of imz, so imz must be at least that large.
		' Rows left over from an earlier, longer search can't reach this one.
		For j = 0 To 1000
			For i = 0 To 15
				imz(j, i) = 0
			Next i
		Next j

		'----- ADD 2005.07 -----
		CenX = ClickX
		CenY = ClickY
		'----- ADD 2005.11.11 -----
		If iiu = 1 Or iiu = 4 Or iiu = 7 Then   '04-09-16追加
			' iiu values 1, 4 and 7 take every BunkatuData row, so here imz row j matches
			' BunkatuData row j.
			If mh.BunkatuCount > 0 Then '20081006
				For j = 0 To mh.BunkatuCount - 1
					For i = 0 To 4
						imz(j, i) = mh.BunkatuData(j, i)
					Next
				Next
				CrossCount = mh.BunkatuCount
			End If
		ElseIf iiu = 2 Or iiu = 3 Then
			' iiu values 2/3 and 5/6 keep only the rows whose column 7 is 2 or 1 and pack them
			' together, so an imz row index no longer matches the BunkatuData row index.
			If mh.BunkatuCount > 0 Then
				For j = 0 To mh.BunkatuCount - 1
					If mh.BunkatuData(j, 7) = 2 Then
						For i = 0 To 4
							imz(CrossCount, i) = mh.BunkatuData(j, i)
						Next
						CrossCount = CrossCount + 1
					End If
				Next
			End If
		ElseIf iiu = 5 Or iiu = 6 Then
			If mh.BunkatuCount > 0 Then
				For j = 0 To mh.BunkatuCount - 1
					If mh.BunkatuData(j, 7) = 1 Then
						For i = 0 To 4
							imz(CrossCount, i) = mh.BunkatuData(j, i)
						Next
						CrossCount = CrossCount + 1
					End If
				Next
			End If
		End If

		'----- ADD 2006.10.23 -----
		If mh.LineCount > 0 Then
			For j = 1 To mh.LineCount
				' CadData rows start at 1. Rows of type 2, 21, 5, 51 or 500 on the current floor
				' (column 8) are appended after the BunkatuData rows, with the floor copied into
				' column 0 so the Sup(0) test treats both sources alike.
				If (mh.CadData(j, 0) = 2 Or mh.CadData(j, 0) = 21 Or mh.CadData(j, 0) = 5 Or mh.CadData(j, 0) = 51 Or mh.CadData(j, 0) = 500) And mh.CadData(j, 8) = mh.Kaisu Then
					For i = 1 To 4
						imz(CrossCount, i) = mh.CadData(j, i)
					Next
					imz(CrossCount, 0) = mh.CadData(j, 8)
					CrossCount = CrossCount + 1
				End If
			Next j
		End If
		' ina keeps the number of filled imz rows after this method returns.
		ina = CrossCount
		'-------------------------------------------------------------
		If CrossCount = 0 Then Exit Sub
		i = 0
		For wrad = 10 To mh.Gosa Step 10

			'外周のチェック
			For j = 0 To CrossCount - 1
				Sup(0) = imz(j, 0)
				Sup(1) = imz(j, 1)
				Sup(2) = imz(j, 2)
				Sup(3) = imz(j, 3)
				Sup(4) = imz(j, 4)
				If Sup(0) = mh.Kaisu Then
					' 直線の始点、終点座標取得(その1)
					'---------------------------------------------------
					cstart(0) = Sup(1)  '--- X1
					cstart(1) = Sup(2)  '--- Y1
					cend(0) = Sup(3)  '--- X2
					cend(1) = Sup(4)  '--- Y2
					'---------------------------------------------------
					LenA = cend(0) - cstart(0)
					LenB = cend(1) - cstart(1)
					LenC = LenA ^ 2 + LenB ^ 2
					LenD = CenX - cstart(0)
					LenE = CenY - cstart(1)
					LenF = LenA * LenE - LenB * LenD
					LenG = LenA * LenD + LenB * LenE
					'=============================
					'C = (x2 - x1)^2 + (y2 - y1)^2
					't = ((xo - x1) * (x2 - x1) + (yo - y1) * (y2 - y1)) / ((x2 - x1)^2 + (y2 - y1)^2)
					'Xm = xo - x1 - t * (x2 - x1)
					'Ym = yo - y1 - t * (y2 - y1)
					'U = Xm * (y2 - y1) - Ym * (x2 - x1)
					'Radm = Xm^2 + Ym^2 - r^2
					'F = C * U^2 + Radm * (y2 - y1)^2
					'=============================
					RadS = wrad ^ 2 * LenC - LenF ^ 2
					If RadS > Execpt Then
						If cstart(1) = cend(1) Then
							' ＹがＹ1=Y2なら
							If cstart(0) <= cend(0) And cstart(0) < CenX And cend(0) > CenX Then
							ElseIf (cstart(0) >= cend(0) And cstart(0) > CenX And cend(0) < CenX) Then
							Else
								GoTo CHKED
							End If
						ElseIf cstart(0) = cend(0) Then
							' ＸＹ1=Ｘ2なら
							If cstart(1) <= cend(1) And cstart(1) < CenY And cend(1) > CenY Then
							ElseIf (cstart(1) >= cend(1) And cstart(1) > CenY And cend(1) < CenY) Then
							Else
								GoTo CHKED
							End If
						Else
							If cstart(0) <= cend(0) And cstart(0) - 100 < CenX And cend(0) + 100 > CenX Then
							ElseIf (cstart(0) >= cend(0) And cstart(0) + 100 > CenX And cend(0) - 100 < CenX) Then
							Else
								GoTo CHKED
							End If
							If cstart(1) <= cend(1) And cstart(1) - 100 < CenY And cend(1) + 100 > CenY Then
							ElseIf (cstart(1) >= cend(1) And cstart(1) + 100 > CenY And cend(1) - 100 < CenY) Then
							Else
								GoTo CHKED
							End If
						End If

						'交点が出た場合
						mh.WWorkLine = j + 1  '2007/03/08
						mh.HasiraHutanChk = 1 '見つかった場合は追加フラグを１

						'2006/12/15
						If mh.WorkStyle = 20 Or mh.WorkStyle = 124 Then
							' As in FindBunkatuLineByHutanMode, the midpoint of the two crossings
							' is the foot of the perpendicular, truncated to 0.1.
							RadS = Math.Sqrt(RadS)
							For i = 0 To 1
								If i = 0 Then
									SCH = RadS
								Else
									SCH = -RadS
								End If
								m = (LenG + SCH) / LenC
								PX = cstart(0) + LenA * m
								PY = cstart(1) + LenB * m

								WPX(i) = PX
								WPY(i) = PY
							Next
							ClickX = (Fix(((WPX(0) + WPX(1)) / 2) * 10)) / 10
							ClickY = (Fix(((WPY(0) + WPY(1)) / 2) * 10)) / 10
							Exit Sub
						End If
						' WWorkLine is the 1-based imz row, so a hit past the BunkatuData block
						' refers to an appended CadData line.
						Exit Sub
					End If
				End If
CHKED:
			Next
		Next

		Exit Sub
	End Sub
	'------ ADD 2004.06/14 ------
	Private Sub PickNearestDxfLine()
		' Searches the current floor's DXF lines for one within mh.Gosa of the click and stores
		' its 1-based row in PickedCadRow. It reads DxfData1, DxfData2 or DxfData3 for floors 1, 2
		' and 3, and leaves PickedCadRow at 0 when no row qualifies or the floor is none of these.
		' It never moves the click.
		Dim m, Execpt, EpsilonX, LenA, LenB, LenC, LenD, LenE, LenF, LenG As Double
		Dim W, i, j As Integer
		Dim CenX, CenY, CenZ, CenX1, CenY1, CenZ1, Rad, RadS As Double
		Dim PX, PY, PZ, WX As Double
		Dim SCH As Double
		Dim WPX(), WPY() As Object
		Dim Sup() As Double

		'初期化
		'-------------
		Rad = 0
		SCH = 0
		PX = 0 : PY = 0 : PZ = 0
		ReDim WPX(1), WPY(1), Sup(4)

		PickedCadRow = 0
		Execpt = 0.000001

		CenX = ClickX
		CenY = ClickY

		Rad = mh.Gosa    'とりあえず確認寸法とする

		If mh.Kaisu = 1 Then
			If mh.DxfData1count = 0 Then Exit Sub
			For j = 1 To mh.DxfData1count
				' Only columns 1 to 4 are read, because the floor is given by which array is
				' scanned and not by a column.
				Sup(1) = mh.DxfData1(j, 1)
				Sup(2) = mh.DxfData1(j, 2)
				Sup(3) = mh.DxfData1(j, 3)
				Sup(4) = mh.DxfData1(j, 4)
				LenA = Sup(3) - Sup(1)
				LenB = Sup(4) - Sup(2)
				LenC = LenA ^ 2 + LenB ^ 2
				LenD = CenX - Sup(1)
				LenE = CenY - Sup(2)
				LenF = LenA * LenE - LenB * LenD
				LenG = LenA * LenD + LenB * LenE
				RadS = Rad ^ 2 * LenC - LenF ^ 2

				' Same distance and bounds test as in FindBunkatuLineByHutanMode, but at one radius, so the first row in
				' index order wins and not the nearest one.
				If RadS > Execpt Then
					If Sup(2) = Sup(4) Then
						' ＹがＹ1=Y2なら
						If Sup(1) <= Sup(3) And Sup(1) < CenX And Sup(3) > CenX Then
						ElseIf (Sup(1) >= Sup(3) And Sup(1) > CenX And Sup(3) < CenX) Then
						Else
							GoTo CHKED1
						End If
					ElseIf Sup(1) = Sup(3) Then
						' ＸＹ1=Ｘ2なら
						If Sup(2) <= Sup(4) And Sup(2) < CenY And Sup(4) > CenY Then
						ElseIf (Sup(2) >= Sup(4) And Sup(2) > CenY And Sup(4) < CenY) Then
						Else
							GoTo CHKED1
						End If
					Else
						If Sup(1) <= Sup(3) And Sup(1) - 100 < CenX And Sup(3) + 100 > CenX Then
						ElseIf (Sup(1) >= Sup(3) And Sup(1) + 100 > CenX And Sup(3) - 100 < CenX) Then
						Else
							GoTo CHKED1
						End If
						If Sup(2) <= Sup(4) And Sup(2) - 100 < CenY And Sup(4) + 100 > CenY Then
						ElseIf (Sup(2) >= Sup(4) And Sup(2) + 100 > CenY And Sup(4) - 100 < CenY) Then
						Else
							GoTo CHKED1
						End If
					End If

					'交点が出た場合
					PickedCadRow = j
					' Exit For keeps the first qualifying row in index order.
					Exit For

				End If
CHKED1:
			Next j

		ElseIf mh.Kaisu = 2 Then

			' Floors 2 and 3 repeat the floor-1 scan on their own arrays and counts.
			If mh.DxfData2count = 0 Then Exit Sub
			For j = 1 To mh.DxfData2count
				Sup(1) = mh.DxfData2(j, 1)
				Sup(2) = mh.DxfData2(j, 2)
				Sup(3) = mh.DxfData2(j, 3)
				Sup(4) = mh.DxfData2(j, 4)

				LenA = Sup(3) - Sup(1)
				LenB = Sup(4) - Sup(2)
				LenC = LenA ^ 2 + LenB ^ 2
				LenD = CenX - Sup(1)
				LenE = CenY - Sup(2)
				LenF = LenA * LenE - LenB * LenD
				LenG = LenA * LenD + LenB * LenE
				RadS = Rad ^ 2 * LenC - LenF ^ 2

				If RadS > Execpt Then
					If Sup(2) = Sup(4) Then
						' ＹがＹ1=Y2なら
						If Sup(1) <= Sup(3) And Sup(1) < CenX And Sup(3) > CenX Then
						ElseIf (Sup(1) >= Sup(3) And Sup(1) > CenX And Sup(3) < CenX) Then
						Else
							GoTo CHKED2
						End If
					ElseIf Sup(1) = Sup(3) Then
						' ＸＹ1=Ｘ2なら
						If Sup(2) <= Sup(4) And Sup(2) < CenY And Sup(4) > CenY Then
						ElseIf (Sup(2) >= Sup(4) And Sup(2) > CenY And Sup(4) < CenY) Then
						Else
							GoTo CHKED2
						End If
					Else
						If Sup(1) <= Sup(3) And Sup(1) - 100 < CenX And Sup(3) + 100 > CenX Then
						ElseIf (Sup(1) >= Sup(3) And Sup(1) + 100 > CenX And Sup(3) - 100 < CenX) Then
						Else
							GoTo CHKED2
						End If
						If Sup(2) <= Sup(4) And Sup(2) - 100 < CenY And Sup(4) + 100 > CenY Then
						ElseIf (Sup(2) >= Sup(4) And Sup(2) + 100 > CenY And Sup(4) - 100 < CenY) Then
						Else
							GoTo CHKED2
						End If
					End If

					'交点が出た場合
					PickedCadRow = j
					Exit For

				End If
CHKED2:
			Next j

		ElseIf mh.Kaisu = 3 Then

			' Any floor other than 1, 2 or 3 skips every branch, so PickedCadRow stays 0.
			If mh.DxfData3count = 0 Then Exit Sub
			For j = 1 To mh.DxfData3count
				Sup(1) = mh.DxfData3(j, 1)
				Sup(2) = mh.DxfData3(j, 2)
				Sup(3) = mh.DxfData3(j, 3)
				Sup(4) = mh.DxfData3(j, 4)

				LenA = Sup(3) - Sup(1)
				LenB = Sup(4) - Sup(2)
				LenC = LenA ^ 2 + LenB ^ 2
				LenD = CenX - Sup(1)
				LenE = CenY - Sup(2)
				LenF = LenA * LenE - LenB * LenD
				LenG = LenA * LenD + LenB * LenE
				RadS = Rad ^ 2 * LenC - LenF ^ 2

				If RadS > Execpt Then
					If Sup(2) = Sup(4) Then
						' ＹがＹ1=Y2なら
						If Sup(1) <= Sup(3) And Sup(1) < CenX And Sup(3) > CenX Then
						ElseIf (Sup(1) >= Sup(3) And Sup(1) > CenX And Sup(3) < CenX) Then
						Else
							GoTo CHKED3
						End If
					ElseIf Sup(1) = Sup(3) Then
						' ＸＹ1=Ｘ2なら
						If Sup(2) <= Sup(4) And Sup(2) < CenY And Sup(4) > CenY Then
						ElseIf (Sup(2) >= Sup(4) And Sup(2) > CenY And Sup(4) < CenY) Then
						Else
							GoTo CHKED3
						End If
					Else
						If Sup(1) <= Sup(3) And Sup(1) - 100 < CenX And Sup(3) + 100 > CenX Then
						ElseIf (Sup(1) >= Sup(3) And Sup(1) + 100 > CenX And Sup(3) - 100 < CenX) Then
						Else
							GoTo CHKED3
						End If
						If Sup(2) <= Sup(4) And Sup(2) - 100 < CenY And Sup(4) + 100 > CenY Then
						ElseIf (Sup(2) >= Sup(4) And Sup(2) + 100 > CenY And Sup(4) - 100 < CenY) Then
						Else
							GoTo CHKED3
						End If
					End If

					'交点が出た場合
					PickedCadRow = j
					Exit For

				End If
CHKED3:
			Next j
		End If

	End Sub
#End Region

End Class
