' Checks each floor section on the first two floors for a discontinuous opening and tells the
' user, with one message box per affected floor and direction. For each floor (Kai) and section
' (YLC), one type-14 line is chosen as the section's reference line (okiba), and its column 6
' gives the direction (1 or 2). The wall extremes of that section are then collected into strFloor
' and strFudodome. These extremes are turned into the XWidth3 and YWidth3 bands and the XhokoMin
' and XhokoMax range on ma.mh, and YukaHaniSanteiXhoko or YukaHaniSanteiYhoko is called. XWidth1
' or YWidth1 entries 4 and 5 are read afterwards to set a flag in Setugoubuf. ma.mh.Kaisu is
' overwritten during the loops and put back before the messages are shown.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class SetugoKekka
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Takes no arguments and returns nothing. Its results are the message boxes, plus the values
	''' it leaves in strFloor, strFudodome and the width and range fields of ma.mh.
	''' </summary>
	Private Sub 開口連続チェック()
        ' Holds the caller's Kaisu value so it can be restored at the end. The loop below sets
        ' Kaisu to each floor in turn.
        Dim LineCountBuf As Integer
		' Index of the section's reference line. It is 0 until the first match and keeps the
		' previous section's index when a section has no matching line.
		Dim okiba As Integer
		Dim lc2 As Integer
		Dim w As Integer
		' Flag table indexed as (floor, direction). A value of 1 means a message is due for that
		' pair.
		Dim Setugoubuf(,) As Object
		' True when the reference line's column 14 text contains khh and then khk after it. A true
		' value suppresses the flag for that section.
		Dim bFlg As Boolean
        Dim bLC As Integer
        Dim bLC2 As Integer
        Dim bufText As String
        Dim Kai As Integer
        Dim YLC As Integer
        Dim LineCount As Integer
		
		okiba = 0
		
		LineCountBuf = ma.mh.Kaisu
		' Bounds 0 to 2 let Kai (1 or 2) and direction (1 or 2) be used as indexes directly. Row
		' and column 0 stay at 0.
		ReDim Setugoubuf(2, 2)
		bFlg = False
		bufText = ""
		
		' The strFloor and strFudodome arrays are cleared only once, here. Any entry a section does not
		' overwrite keeps the value from the previous section.
		For lc2 = 0 To 7
			strFloor(lc2) = 0
			strFudodome(lc2) = 0
		Next lc2
		' Every cell starts at 0, so the checks at the end are true only for pairs flagged during
		' the loops.
		For lc2 = 0 To 2
			For w = 0 To 2
				Setugoubuf(lc2, w) = 0
			Next w
		Next lc2
		
		For Kai = 1 To 2
			For YLC = 1 To ma.mh.YukaKukakuCount
				For LineCount = 1 To ma.mh.LineCount
					' When several type-14 lines match the floor and section, the last one in
					' CadData becomes the reference line.
					If ma.mh.CadData(LineCount, 0) = 14 And ma.mh.CadData(LineCount, 9) = YLC And ma.mh.CadData(LineCount, 8) = Kai Then
						okiba = LineCount
						ma.mh.Kaisu = Kai
                        ' bFlg is reset only when a line matches, so a section with no matching
                        ' line inherits the previous section's flag.
                        bFlg = False
                        If InStr(ma.mh.CadData(LineCount, 14), ma.ml.khh) > 0 Then 
                            ' The text is taken from one character past where the first khh
                            ' starts. khk must then appear somewhere in that remainder for bFlg to
                            ' be set.
                            bufText = Mid(ma.mh.CadData(LineCount, 14), InStr(ma.mh.CadData(LineCount, 14), ma.ml.khh) + 1) 
                            If InStr(bufText, ma.ml.khk) > 0 Then 
                                bFlg = True
                            End If 
                        End If 
					End If 
				Next LineCount
				' w is 0 until the first horizontal (or vertical) line of the section seeds the
				' extremes.
				w = 0
                For LineCount = 1 To ma.mh.LineCount
                    ' Unlike the first scan, this one does not test column 8. Lines of either
                    ' floor that share the reference line's section number all take part.
                    ' Direction 1 keeps only lines whose two Y values are equal.
                    If ma.mh.CadData(LineCount, 0) = 14 And ma.mh.CadData(okiba, 6) = 1 And ma.mh.CadData(LineCount, 9) = ma.mh.CadData(okiba, 9) And ma.mh.CadData(LineCount, 2) = ma.mh.CadData(LineCount, 4) Then
                        ' The first qualifying line seeds both the minimum and the maximum, with
                        ' its own Y and X span on each side.
                        If w = 0 Then
                            w = 1
                            strFudodome(0) = ma.mh.CadData(LineCount, 2)
                            strFudodome(1) = ma.mh.CadData(LineCount, 2)
                            strFloor(0) = ma.mh.CadData(LineCount, 1)
                            strFloor(1) = ma.mh.CadData(LineCount, 3)
                            strFloor(2) = ma.mh.CadData(LineCount, 1)
                            strFloor(3) = ma.mh.CadData(LineCount, 3)
                        Else
                            ' The lowest Y line is kept with its X span in strFloor(0) and strFloor(1), and
                            ' the highest in strFloor(2) and strFloor(3). For lines at Y 0, 3000 and 1500,
                            ' strFudodome ends as 0 and 3000.
                            If strFudodome(0) > ma.mh.CadData(LineCount, 2) Then
                                strFudodome(0) = ma.mh.CadData(LineCount, 2)
                                strFloor(0) = ma.mh.CadData(LineCount, 1)
                                strFloor(1) = ma.mh.CadData(LineCount, 3)
                            End If
                            If strFudodome(1) < ma.mh.CadData(LineCount, 2) Then
                                strFudodome(1) = ma.mh.CadData(LineCount, 2)
                                strFloor(2) = ma.mh.CadData(LineCount, 1)
                                strFloor(3) = ma.mh.CadData(LineCount, 3)
                            End If
                        End If
                    ElseIf ma.mh.CadData(LineCount, 0) = 14 And ma.mh.CadData(okiba, 6) = 2 And ma.mh.CadData(LineCount, 9) = ma.mh.CadData(okiba, 9) And ma.mh.CadData(LineCount, 1) = ma.mh.CadData(LineCount, 3) Then
                        ' This is the same as direction 1 with the axes swapped: vertical lines,
                        ' with X in strFloor and Y spans in strFudodome.
                        If w = 0 Then
                            w = 1
                            strFloor(0) = ma.mh.CadData(LineCount, 1)
                            strFloor(1) = ma.mh.CadData(LineCount, 1)
                            strFudodome(0) = ma.mh.CadData(LineCount, 2)
                            strFudodome(1) = ma.mh.CadData(LineCount, 4)
                            strFudodome(2) = ma.mh.CadData(LineCount, 2)
                            strFudodome(3) = ma.mh.CadData(LineCount, 4)
                        Else
                            ' For vertical lines, strFloor(0) and strFloor(1) hold the smallest
                            ' and largest X. Entries 0 and 1 of strFudodome keep the Y span at the
                            ' smallest X, and entries 2 and 3 keep it at the largest X.
                            If strFloor(0) > ma.mh.CadData(LineCount, 1) Then
                                strFloor(0) = ma.mh.CadData(LineCount, 1)
                                strFudodome(0) = ma.mh.CadData(LineCount, 2)
                                strFudodome(1) = ma.mh.CadData(LineCount, 4)
                            End If
                            If strFloor(1) < ma.mh.CadData(LineCount, 1) Then
                                strFloor(1) = ma.mh.CadData(LineCount, 1)
                                strFudodome(2) = ma.mh.CadData(LineCount, 2)
                                strFudodome(3) = ma.mh.CadData(LineCount, 4)
                            End If
                        End If
                    ElseIf ma.mh.CadData(LineCount, 0) = 14 And ma.mh.CadData(okiba, 6) = 1 And ma.mh.CadData(LineCount, 9) = ma.mh.CadData(okiba, 9) Then
                        ' Other lines in the section only widen the Y range. Their spans are not
                        ' stored, so strFloor(0) to strFloor(3) may not match the new extremes.
                        If strFudodome(0) > ma.mh.CadData(LineCount, 2) Then
                            strFudodome(0) = ma.mh.CadData(LineCount, 2)
                        End If
                        If strFudodome(1) < ma.mh.CadData(LineCount, 2) Then
                            strFudodome(1) = ma.mh.CadData(LineCount, 2)
                        End If
                    ElseIf ma.mh.CadData(LineCount, 0) = 14 And ma.mh.CadData(okiba, 6) = 2 And ma.mh.CadData(LineCount, 9) = ma.mh.CadData(okiba, 9) Then
                        ' In direction 2, lines that are not vertical only widen the X range in
                        ' strFloor(0) and strFloor(1).
                        If strFloor(0) > ma.mh.CadData(LineCount, 1) Then
                            strFloor(0) = ma.mh.CadData(LineCount, 1)
                        End If
                        If strFloor(1) < ma.mh.CadData(LineCount, 1) Then
                            strFloor(1) = ma.mh.CadData(LineCount, 1)
                        End If
                    End If
				Next LineCount
				' w and lc2 are reused as "already stored" flags. w covers the minimum side and
				' lc2 the maximum side, so only the first differing line on each side is kept.
				w = 0
				lc2 = 0
                For LineCount = 1 To ma.mh.LineCount
                    ' A second line at the minimum Y with a different X span goes into strFloor(4) and
                    ' strFloor(5). Reaching the stored extreme line ends the whole scan, so only lines
                    ' before it can fill these entries.
                    If ma.mh.CadData(LineCount, 0) = 14 And ma.mh.CadData(okiba, 6) = 1 And ma.mh.CadData(LineCount, 9) = ma.mh.CadData(okiba, 9) And ma.mh.CadData(LineCount, 2) = ma.mh.CadData(LineCount, 4) And ma.mh.CadData(LineCount, 2) = strFudodome(0) Then
                        ' A line is treated as the stored extreme line when its X span matches the
                        ' stored span exactly.
                        If strFloor(0) = ma.mh.CadData(LineCount, 1) And strFloor(1) = ma.mh.CadData(LineCount, 3) Then
                            Exit For
                        Else
                            If w = 0 Then
                                w = 1
                                strFloor(4) = ma.mh.CadData(LineCount, 1)
                                strFloor(5) = ma.mh.CadData(LineCount, 3)
                            End If
                        End If
                    ElseIf ma.mh.CadData(LineCount, 0) = 14 And ma.mh.CadData(okiba, 6) = 1 And ma.mh.CadData(LineCount, 9) = ma.mh.CadData(okiba, 9) And ma.mh.CadData(LineCount, 2) = ma.mh.CadData(LineCount, 4) And ma.mh.CadData(LineCount, 2) = strFudodome(1) Then
                        If strFloor(2) = ma.mh.CadData(LineCount, 1) And strFloor(3) = ma.mh.CadData(LineCount, 3) Then
                            Exit For
                        Else
                            If lc2 = 0 Then
                                lc2 = 1
                                strFloor(6) = ma.mh.CadData(LineCount, 1)
                                strFloor(7) = ma.mh.CadData(LineCount, 3)
                            End If
                        End If
                    End If
                    ' This is a separate If rather than ElseIf, but both blocks test the reference
                    ' line's direction. For a given section only one of the two pairs of branches
                    ' can ever match.
                    If ma.mh.CadData(LineCount, 0) = 14 And ma.mh.CadData(okiba, 6) = 2 And ma.mh.CadData(LineCount, 9) = ma.mh.CadData(okiba, 9) And ma.mh.CadData(LineCount, 1) = ma.mh.CadData(LineCount, 3) And ma.mh.CadData(LineCount, 1) = strFloor(0) Then
                        If strFudodome(0) = ma.mh.CadData(LineCount, 2) And strFudodome(1) = ma.mh.CadData(LineCount, 4) Then
                            Exit For
                        Else
                            If w = 0 Then
                                w = 1
                                strFudodome(4) = ma.mh.CadData(LineCount, 2)
                                strFudodome(5) = ma.mh.CadData(LineCount, 4)
                            End If
                        End If
                    ElseIf ma.mh.CadData(LineCount, 0) = 14 And ma.mh.CadData(okiba, 6) = 2 And ma.mh.CadData(LineCount, 9) = ma.mh.CadData(okiba, 9) And ma.mh.CadData(LineCount, 1) = ma.mh.CadData(LineCount, 3) And ma.mh.CadData(LineCount, 1) = strFloor(1) Then
                        ' Entries 6 and 7 take the Y span of the first differing vertical line at
                        ' the largest X. They are filled only if that line comes before the stored
                        ' extreme line.
                        If strFudodome(2) = ma.mh.CadData(LineCount, 2) And strFudodome(3) = ma.mh.CadData(LineCount, 4) Then
                            Exit For
                        Else
                            If lc2 = 0 Then
                                lc2 = 1
                                strFudodome(6) = ma.mh.CadData(LineCount, 2)
                                strFudodome(7) = ma.mh.CadData(LineCount, 4)
                            End If
                        End If
                    End If
				Next LineCount
                ' The reference line's direction picks which axis is narrowed to the section's
                ' band. The other axis is left open.
                If ma.mh.CadData(okiba, 6) = 1 Then
                    ' The else branch runs when the minimum and maximum Y are equal. For a single
                    ' line at Y 1000 with SakuzuGosa 5, YWidth3 becomes 985, 985, 1015, 1015.
                    If strFudodome(0) < strFudodome(1) Then
                        ' The band sits inside the outer wall lines by SakuzuGosa + 10. With strFudodome 0
                        ' and 3000 and SakuzuGosa 5, YWidth3 is 2985 and 15.
                        ma.mh.YWidth3(0) = strFudodome(1) - ma.mh.SakuzuGosa - 10
                        ma.mh.YWidth3(1) = strFudodome(1) - ma.mh.SakuzuGosa - 10
                        ma.mh.YWidth3(2) = strFudodome(0) + ma.mh.SakuzuGosa + 10
                        ma.mh.YWidth3(3) = strFudodome(0) + ma.mh.SakuzuGosa + 10
                    Else
                        ma.mh.YWidth3(0) = strFudodome(0) - ma.mh.SakuzuGosa - 10
                        ma.mh.YWidth3(1) = strFudodome(0) - ma.mh.SakuzuGosa - 10
                        ma.mh.YWidth3(2) = strFudodome(1) + ma.mh.SakuzuGosa + 10
                        ma.mh.YWidth3(3) = strFudodome(1) + ma.mh.SakuzuGosa + 10
                    End If
                    ' Entries of ±100000 leave the X band unrestricted for this direction.
                    ma.mh.XWidth3(0) = -100000
                    ma.mh.XWidth3(1) = 100000
                    ma.mh.XWidth3(2) = -100000
                    ma.mh.XWidth3(3) = 100000
                    ' The X range covers every type-14 line of the section, whatever its direction
                    ' or floor, and each line's ends are ordered first. For lines running from X
                    ' 4000 to 500 and from 200 to 3000, XhokoMin is 200 and XhokoMax is 4000.
                    bLC = 0
                    For bLC2 = 1 To ma.mh.LineCount
                        If ma.mh.CadData(bLC2, 0) = 14 And ma.mh.CadData(bLC2, 9) = ma.mh.CadData(okiba, 9) Then
                            If bLC = 0 Then
                                If ma.mh.CadData(bLC2, 1) < ma.mh.CadData(bLC2, 3) Then
                                    ma.mh.XhokoMin = ma.mh.CadData(bLC2, 1)
                                    ma.mh.XhokoMax = ma.mh.CadData(bLC2, 3)
                                Else
                                    ma.mh.XhokoMin = ma.mh.CadData(bLC2, 3)
                                    ma.mh.XhokoMax = ma.mh.CadData(bLC2, 1)
                                End If
                                bLC = 1
                            Else
                                If ma.mh.CadData(bLC2, 1) < ma.mh.CadData(bLC2, 3) Then
                                    If ma.mh.XhokoMin > ma.mh.CadData(bLC2, 1) Then
                                        ma.mh.XhokoMin = ma.mh.CadData(bLC2, 1)
                                    End If
                                    If ma.mh.XhokoMax < ma.mh.CadData(bLC2, 3) Then
                                        ma.mh.XhokoMax = ma.mh.CadData(bLC2, 3)
                                    End If
                                Else
                                    If ma.mh.XhokoMin > ma.mh.CadData(bLC2, 3) Then
                                        ma.mh.XhokoMin = ma.mh.CadData(bLC2, 3)
                                    End If
                                    If ma.mh.XhokoMax < ma.mh.CadData(bLC2, 1) Then
                                        ma.mh.XhokoMax = ma.mh.CadData(bLC2, 1)
                                    End If
                                End If
                            End If
                        End If
                    Next bLC2
                    ' Called only after XWidth3, YWidth3, XhokoMin and XhokoMax are set for this
                    ' section. XWidth1 is read right after it returns.
                    ma.mh.YukaHaniSanteiXhoko()
                    If Math.Abs(ma.mh.XWidth1(2) - ma.mh.XWidth1(3)) > 0 Then
                    End If
                    ' Any difference between XWidth1(4) and XWidth1(5) raises the flag. For
                    ' example, 1200 and 1800 give a difference of 600 and set the flag unless bFlg
                    ' is true.
                    If Math.Abs(ma.mh.XWidth1(4) - ma.mh.XWidth1(5)) > 0 Then
                        If bFlg = False Then
                            ' Kaisu holds the floor of the last reference line found. Once set,
                            ' the flag stays at 1 for the rest of the run, whatever later sections
                            ' find.
                            Setugoubuf(ma.mh.Kaisu, 1) = 1
                        End If
                    End If
                    If Math.Abs(ma.mh.XWidth1(6) - ma.mh.XWidth1(7)) > 0 Then
                    End If
                ElseIf ma.mh.CadData(okiba, 6) = 2 Then
                    ' With strFloor 0 and 4000 and SakuzuGosa 5, XWidth3 is 15 and 3985.
                    If strFloor(0) < strFloor(1) Then
                        ma.mh.XWidth3(0) = strFloor(0) + ma.mh.SakuzuGosa + 10
                        ma.mh.XWidth3(1) = strFloor(0) + ma.mh.SakuzuGosa + 10
                        ma.mh.XWidth3(2) = strFloor(1) - ma.mh.SakuzuGosa - 10
                        ma.mh.XWidth3(3) = strFloor(1) - ma.mh.SakuzuGosa - 10
                    Else
                        ' When the X values are not ascending, for example a single vertical line
                        ' at X 2000 with SakuzuGosa 5, XWidth3 becomes 2015, 2015, 1985, 1985.
                        ma.mh.XWidth3(0) = strFloor(1) + ma.mh.SakuzuGosa + 10
                        ma.mh.XWidth3(1) = strFloor(1) + ma.mh.SakuzuGosa + 10
                        ma.mh.XWidth3(2) = strFloor(0) - ma.mh.SakuzuGosa - 10
                        ma.mh.XWidth3(3) = strFloor(0) - ma.mh.SakuzuGosa - 10
                    End If
                    ' Entries of ±100000 leave the Y band unrestricted in direction 2.
                    ma.mh.YWidth3(0) = -100000
                    ma.mh.YWidth3(1) = 100000
                    ma.mh.YWidth3(2) = -100000
                    ma.mh.YWidth3(3) = 100000
                    bLC = 0
                    ' The same range scan as in direction 1, but over the Y ends in columns 2 and
                    ' 4. The results are still stored in XhokoMin and XhokoMax.
                    For bLC2 = 1 To ma.mh.LineCount
                        If ma.mh.CadData(bLC2, 0) = 14 And ma.mh.CadData(bLC2, 9) = ma.mh.CadData(okiba, 9) Then
                            If bLC = 0 Then
                                If ma.mh.CadData(bLC2, 2) < ma.mh.CadData(bLC2, 4) Then
                                    ma.mh.XhokoMin = ma.mh.CadData(bLC2, 2)
                                    ma.mh.XhokoMax = ma.mh.CadData(bLC2, 4)
                                Else
                                    ma.mh.XhokoMin = ma.mh.CadData(bLC2, 4)
                                    ma.mh.XhokoMax = ma.mh.CadData(bLC2, 2)
                                End If
                                bLC = 1
                            Else
                                If ma.mh.CadData(bLC2, 2) < ma.mh.CadData(bLC2, 4) Then
                                    If ma.mh.XhokoMin > ma.mh.CadData(bLC2, 2) Then
                                        ma.mh.XhokoMin = ma.mh.CadData(bLC2, 2)
                                    End If
                                    If ma.mh.XhokoMax < ma.mh.CadData(bLC2, 4) Then
                                        ma.mh.XhokoMax = ma.mh.CadData(bLC2, 4)
                                    End If
                                Else
                                    If ma.mh.XhokoMin > ma.mh.CadData(bLC2, 4) Then
                                        ma.mh.XhokoMin = ma.mh.CadData(bLC2, 4)
                                    End If
                                    If ma.mh.XhokoMax < ma.mh.CadData(bLC2, 2) Then
                                        ma.mh.XhokoMax = ma.mh.CadData(bLC2, 2)
                                    End If
                                End If
                            End If
                        End If
                    Next bLC2
                    ' Called after the bands and the Y range are set. YWidth1 is read right after
                    ' it returns.
                    ma.mh.YukaHaniSanteiYhoko()
                    If Math.Abs(ma.mh.YWidth1(2) - ma.mh.YWidth1(3)) > 0 Then
                    End If
                    If Math.Abs(ma.mh.YWidth1(4) - ma.mh.YWidth1(5)) > 0 Then
                        If bFlg = False Then
                            ' This flag is for direction 2 on the floor in Kaisu, and is again
                            ' skipped when bFlg is true.
                            Setugoubuf(ma.mh.Kaisu, 2) = 1
                        End If
                    End If
                    If Math.Abs(ma.mh.YWidth1(6) - ma.mh.YWidth1(7)) > 0 Then
                    End If
                End If
			Next YLC
		Next Kai
		' Kaisu is restored before any message box is shown, so ma.mh ends with the caller's
		' value.
		ma.mh.Kaisu = LineCountBuf
		' Up to four modal messages are shown one after another. The order is floor 1 direction 1,
		' floor 1 direction 2, floor 2 direction 1, then floor 2 direction 2, and all share the
		' caption ma.ml.ғ.
		If Setugoubuf(1, 1) = 1 Then
            System.Windows.Forms.MessageBox.Show(ma.ml.lmv, ma.ml.ғ, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1)
		End If
		If Setugoubuf(1, 2) = 1 Then
            System.Windows.Forms.MessageBox.Show(ma.ml.lmw, ma.ml.ғ, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1)
		End If
		If Setugoubuf(2, 1) = 1 Then
            System.Windows.Forms.MessageBox.Show(ma.ml.lmx, ma.ml.ғ, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1)
		End If
		If Setugoubuf(2, 2) = 1 Then
            System.Windows.Forms.MessageBox.Show(ma.ml.lmy, ma.ml.ғ, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1)
		End If
	End Sub
End Class
