' Works out how much of each four-sided panel lies in the outer quarter at either end of a band's
' width, once across X and once across Y, and adds 0.4 times that area, cut to four decimals, into
' ma.mh.JusikuBalMenseki. Rows of ma.mh.CadData are grouped by column 9, and the first four
' matching rows of a group give one panel's corners and its X/Y extents. A panel wholly past a
' quarter line counts in full from columns 12 and 13, and one wholly between the lines adds
' nothing. For a panel that straddles a line, CrossPattern names the case, CalcCrossPoints
' supplies two crossing points in CrossX and CrossY, and the clipped polygon's area comes from a
' shoelace sum. The X pass fills slots 0 and 1 of each band and the Y pass fills slots 2 and 3.
Option Strict Off
Option Explicit On

Partial Public Class maincad
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Corner points of the current panel, filled in the order its matching rows arrive (indices 0
    ''' to 3); index 4 repeats corner 0 so the ring is closed.
    ''' </summary>
    Private CornerX(4) As Single
    Private CornerY(4) As Single
    ''' <summary>
    ''' Case code set just before each CalcCrossPoints call: 1 to 3 for the low X line, 11 to 13 for
    ''' the high X line, 21 to 23 for low Y and 31 to 33 for high Y; the last digit is 1 when one
    ''' corner lies past the line, 2 when three do and 3 when two do.
    ''' </summary>
    Private CrossPattern As Integer
    ''' <summary>
    ''' Quarter lines of the band in hand, recomputed for each band on each axis; widths 1000 and
    ''' 3000 give QuarterLow 1500 and QuarterHigh 2500, so the middle half is 1500 to 2500.
    ''' </summary>
    Private QuarterHigh As Single
    Private QuarterLow As Single

	''' <summary>
	''' Returns nothing; every result is added onto ma.mh.JusikuBalMenseki, which this method adds
	''' to but never clears.
	''' </summary>
	Private Sub CalcSideEndArea()
		Dim JD3 As Integer
		Dim JD As Integer
		Dim JD2 As Integer
		Dim JD1 As Integer
		' Holds either a full panel area or the running shoelace sum; it is reset to 0 before each
		' end of the band is handled.
		Dim JBPY3 As Object
		' Vertex lists of the clipped polygon; despite the names, JBPY2 receives X coordinates and
		' JBPX2 receives Y coordinates.
		Dim JBPY2() As Object
		Dim SKUROW As String
		Dim JBPX2() As Object
		Dim ii As Integer
		' In this method JJY tracks the smallest and JJX the largest of columns 1 and 3 over a
		' panel's rows, while KD and KD2 do the same for columns 2 and 4.
		Dim JJX As Integer
		Dim JJY As Integer
		Dim KD As Integer
		Dim KD2 As Integer

		SKUROW = ""
		' Indices 0 to 5 hold up to five vertices plus the repeat of the first one that closes a
		' pentagon.
		ReDim JBPY2(5)
		ReDim JBPX2(5)
		' These starting values are overwritten by the first matching row of each group before any
		' test reads them.
		JJX = 0
		JJY = 0
		KD2 = 0
		KD = 0

		'ɂȂBu'12.10.19
		If ma.mh.Kaku4Count = 0 Then
			Exit Sub
		End If

		'w͈namwX1ɖޯ'11.03.23
		For JD = 1 To 3

			'(jK)K͈hWԌvZ'13.05.16
			If ma.mh.MaxWidthX1(JD) = ma.mh.MaxWidthX2(JD) Then
				'[HꍇKv' 13.06.10
			Else
				' Bands whose two widths are equal are skipped above, so the span here is never
				' zero and QuarterLow is always below QuarterHigh. Each line sits a quarter of the
				' span in from its end, whichever width is larger; X1 3000 and X2 1000 take the
				' else branch and give QuarterLow 1500 and QuarterHigh 2500.
				If ma.mh.MaxWidthX1(JD) < ma.mh.MaxWidthX2(JD) Then
					QuarterLow = ((ma.mh.MaxWidthX2(JD) - ma.mh.MaxWidthX1(JD)) / 4) + ma.mh.MaxWidthX1(JD)
					QuarterHigh = ma.mh.MaxWidthX2(JD) - ((ma.mh.MaxWidthX2(JD) - ma.mh.MaxWidthX1(JD)) / 4)
				Else
					QuarterLow = ((ma.mh.MaxWidthX1(JD) - ma.mh.MaxWidthX2(JD)) / 4) + ma.mh.MaxWidthX2(JD)
					QuarterHigh = ma.mh.MaxWidthX1(JD) - ((ma.mh.MaxWidthX1(JD) - ma.mh.MaxWidthX2(JD)) / 4)
				End If

				'JKNg'12.10.19
				For JD2 = 1 To ma.mh.Kaku4Count 'CAO[v'11.05.14
					JD3 = 0
					For JD1 = 1 To ma.mh.LineCount
						' Cleared per row so the mark text of an earlier row cannot satisfy the
						' test on this one.
						SKUROW = ""
						'Jʐ^'11.03.23
						'XFۯ0φJ
						If ma.mh.CadData(JD1, 9) = JD2 And ma.mh.CadData(JD1, 0) = 2 And Val(ma.mh.CadData(JD1, 5)) = 0 Then
							SKUROW = ma.mh.CadData(JD1, 5)
						End If
						' A row belongs to the current panel only with group JD2 in column 9, type
						' code 2 in column 0, the mark text, a nonzero column 11 and band JD in
						' column 8.
						If ma.mh.CadData(JD1, 9) = JD2 And ma.mh.CadData(JD1, 0) = 2 And SKUROW = ma.ml.MarkText() And ma.mh.CadData(JD1, 11) <> 0 And ma.mh.CadData(JD1, 8) = JD Then
							JD3 = JD3 + 1
							' The first matching row seeds both extents from its own two
							' endpoints, ordered so that JJY/KD hold the smaller values and
							' JJX/KD2 the larger, and gives corner 0.
							If JD3 = 1 Then
								If ma.mh.CadData(JD1, 1) <= ma.mh.CadData(JD1, 3) Then
									JJY = ma.mh.CadData(JD1, 1)
									JJX = ma.mh.CadData(JD1, 3)
								Else
									JJX = ma.mh.CadData(JD1, 1)
									JJY = ma.mh.CadData(JD1, 3)
								End If
								If ma.mh.CadData(JD1, 2) <= ma.mh.CadData(JD1, 4) Then
									KD = ma.mh.CadData(JD1, 2)
									KD2 = ma.mh.CadData(JD1, 4)
								Else
									KD2 = ma.mh.CadData(JD1, 2)
									KD = ma.mh.CadData(JD1, 4)
								End If
								CornerX(0) = ma.mh.CadData(JD1, 1)
								CornerY(0) = ma.mh.CadData(JD1, 2)
								' Corner 4 copies corner 0 so the four corners form a closed ring.
								CornerX(4) = ma.mh.CadData(JD1, 1)
								CornerY(4) = ma.mh.CadData(JD1, 2)
							ElseIf JD3 = 2 Then
								If ma.mh.CadData(JD1, 1) <= ma.mh.CadData(JD1, 3) Then
									If JJY > ma.mh.CadData(JD1, 1) Then
										JJY = ma.mh.CadData(JD1, 1)
									End If
									If JJX < ma.mh.CadData(JD1, 3) Then
										JJX = ma.mh.CadData(JD1, 3)
									End If
								Else
									If JJY > ma.mh.CadData(JD1, 3) Then
										JJY = ma.mh.CadData(JD1, 3)
									End If
									If JJX < ma.mh.CadData(JD1, 1) Then
										JJX = ma.mh.CadData(JD1, 1)
									End If
								End If
								If ma.mh.CadData(JD1, 2) <= ma.mh.CadData(JD1, 4) Then
									If KD > ma.mh.CadData(JD1, 2) Then
										KD = ma.mh.CadData(JD1, 2)
									End If
									If KD2 < ma.mh.CadData(JD1, 4) Then
										KD2 = ma.mh.CadData(JD1, 4)
									End If
								Else
									If KD > ma.mh.CadData(JD1, 4) Then
										KD = ma.mh.CadData(JD1, 4)
									End If
									If KD2 < ma.mh.CadData(JD1, 2) Then
										KD2 = ma.mh.CadData(JD1, 2)
									End If
								End If
								' Each row's column 1/2 point becomes the next corner, while
								' columns 3 and 4 are used only to widen the extents.
								CornerX(1) = ma.mh.CadData(JD1, 1)
								CornerY(1) = ma.mh.CadData(JD1, 2)
							ElseIf JD3 = 3 Then
								If ma.mh.CadData(JD1, 1) <= ma.mh.CadData(JD1, 3) Then
									If JJY > ma.mh.CadData(JD1, 1) Then
										JJY = ma.mh.CadData(JD1, 1)
									End If
									If JJX < ma.mh.CadData(JD1, 3) Then
										JJX = ma.mh.CadData(JD1, 3)
									End If
								Else
									If JJY > ma.mh.CadData(JD1, 3) Then
										JJY = ma.mh.CadData(JD1, 3)
									End If
									If JJX < ma.mh.CadData(JD1, 1) Then
										JJX = ma.mh.CadData(JD1, 1)
									End If
								End If
								If ma.mh.CadData(JD1, 2) <= ma.mh.CadData(JD1, 4) Then
									If KD > ma.mh.CadData(JD1, 2) Then
										KD = ma.mh.CadData(JD1, 2)
									End If
									If KD2 < ma.mh.CadData(JD1, 4) Then
										KD2 = ma.mh.CadData(JD1, 4)
									End If
								Else
									If KD > ma.mh.CadData(JD1, 4) Then
										KD = ma.mh.CadData(JD1, 4)
									End If
									If KD2 < ma.mh.CadData(JD1, 2) Then
										KD2 = ma.mh.CadData(JD1, 2)
									End If
								End If
								CornerX(2) = ma.mh.CadData(JD1, 1)
								CornerY(2) = ma.mh.CadData(JD1, 2)
							Else
								' Only the fourth matching row sets corner 3 and widens the
								' extents. Any later matching row in the same group still reaches
								' the area step below, with the corners and extents left as the
								' fourth row set them but with its own columns 12 and 13. A group
								' with fewer than four matching rows adds nothing.
								If JD3 = 4 Then
									If ma.mh.CadData(JD1, 1) <= ma.mh.CadData(JD1, 3) Then
										If JJY > ma.mh.CadData(JD1, 1) Then
											JJY = ma.mh.CadData(JD1, 1)
										End If
										If JJX < ma.mh.CadData(JD1, 3) Then
											JJX = ma.mh.CadData(JD1, 3)
										End If
									Else
										If JJY > ma.mh.CadData(JD1, 3) Then
											JJY = ma.mh.CadData(JD1, 3)
										End If
										If JJX < ma.mh.CadData(JD1, 1) Then
											JJX = ma.mh.CadData(JD1, 1)
										End If
									End If
									If ma.mh.CadData(JD1, 2) <= ma.mh.CadData(JD1, 4) Then
										If KD > ma.mh.CadData(JD1, 2) Then
											KD = ma.mh.CadData(JD1, 2)
										End If
										If KD2 < ma.mh.CadData(JD1, 4) Then
											KD2 = ma.mh.CadData(JD1, 4)
										End If
									Else
										If KD > ma.mh.CadData(JD1, 4) Then
											KD = ma.mh.CadData(JD1, 4)
										End If
										If KD2 < ma.mh.CadData(JD1, 2) Then
											KD2 = ma.mh.CadData(JD1, 2)
										End If
									End If
									CornerX(3) = ma.mh.CadData(JD1, 1)
									CornerY(3) = ma.mh.CadData(JD1, 2)
								End If
								' Starts the low-end value at 0, so nothing carries over from a
								' previous row or from the other end.
								JBPY3 = 0
								' A panel whose whole X extent lies within the middle half adds
								' nothing. Exit For leaves the row loop, so the rest of the rows
								' are not scanned for this group and the next group starts.
								If QuarterLow <= JJY And JJX <= QuarterHigh Then Exit For
								' The whole panel lies at or below QuarterLow, so its full area
								' counts: columns 12 and 13 multiplied and divided by 1000000, so
								' 2000 and 1500 give 3.
								If JJX <= QuarterLow Then
									JBPY3 = ma.mh.CadData(JD1, 12) * ma.mh.CadData(JD1, 13) / 1000000
									' Takes 0.4 of the area and truncates it with Fix to four
									' decimals: 1234 and 567 give 0.699678, times 0.4 is
									' 0.2798712, and 0.2798 is added.
									ma.mh.JusikuBalMenseki(JD, 0) = ma.mh.JusikuBalMenseki(JD, 0) + (Fix(0.4 * JBPY3 * 10000) / 10000)
								ElseIf (CornerX(0) < QuarterLow And QuarterLow <= CornerX(1) And QuarterLow < CornerX(2) And QuarterLow <= CornerX(3)) Or (CornerX(3) < QuarterLow And QuarterLow <= CornerX(0) And QuarterLow < CornerX(1) And QuarterLow <= CornerX(2)) Then
									' Only corner 0, or only corner 3, is below QuarterLow, so the
									' part below is a triangle made of that corner and the two
									' crossing points.
									CrossPattern = 1
									' CrossPattern, the corners and the quarter lines are all set
									' before this call, which takes no arguments; its result is
									' read back from CrossX and CrossY.
									CalcCrossPoints()
									' The vertex list starts with the two crossing points, follows
									' with the corners past the line and ends by repeating
									' crossing point 0.
									JBPY2(0) = CrossX(0)
									JBPX2(0) = CrossY(0)
									JBPY2(1) = CrossX(1)
									JBPX2(1) = CrossY(1)
									' The condition is tested again here because the branch above
									' accepts either of two cases, and each case uses a different
									' corner.
									If (CornerX(0) < QuarterLow And QuarterLow <= CornerX(1) And QuarterLow < CornerX(2) And QuarterLow <= CornerX(3)) Then
										JBPY2(2) = CornerX(0)
										JBPX2(2) = CornerY(0)
										JBPY2(3) = JBPY2(0)
										JBPX2(3) = JBPX2(0)
									ElseIf (CornerX(3) < QuarterLow And QuarterLow <= CornerX(0) And QuarterLow < CornerX(1) And QuarterLow <= CornerX(2)) Then
										JBPY2(2) = CornerX(3)
										JBPX2(2) = CornerY(3)
										JBPY2(3) = JBPY2(0)
										JBPX2(3) = JBPX2(0)
									End If
									' Shoelace sum over the closed triangle, with each term (x1 +
									' x0) * (y1 - y0) scaled by 1000000. For vertices (0,0),
									' (1000,0), (0,2000) the terms are 0, 2 and 0, so the sum is
									' 2.
									For ii = 0 To 2
										JBPY3 = JBPY3 + (((JBPY2(ii + 1) + JBPY2(ii)) * (JBPX2(ii + 1) - JBPX2(ii))) / 1000000)
									Next
									' Abs drops the sign that comes from the vertex order, /2
									' turns the doubled sum into an area, and the same 0.4 and
									' four-decimal truncation follow; the example sum of 2 gives
									' area 1 and adds 0.4.
									ma.mh.JusikuBalMenseki(JD, 0) = ma.mh.JusikuBalMenseki(JD, 0) + (Fix(0.4 * System.Math.Abs(CDbl(JBPY3)) * 10000 / 2) / 10000)
								ElseIf (CornerX(0) < QuarterLow And CornerX(2) < QuarterLow And CornerX(3) < QuarterLow And QuarterLow < CornerX(1)) Or (CornerX(0) < QuarterLow And CornerX(1) < QuarterLow And CornerX(3) < QuarterLow And QuarterLow < CornerX(2)) Then
									' Three corners are below QuarterLow: corners 0, 2 and 3 with
									' corner 1 above, or corners 0, 1 and 3 with corner 2 above.
									' The part below is a pentagon.
									CrossPattern = 2
									CalcCrossPoints()
									JBPY2(0) = CrossX(0)
									JBPX2(0) = CrossY(0)
									JBPY2(1) = CrossX(1)
									JBPX2(1) = CrossY(1)
									' The three corners below the line go in ring order after the
									' crossing points: 2, 3, 0 here and 3, 0, 1 in the other case.
									If (CornerX(0) < QuarterLow And CornerX(2) < QuarterLow And CornerX(3) < QuarterLow And QuarterLow < CornerX(1)) Then
										JBPY2(2) = CornerX(2)
										JBPX2(2) = CornerY(2)
										JBPY2(3) = CornerX(3)
										JBPX2(3) = CornerY(3)
										JBPY2(4) = CornerX(0)
										JBPX2(4) = CornerY(0)
										JBPY2(5) = JBPY2(0)
										JBPX2(5) = JBPX2(0)
									ElseIf (CornerX(0) < QuarterLow And CornerX(1) < QuarterLow And CornerX(3) < QuarterLow And QuarterLow < CornerX(2)) Then
										JBPY2(2) = CornerX(3)
										JBPX2(2) = CornerY(3)
										JBPY2(3) = CornerX(0)
										JBPX2(3) = CornerY(0)
										JBPY2(4) = CornerX(1)
										JBPX2(4) = CornerY(1)
										JBPY2(5) = JBPY2(0)
										JBPX2(5) = JBPX2(0)
									End If
									' Five edges over the six points at indices 0 to 5.
									For ii = 0 To 4
										JBPY3 = JBPY3 + (((JBPY2(ii + 1) + JBPY2(ii)) * (JBPX2(ii + 1) - JBPX2(ii))) / 1000000)
									Next
									ma.mh.JusikuBalMenseki(JD, 0) = ma.mh.JusikuBalMenseki(JD, 0) + (Fix(0.4 * System.Math.Abs(CDbl(JBPY3)) * 10000 / 2) / 10000)
								ElseIf (CornerX(0) < QuarterLow And CornerX(3) < QuarterLow And QuarterLow <= CornerX(1) And QuarterLow <= CornerX(2)) Or (CornerX(0) < QuarterLow And CornerX(1) < QuarterLow And QuarterLow <= CornerX(2) And QuarterLow <= CornerX(3)) Or (CornerX(2) < QuarterLow And CornerX(3) < QuarterLow And QuarterLow <= CornerX(0) And QuarterLow <= CornerX(1)) Then
									' Two corners are below QuarterLow, as pairs (0,3), (0,1) or
									' (2,3). The part below is a quadrilateral.
									CrossPattern = 3
									CalcCrossPoints()
									JBPY2(0) = CrossX(0)
									JBPX2(0) = CrossY(0)
									JBPY2(1) = CrossX(1)
									JBPX2(1) = CrossY(1)
									If (CornerX(0) < QuarterLow And CornerX(3) < QuarterLow And QuarterLow <= CornerX(1) And QuarterLow <= CornerX(2)) Then
										JBPY2(2) = CornerX(3)
										JBPX2(2) = CornerY(3)
										JBPY2(3) = CornerX(0)
										JBPX2(3) = CornerY(0)
										JBPY2(4) = JBPY2(0)
										JBPX2(4) = JBPX2(0)
									ElseIf (CornerX(0) < QuarterLow And CornerX(1) < QuarterLow And QuarterLow <= CornerX(2) And QuarterLow <= CornerX(3)) Then
										JBPY2(2) = CornerX(0)
										JBPX2(2) = CornerY(0)
										JBPY2(3) = CornerX(1)
										JBPX2(3) = CornerY(1)
										JBPY2(4) = JBPY2(0)
										JBPX2(4) = JBPX2(0)
									ElseIf (CornerX(2) < QuarterLow And CornerX(3) < QuarterLow And QuarterLow <= CornerX(0) And QuarterLow <= CornerX(1)) Then
										JBPY2(2) = CornerX(2)
										JBPX2(2) = CornerY(2)
										JBPY2(3) = CornerX(3)
										JBPX2(3) = CornerY(3)
										JBPY2(4) = JBPY2(0)
										JBPX2(4) = JBPX2(0)
									End If
									' Four edges over five points, the last being the repeat of
									' crossing point 0.
									For ii = 0 To 3
										JBPY3 = JBPY3 + (((JBPY2(ii + 1) + JBPY2(ii)) * (JBPX2(ii + 1) - JBPX2(ii))) / 1000000)
									Next
									ma.mh.JusikuBalMenseki(JD, 0) = ma.mh.JusikuBalMenseki(JD, 0) + (Fix(0.4 * System.Math.Abs(CDbl(JBPY3)) * 10000 / 2) / 10000)
								End If
								' The high end is tested on its own, so a panel spanning both
								' quarter lines can add to slot 0 and to slot 1 for the same row.
								JBPY3 = 0
								' The whole panel lies at or above QuarterHigh, so its full area
								' goes to slot 1. Because JJY is not above JJX and QuarterLow is
								' below QuarterHigh, this full case and the full low case cannot
								' both apply.
								If QuarterHigh <= JJY Then
									JBPY3 = ma.mh.CadData(JD1, 12) * ma.mh.CadData(JD1, 13) / 1000000
									ma.mh.JusikuBalMenseki(JD, 1) = ma.mh.JusikuBalMenseki(JD, 1) + (Fix(0.4 * JBPY3 * 10000) / 10000)
								ElseIf (CornerX(0) <= QuarterHigh And CornerX(2) <= QuarterHigh And CornerX(3) < QuarterHigh And QuarterHigh < CornerX(1)) Or (CornerX(0) < QuarterHigh And CornerX(1) <= QuarterHigh And CornerX(3) <= QuarterHigh And QuarterHigh < CornerX(2)) Then
									' Only corner 1, or only corner 2, is above QuarterHigh,
									' giving a triangle beyond the line.
									CrossPattern = 11
									CalcCrossPoints()
									JBPY2(0) = CrossX(0)
									JBPX2(0) = CrossY(0)
									JBPY2(1) = CrossX(1)
									JBPX2(1) = CrossY(1)
									If (CornerX(0) <= QuarterHigh And CornerX(2) <= QuarterHigh And CornerX(3) < QuarterHigh And QuarterHigh < CornerX(1)) Then
										JBPY2(2) = CornerX(1)
										JBPX2(2) = CornerY(1)
										JBPY2(3) = JBPY2(0)
										JBPX2(3) = JBPX2(0)
									ElseIf (CornerX(0) < QuarterHigh And CornerX(1) <= QuarterHigh And CornerX(3) <= QuarterHigh And QuarterHigh < CornerX(2)) Then
										JBPY2(2) = CornerX(2)
										JBPX2(2) = CornerY(2)
										JBPY2(3) = JBPY2(0)
										JBPX2(3) = JBPX2(0)
									End If
									For ii = 0 To 2
										JBPY3 = JBPY3 + (((JBPY2(ii + 1) + JBPY2(ii)) * (JBPX2(ii + 1) - JBPX2(ii))) / 1000000)
									Next
									ma.mh.JusikuBalMenseki(JD, 1) = ma.mh.JusikuBalMenseki(JD, 1) + (Fix(0.4 * System.Math.Abs(CDbl(JBPY3)) * 10000 / 2) / 10000)
								ElseIf (CornerX(0) < QuarterHigh And QuarterHigh < CornerX(1) And QuarterHigh < CornerX(2) And QuarterHigh < CornerX(3)) Or (CornerX(3) < QuarterHigh And QuarterHigh < CornerX(0) And QuarterHigh < CornerX(1) And QuarterHigh < CornerX(2)) Then
									' Three corners are above QuarterHigh: corners 1, 2 and 3 with
									' corner 0 below, or corners 0, 1 and 2 with corner 3 below.
									' The pentagon lists them in reverse ring order (3, 2, 1 or 2,
									' 1, 0).
									CrossPattern = 12
									CalcCrossPoints()
									JBPY2(0) = CrossX(0)
									JBPX2(0) = CrossY(0)
									JBPY2(1) = CrossX(1)
									JBPX2(1) = CrossY(1)
									If (CornerX(0) < QuarterHigh And QuarterHigh < CornerX(1) And QuarterHigh < CornerX(2) And QuarterHigh < CornerX(3)) Then
										JBPY2(2) = CornerX(3)
										JBPX2(2) = CornerY(3)
										JBPY2(3) = CornerX(2)
										JBPX2(3) = CornerY(2)
										JBPY2(4) = CornerX(1)
										JBPX2(4) = CornerY(1)
										JBPY2(5) = JBPY2(0)
										JBPX2(5) = JBPX2(0)
									ElseIf (CornerX(3) < QuarterHigh And QuarterHigh < CornerX(0) And QuarterHigh < CornerX(1) And QuarterHigh < CornerX(2)) Then
										JBPY2(2) = CornerX(2)
										JBPX2(2) = CornerY(2)
										JBPY2(3) = CornerX(1)
										JBPX2(3) = CornerY(1)
										JBPY2(4) = CornerX(0)
										JBPX2(4) = CornerY(0)
										JBPY2(5) = JBPY2(0)
										JBPX2(5) = JBPX2(0)
									End If
									For ii = 0 To 4
										JBPY3 = JBPY3 + (((JBPY2(ii + 1) + JBPY2(ii)) * (JBPX2(ii + 1) - JBPX2(ii))) / 1000000)
									Next
									ma.mh.JusikuBalMenseki(JD, 1) = ma.mh.JusikuBalMenseki(JD, 1) + (Fix(0.4 * System.Math.Abs(CDbl(JBPY3)) * 10000 / 2) / 10000)
								ElseIf (CornerX(0) <= QuarterHigh And CornerX(3) <= QuarterHigh And QuarterHigh < CornerX(1) And QuarterHigh < CornerX(2)) Or (CornerX(0) <= QuarterHigh And CornerX(1) <= QuarterHigh And QuarterHigh < CornerX(2) And QuarterHigh < CornerX(3)) Or (CornerX(2) <= QuarterHigh And CornerX(3) <= QuarterHigh And QuarterHigh < CornerX(0) And QuarterHigh < CornerX(1)) Then
									' Two corners are above QuarterHigh, as pairs (1,2), (2,3) or
									' (0,1), giving a quadrilateral beyond the line.
									CrossPattern = 13
									CalcCrossPoints()
									JBPY2(0) = CrossX(0)
									JBPX2(0) = CrossY(0)
									JBPY2(1) = CrossX(1)
									JBPX2(1) = CrossY(1)
									If (CornerX(0) <= QuarterHigh And CornerX(3) <= QuarterHigh And QuarterHigh < CornerX(1) And QuarterHigh < CornerX(2)) Then
										JBPY2(2) = CornerX(2)
										JBPX2(2) = CornerY(2)
										JBPY2(3) = CornerX(1)
										JBPX2(3) = CornerY(1)
										JBPY2(4) = JBPY2(0)
										JBPX2(4) = JBPX2(0)
									ElseIf (CornerX(0) <= QuarterHigh And CornerX(1) <= QuarterHigh And QuarterHigh < CornerX(2) And QuarterHigh < CornerX(3)) Then
										JBPY2(2) = CornerX(3)
										JBPX2(2) = CornerY(3)
										JBPY2(3) = CornerX(2)
										JBPX2(3) = CornerY(2)
										JBPY2(4) = JBPY2(0)
										JBPX2(4) = JBPX2(0)
									ElseIf (CornerX(2) <= QuarterHigh And CornerX(3) <= QuarterHigh And QuarterHigh < CornerX(0) And QuarterHigh < CornerX(1)) Then
										JBPY2(2) = CornerX(1)
										JBPX2(2) = CornerY(1)
										JBPY2(3) = CornerX(0)
										JBPX2(3) = CornerY(0)
										JBPY2(4) = JBPY2(0)
										JBPX2(4) = JBPX2(0)
									End If
									For ii = 0 To 3
										JBPY3 = JBPY3 + (((JBPY2(ii + 1) + JBPY2(ii)) * (JBPX2(ii + 1) - JBPX2(ii))) / 1000000)
									Next
									ma.mh.JusikuBalMenseki(JD, 1) = ma.mh.JusikuBalMenseki(JD, 1) + (Fix(0.4 * System.Math.Abs(CDbl(JBPY3)) * 10000 / 2) / 10000)
								End If
							End If
						End If
					Next
				Next
			End If
		Next

		'w͈̓namwY1ɖޯ'11.03.23
		For JD = 1 To 3

			'(jK)K͈hWԌvZ'13.05.16
			If ma.mh.MaxWidthY1(JD) = ma.mh.MaxWidthY2(JD) Then
				'[HꍇKv' 13.06.10
			Else
				' Same quarter-line rule for the Y widths: Y1 2000 and Y2 6000 give QuarterLow
				' 3000 and QuarterHigh 5000.
				If ma.mh.MaxWidthY1(JD) < ma.mh.MaxWidthY2(JD) Then
					QuarterLow = ((ma.mh.MaxWidthY2(JD) - ma.mh.MaxWidthY1(JD)) / 4) + ma.mh.MaxWidthY1(JD)
					QuarterHigh = ma.mh.MaxWidthY2(JD) - ((ma.mh.MaxWidthY2(JD) - ma.mh.MaxWidthY1(JD)) / 4)
				Else
					QuarterLow = ((ma.mh.MaxWidthY1(JD) - ma.mh.MaxWidthY2(JD)) / 4) + ma.mh.MaxWidthY2(JD)
					QuarterHigh = ma.mh.MaxWidthY1(JD) - ((ma.mh.MaxWidthY1(JD) - ma.mh.MaxWidthY2(JD)) / 4)
				End If
				' Same group loop, row filter and corner gathering as the X pass; here KD and KD2
				' decide the full and skip cases, and CornerY is compared with the quarter lines.
				For JD2 = 1 To ma.mh.Kaku4Count 'CAO[v'11.05.14
					' The count restarts per group, so corners from an earlier group are only
					' reused if this group never reaches four matching rows, and in that case no
					' area step runs.
					JD3 = 0
					For JD1 = 1 To ma.mh.LineCount
						SKUROW = ""
						'Jʐ^'11.03.23
						'XFۯ0φJ
						If ma.mh.CadData(JD1, 9) = JD2 And ma.mh.CadData(JD1, 0) = 2 And Val(ma.mh.CadData(JD1, 5)) = 0 Then
							SKUROW = ma.mh.CadData(JD1, 5)
						End If
						' The row test is the same as in the X pass, with band JD now taken as the
						' Y band.
						If ma.mh.CadData(JD1, 9) = JD2 And ma.mh.CadData(JD1, 0) = 2 And SKUROW = ma.ml.MarkText() And ma.mh.CadData(JD1, 11) <> 0 And ma.mh.CadData(JD1, 8) = JD Then
							JD3 = JD3 + 1
							' As in the X pass, the first row orders its endpoints into JJY/JJX
							' and KD/KD2 and gives corner 0.
							If JD3 = 1 Then
								If ma.mh.CadData(JD1, 1) <= ma.mh.CadData(JD1, 3) Then
									JJY = ma.mh.CadData(JD1, 1)
									JJX = ma.mh.CadData(JD1, 3)
								Else
									JJX = ma.mh.CadData(JD1, 1)
									JJY = ma.mh.CadData(JD1, 3)
								End If
								If ma.mh.CadData(JD1, 2) <= ma.mh.CadData(JD1, 4) Then
									KD = ma.mh.CadData(JD1, 2)
									KD2 = ma.mh.CadData(JD1, 4)
								Else
									KD2 = ma.mh.CadData(JD1, 2)
									KD = ma.mh.CadData(JD1, 4)
								End If
								CornerX(0) = ma.mh.CadData(JD1, 1)
								CornerY(0) = ma.mh.CadData(JD1, 2)
								CornerX(4) = ma.mh.CadData(JD1, 1)
								CornerY(4) = ma.mh.CadData(JD1, 2)
							ElseIf JD3 = 2 Then
								If ma.mh.CadData(JD1, 1) <= ma.mh.CadData(JD1, 3) Then
									If JJY > ma.mh.CadData(JD1, 1) Then
										JJY = ma.mh.CadData(JD1, 1)
									End If
									If JJX < ma.mh.CadData(JD1, 3) Then
										JJX = ma.mh.CadData(JD1, 3)
									End If
								Else
									If JJY > ma.mh.CadData(JD1, 3) Then
										JJY = ma.mh.CadData(JD1, 3)
									End If
									If JJX < ma.mh.CadData(JD1, 1) Then
										JJX = ma.mh.CadData(JD1, 1)
									End If
								End If
								If ma.mh.CadData(JD1, 2) <= ma.mh.CadData(JD1, 4) Then
									If KD > ma.mh.CadData(JD1, 2) Then
										KD = ma.mh.CadData(JD1, 2)
									End If
									If KD2 < ma.mh.CadData(JD1, 4) Then
										KD2 = ma.mh.CadData(JD1, 4)
									End If
								Else
									If KD > ma.mh.CadData(JD1, 4) Then
										KD = ma.mh.CadData(JD1, 4)
									End If
									If KD2 < ma.mh.CadData(JD1, 2) Then
										KD2 = ma.mh.CadData(JD1, 2)
									End If
								End If
								CornerX(1) = ma.mh.CadData(JD1, 1)
								CornerY(1) = ma.mh.CadData(JD1, 2)
							ElseIf JD3 = 3 Then
								If ma.mh.CadData(JD1, 1) <= ma.mh.CadData(JD1, 3) Then
									If JJY > ma.mh.CadData(JD1, 1) Then
										JJY = ma.mh.CadData(JD1, 1)
									End If
									If JJX < ma.mh.CadData(JD1, 3) Then
										JJX = ma.mh.CadData(JD1, 3)
									End If
								Else
									If JJY > ma.mh.CadData(JD1, 3) Then
										JJY = ma.mh.CadData(JD1, 3)
									End If
									If JJX < ma.mh.CadData(JD1, 1) Then
										JJX = ma.mh.CadData(JD1, 1)
									End If
								End If
								If ma.mh.CadData(JD1, 2) <= ma.mh.CadData(JD1, 4) Then
									If KD > ma.mh.CadData(JD1, 2) Then
										KD = ma.mh.CadData(JD1, 2)
									End If
									If KD2 < ma.mh.CadData(JD1, 4) Then
										KD2 = ma.mh.CadData(JD1, 4)
									End If
								Else
									If KD > ma.mh.CadData(JD1, 4) Then
										KD = ma.mh.CadData(JD1, 4)
									End If
									If KD2 < ma.mh.CadData(JD1, 2) Then
										KD2 = ma.mh.CadData(JD1, 2)
									End If
								End If
								CornerX(2) = ma.mh.CadData(JD1, 1)
								CornerY(2) = ma.mh.CadData(JD1, 2)
							Else
								' From here on the Y pass matches the X pass: the fourth row gives
								' corner 3, and it and any later matching row reach the area step
								' below.
								If JD3 = 4 Then
									If ma.mh.CadData(JD1, 1) <= ma.mh.CadData(JD1, 3) Then
										If JJY > ma.mh.CadData(JD1, 1) Then
											JJY = ma.mh.CadData(JD1, 1)
										End If
										If JJX < ma.mh.CadData(JD1, 3) Then
											JJX = ma.mh.CadData(JD1, 3)
										End If
									Else
										If JJY > ma.mh.CadData(JD1, 3) Then
											JJY = ma.mh.CadData(JD1, 3)
										End If
										If JJX < ma.mh.CadData(JD1, 1) Then
											JJX = ma.mh.CadData(JD1, 1)
										End If
									End If
									If ma.mh.CadData(JD1, 2) <= ma.mh.CadData(JD1, 4) Then
										If KD > ma.mh.CadData(JD1, 2) Then
											KD = ma.mh.CadData(JD1, 2)
										End If
										If KD2 < ma.mh.CadData(JD1, 4) Then
											KD2 = ma.mh.CadData(JD1, 4)
										End If
									Else
										If KD > ma.mh.CadData(JD1, 4) Then
											KD = ma.mh.CadData(JD1, 4)
										End If
										If KD2 < ma.mh.CadData(JD1, 2) Then
											KD2 = ma.mh.CadData(JD1, 2)
										End If
									End If
									CornerX(3) = ma.mh.CadData(JD1, 1)
									CornerY(3) = ma.mh.CadData(JD1, 2)
								End If
								' Starts the low Y value at 0 for this row.
								JBPY3 = 0
								' A panel whose Y extent lies within the middle half adds nothing
								' and ends the row scan for this group.
								If QuarterLow <= KD And KD2 <= QuarterHigh Then Exit For
								' The whole panel lies at or below QuarterLow in Y, so its full
								' area, scaled and truncated as in the X pass, goes to slot 2.
								If KD2 <= QuarterLow Then
									JBPY3 = ma.mh.CadData(JD1, 12) * ma.mh.CadData(JD1, 13) / 1000000
									ma.mh.JusikuBalMenseki(JD, 2) = ma.mh.JusikuBalMenseki(JD, 2) + (Fix(0.4 * JBPY3 * 10000) / 10000)
								ElseIf (CornerY(2) < QuarterLow And QuarterLow < CornerY(0) And QuarterLow <= CornerY(1) And QuarterLow <= CornerY(3)) Or (CornerY(3) < QuarterLow And QuarterLow <= CornerY(0) And QuarterLow < CornerY(1) And QuarterLow <= CornerY(2)) Then
									' Only corner 2, or only corner 3, is below QuarterLow in Y,
									' so the part below is a triangle.
									CrossPattern = 21
									' The call is made the same way as in the X pass; the code
									' value alone tells it apart.
									CalcCrossPoints()
									JBPY2(0) = CrossX(0)
									JBPX2(0) = CrossY(0)
									JBPY2(1) = CrossX(1)
									JBPX2(1) = CrossY(1)
									' Corners still go into JBPY2 as X and JBPX2 as Y, so the same
									' shoelace sum measures the clipped Y region.
									If (CornerY(2) < QuarterLow And QuarterLow < CornerY(0) And QuarterLow <= CornerY(1) And QuarterLow <= CornerY(3)) Then
										JBPY2(2) = CornerX(2)
										JBPX2(2) = CornerY(2)
										JBPY2(3) = JBPY2(0)
										JBPX2(3) = JBPX2(0)
									ElseIf (CornerY(3) < QuarterLow And QuarterLow <= CornerY(0) And QuarterLow < CornerY(1) And QuarterLow <= CornerY(2)) Then
										JBPY2(2) = CornerX(3)
										JBPX2(2) = CornerY(3)
										JBPY2(3) = JBPY2(0)
										JBPX2(3) = JBPX2(0)
									End If
									For ii = 0 To 2
										JBPY3 = JBPY3 + (((JBPY2(ii + 1) + JBPY2(ii)) * (JBPX2(ii + 1) - JBPX2(ii))) / 1000000)
									Next
									' Same Abs, halving, 0.4 factor and four-decimal truncation,
									' this time into slot 2.
									ma.mh.JusikuBalMenseki(JD, 2) = ma.mh.JusikuBalMenseki(JD, 2) + (Fix(0.4 * System.Math.Abs(CDbl(JBPY3)) * 10000 / 2) / 10000)
								ElseIf (CornerY(1) < QuarterLow And CornerY(2) < QuarterLow And CornerY(3) < QuarterLow And QuarterLow < CornerY(0)) Or (CornerY(0) < QuarterLow And CornerY(2) < QuarterLow And CornerY(3) < QuarterLow And QuarterLow < CornerY(1)) Then
									' Three corners are below QuarterLow in Y: corners 1, 2 and 3
									' with corner 0 above, or corners 0, 2 and 3 with corner 1
									' above. The part below is a pentagon.
									CrossPattern = 22
									CalcCrossPoints()
									JBPY2(0) = CrossX(0)
									JBPX2(0) = CrossY(0)
									JBPY2(1) = CrossX(1)
									JBPX2(1) = CrossY(1)
									If (CornerY(1) < QuarterLow And CornerY(2) < QuarterLow And CornerY(3) < QuarterLow And QuarterLow < CornerY(0)) Then
										JBPY2(2) = CornerX(1)
										JBPX2(2) = CornerY(1)
										JBPY2(3) = CornerX(2)
										JBPX2(3) = CornerY(2)
										JBPY2(4) = CornerX(3)
										JBPX2(4) = CornerY(3)
										JBPY2(5) = JBPY2(0)
										JBPX2(5) = JBPX2(0)
									ElseIf (CornerY(0) < QuarterLow And CornerY(2) < QuarterLow And CornerY(3) < QuarterLow And QuarterLow < CornerY(1)) Then
										JBPY2(2) = CornerX(2)
										JBPX2(2) = CornerY(2)
										JBPY2(3) = CornerX(3)
										JBPX2(3) = CornerY(3)
										JBPY2(4) = CornerX(0)
										JBPX2(4) = CornerY(0)
										JBPY2(5) = JBPY2(0)
										JBPX2(5) = JBPX2(0)
									End If
									' Five edges close the pentagon at index 5.
									For ii = 0 To 4
										JBPY3 = JBPY3 + (((JBPY2(ii + 1) + JBPY2(ii)) * (JBPX2(ii + 1) - JBPX2(ii))) / 1000000)
									Next
									ma.mh.JusikuBalMenseki(JD, 2) = ma.mh.JusikuBalMenseki(JD, 2) + (Fix(0.4 * System.Math.Abs(CDbl(JBPY3)) * 10000 / 2) / 10000)
								ElseIf (CornerY(1) < QuarterLow And CornerY(2) < QuarterLow And QuarterLow <= CornerY(0) And QuarterLow <= CornerY(3)) Or (CornerY(0) < QuarterLow And CornerY(3) < QuarterLow And QuarterLow <= CornerY(1) And QuarterLow <= CornerY(2)) Or (CornerY(2) < QuarterLow And CornerY(3) < QuarterLow And QuarterLow <= CornerY(0) And QuarterLow <= CornerY(1)) Then
									' Two corners are below QuarterLow in Y, as pairs (1,2), (0,3)
									' or (2,3), giving a quadrilateral.
									CrossPattern = 23
									CalcCrossPoints()
									JBPY2(0) = CrossX(0)
									JBPX2(0) = CrossY(0)
									JBPY2(1) = CrossX(1)
									JBPX2(1) = CrossY(1)
									If (CornerY(1) < QuarterLow And CornerY(2) < QuarterLow And QuarterLow <= CornerY(0) And QuarterLow <= CornerY(3)) Then
										JBPY2(2) = CornerX(1)
										JBPX2(2) = CornerY(1)
										JBPY2(3) = CornerX(2)
										JBPX2(3) = CornerY(2)
										JBPY2(4) = JBPY2(0)
										JBPX2(4) = JBPX2(0)
									ElseIf (CornerY(0) < QuarterLow And CornerY(3) < QuarterLow And QuarterLow <= CornerY(1) And QuarterLow <= CornerY(2)) Then
										JBPY2(2) = CornerX(3)
										JBPX2(2) = CornerY(3)
										JBPY2(3) = CornerX(0)
										JBPX2(3) = CornerY(0)
										JBPY2(4) = JBPY2(0)
										JBPX2(4) = JBPX2(0)
									ElseIf (CornerY(2) < QuarterLow And CornerY(3) < QuarterLow And QuarterLow <= CornerY(0) And QuarterLow <= CornerY(1)) Then
										JBPY2(2) = CornerX(2)
										JBPX2(2) = CornerY(2)
										JBPY2(3) = CornerX(3)
										JBPX2(3) = CornerY(3)
										JBPY2(4) = JBPY2(0)
										JBPX2(4) = JBPX2(0)
									End If
									' Four edges close the quadrilateral at index 4.
									For ii = 0 To 3
										JBPY3 = JBPY3 + (((JBPY2(ii + 1) + JBPY2(ii)) * (JBPX2(ii + 1) - JBPX2(ii))) / 1000000)
									Next
									ma.mh.JusikuBalMenseki(JD, 2) = ma.mh.JusikuBalMenseki(JD, 2) + (Fix(0.4 * System.Math.Abs(CDbl(JBPY3)) * 10000 / 2) / 10000)
								End If
								' The high Y end is tested on its own and fills slot 3, so one
								' panel can add to both Y slots.
								JBPY3 = 0
								' The whole panel lies at or above QuarterHigh in Y, so its full
								' area goes to slot 3.
								If QuarterHigh <= KD Then
									JBPY3 = ma.mh.CadData(JD1, 12) * ma.mh.CadData(JD1, 13) / 1000000
									ma.mh.JusikuBalMenseki(JD, 3) = ma.mh.JusikuBalMenseki(JD, 3) + (Fix(0.4 * JBPY3 * 10000) / 10000)
								ElseIf (CornerY(1) <= QuarterHigh And CornerY(2) < QuarterHigh And CornerY(3) <= QuarterHigh And QuarterHigh < CornerY(0)) Or (CornerY(0) <= QuarterHigh And CornerY(2) <= QuarterHigh And CornerY(3) < QuarterHigh And QuarterHigh < CornerY(1)) Then
									' Only corner 0, or only corner 1, is above QuarterHigh in Y,
									' giving a triangle.
									CrossPattern = 31
									CalcCrossPoints()
									JBPY2(0) = CrossX(0)
									JBPX2(0) = CrossY(0)
									JBPY2(1) = CrossX(1)
									JBPX2(1) = CrossY(1)
									If (CornerY(1) <= QuarterHigh And CornerY(2) < QuarterHigh And CornerY(3) <= QuarterHigh And QuarterHigh < CornerY(0)) Then
										JBPY2(2) = CornerX(0)
										JBPX2(2) = CornerY(0)
										JBPY2(3) = JBPY2(0)
										JBPX2(3) = JBPX2(0)
									ElseIf (CornerY(0) <= QuarterHigh And CornerY(2) <= QuarterHigh And CornerY(3) < QuarterHigh And QuarterHigh < CornerY(1)) Then
										JBPY2(2) = CornerX(1)
										JBPX2(2) = CornerY(1)
										JBPY2(3) = JBPY2(0)
										JBPX2(3) = JBPX2(0)
									End If
									For ii = 0 To 2
										JBPY3 = JBPY3 + (((JBPY2(ii + 1) + JBPY2(ii)) * (JBPX2(ii + 1) - JBPX2(ii))) / 1000000)
									Next
									ma.mh.JusikuBalMenseki(JD, 3) = ma.mh.JusikuBalMenseki(JD, 3) + (Fix(0.4 * System.Math.Abs(CDbl(JBPY3)) * 10000 / 2) / 10000)
								ElseIf (CornerY(2) < QuarterHigh And QuarterHigh < CornerY(0) And QuarterHigh < CornerY(1) And QuarterHigh < CornerY(3)) Or (CornerY(3) < QuarterHigh And QuarterHigh < CornerY(0) And QuarterHigh < CornerY(1) And QuarterHigh < CornerY(2)) Then
									' Three corners are above QuarterHigh in Y: corners 0, 1 and 3
									' with corner 2 below, or corners 0, 1 and 2 with corner 3
									' below, giving a pentagon.
									CrossPattern = 32
									CalcCrossPoints()
									JBPY2(0) = CrossX(0)
									JBPX2(0) = CrossY(0)
									JBPY2(1) = CrossX(1)
									JBPX2(1) = CrossY(1)
									If (CornerY(2) < QuarterHigh And QuarterHigh < CornerY(0) And QuarterHigh < CornerY(1) And QuarterHigh < CornerY(3)) Then
										JBPY2(2) = CornerX(1)
										JBPX2(2) = CornerY(1)
										JBPY2(3) = CornerX(0)
										JBPX2(3) = CornerY(0)
										JBPY2(4) = CornerX(3)
										JBPX2(4) = CornerY(3)
										JBPY2(5) = JBPY2(0)
										JBPX2(5) = JBPX2(0)
									ElseIf (CornerY(3) < QuarterHigh And QuarterHigh < CornerY(0) And QuarterHigh < CornerY(1) And QuarterHigh < CornerY(2)) Then
										JBPY2(2) = CornerX(2)
										JBPX2(2) = CornerY(2)
										JBPY2(3) = CornerX(1)
										JBPX2(3) = CornerY(1)
										JBPY2(4) = CornerX(0)
										JBPX2(4) = CornerY(0)
										JBPY2(5) = JBPY2(0)
										JBPX2(5) = JBPX2(0)
									End If
									For ii = 0 To 4
										JBPY3 = JBPY3 + (((JBPY2(ii + 1) + JBPY2(ii)) * (JBPX2(ii + 1) - JBPX2(ii))) / 1000000)
									Next
									ma.mh.JusikuBalMenseki(JD, 3) = ma.mh.JusikuBalMenseki(JD, 3) + (Fix(0.4 * System.Math.Abs(CDbl(JBPY3)) * 10000 / 2) / 10000)
								ElseIf (CornerY(1) <= QuarterHigh And CornerY(2) <= QuarterHigh And QuarterHigh < CornerY(0) And QuarterHigh < CornerY(3)) Or (CornerY(0) <= QuarterHigh And CornerY(3) <= QuarterHigh And QuarterHigh < CornerY(1) And QuarterHigh < CornerY(2)) Or (CornerY(2) <= QuarterHigh And CornerY(3) <= QuarterHigh And QuarterHigh < CornerY(0) And QuarterHigh < CornerY(1)) Then
									' Two corners are above QuarterHigh in Y, as pairs (0,3),
									' (1,2) or (0,1), giving a quadrilateral.
									CrossPattern = 33
									CalcCrossPoints()
									JBPY2(0) = CrossX(0)
									JBPX2(0) = CrossY(0)
									JBPY2(1) = CrossX(1)
									JBPX2(1) = CrossY(1)
									If (CornerY(1) <= QuarterHigh And CornerY(2) <= QuarterHigh And QuarterHigh < CornerY(0) And QuarterHigh < CornerY(3)) Then
										JBPY2(2) = CornerX(0)
										JBPX2(2) = CornerY(0)
										JBPY2(3) = CornerX(3)
										JBPX2(3) = CornerY(3)
										JBPY2(4) = JBPY2(0)
										JBPX2(4) = JBPX2(0)
									ElseIf (CornerY(0) <= QuarterHigh And CornerY(3) <= QuarterHigh And QuarterHigh < CornerY(1) And QuarterHigh < CornerY(2)) Then
										JBPY2(2) = CornerX(2)
										JBPX2(2) = CornerY(2)
										JBPY2(3) = CornerX(1)
										JBPX2(3) = CornerY(1)
										JBPY2(4) = JBPY2(0)
										JBPX2(4) = JBPX2(0)
									ElseIf (CornerY(2) <= QuarterHigh And CornerY(3) <= QuarterHigh And QuarterHigh < CornerY(0) And QuarterHigh < CornerY(1)) Then
										JBPY2(2) = CornerX(1)
										JBPX2(2) = CornerY(1)
										JBPY2(3) = CornerX(0)
										JBPX2(3) = CornerY(0)
										JBPY2(4) = JBPY2(0)
										JBPX2(4) = JBPX2(0)
									End If
									For ii = 0 To 3
										JBPY3 = JBPY3 + (((JBPY2(ii + 1) + JBPY2(ii)) * (JBPX2(ii + 1) - JBPX2(ii))) / 1000000)
									Next
									' As with every other slot, the clipped area is added to what
									' slot 3 already holds rather than replacing it.
									ma.mh.JusikuBalMenseki(JD, 3) = ma.mh.JusikuBalMenseki(JD, 3) + (Fix(0.4 * System.Math.Abs(CDbl(JBPY3)) * 10000 / 2) / 10000)
								End If
							End If
						End If
					Next
				Next
			End If
		Next
	End Sub
End Class
