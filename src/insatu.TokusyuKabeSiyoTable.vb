' Prints a ruled table of up to twenty special wall entries onto a print Graphics surface, all
' within a band 180 units wide that starts at ma.mh.PLeft and ma.mh.PTop. A single routine draws
' the title, the header row and one three-line row per KabeYoso entry, then the grid lines and an
' optional footnote. Each row's content comes from the ma.mh tables. Some cells in the first two
' columns and the last column depend on scanning ma.mh.CadData and on checkboxes on this form and
' on maincad. The vertical position is carried down the page in saedX, and the table's top edge is
' kept in saedY so the vertical rules can be drawn once the bottom is known. Any runtime error in
' the routine skips the rest of the table and prints a large grey message instead.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Draws everything with explicit coordinates on e. Each text item is measured first, so it can
    ''' be centred on a column midpoint or on a line's vertical position, except where it is left-
    ''' or right-aligned on purpose.
    ''' </summary>
    Private Sub 特殊壁仕様描画(ByVal e As Graphics)
        Dim Line1, pen1 As System.Drawing.Pen
        Dim LLmoji As String
        Dim saedX As Single
        Dim saedY As Single
        Dim Line2 As System.Drawing.SolidBrush
        Dim FontObj As Font
        Dim FontSize As Single
        Dim PCount As Integer
        Dim KCount As Integer
        Dim LLeft As Single
        Dim LTop As Single
        Dim LF As New System.Drawing.StringFormat
        Dim LMsize As New System.Drawing.SizeF
        Dim LData(30, 6) As String
        Dim PSArray(2)
        ' Pen1 and pen1 are the same variable, because Visual Basic names are case-insensitive.
        ' The pen is black, and its width is changed between thick outer rules (0.3) and thin
        ' inner rules (0.1).
        Pen1 = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Line2 = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        FontSize = 9
        FontObj = New Font(ma.mh.InsatuFont, FontSize, FontStyle.Regular)
        ' From here on, any runtime error jumps to mojiout. The table is abandoned partway, and
        ' the fallback message is drawn over whatever has already been printed.
        On Error GoTo mojiout
        For PCount = 0 To 30
            For KCount = 0 To 6
                LData(PCount, KCount) = ""
            Next
        Next
        '//////////////////////////////////////////////////////////////////////////////////////////////////////
        '壁量計算表
        FontSize = 12
        FontObj.Dispose()
        FontObj = New Font(ma.mh.InsatuFont, FontSize, FontStyle.Regular)
        LLmoji = ma.ml.loz
        LMsize = e.MeasureString(LLmoji, FontObj, 3000, LF)
        ' Centres the title over the 180-wide table: with a measured width of 60, the left edge is
        ' PLeft + (180 - 60) / 2 = PLeft + 60.
        LLeft = ma.mh.PLeft + (180 - LMsize.Width) / 2
        LTop = ma.mh.PTop + 2
        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
        'タイトル
        ''''罫線
        FontSize = 8
        FontObj.Dispose()
        FontObj = New Font(ma.mh.InsatuFont, FontSize, FontStyle.Regular)
        Pen1.Width = 0.1
        ' saedX holds the current vertical position, despite its name. saedY keeps the top rule's
        ' position so the vertical lines drawn after the loop start from the same place.
        saedX = ma.mh.PTop + 10
        saedY = saedX
        Pen1.Width = 0.3
        e.DrawLine(Pen1, ma.mh.PLeft, saedX, ma.mh.PLeft + 180, saedX)
        Pen1.Width = 0.1
        ' The header text is centred 3 below the top rule, so it sits midway between that rule and
        ' the first row rule, which is drawn 2 further down at PTop + 15.
        saedX = saedX + 3
        'タイトル下線
        ''''グループタイトル
        LLmoji = ma.ml.oae
        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
        ' Column midpoints follow from the vertical rules drawn at the end: 7.5 is the middle of 0
        ' to 15, 27.5 of 15 to 40, 90 of 40 to 140, 150 of 140 to 160 and 170 of 160 to 180.
        LLeft = ma.mh.PLeft + 7.5 - LMsize.Width / 2
        LTop = saedX - LMsize.Height / 2
        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
        LLmoji = ma.ml.kmz
        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
        LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
        LTop = saedX - LMsize.Height / 2
        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)

        LLmoji = ma.ml.lii
        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
        LLeft = ma.mh.PLeft + 7.5 + 82.5 - LMsize.Width / 2
        LTop = saedX - LMsize.Height / 2
        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
        LLmoji = ma.ml.lou
        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
        LLeft = ma.mh.PLeft + 7.5 + 82.5 + 60 - LMsize.Width / 2
        LTop = saedX - LMsize.Height / 2
        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
        LLmoji = ma.ml.lov
        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
        LLeft = ma.mh.PLeft + 7.5 + 82.5 + 60 + 20 - LMsize.Width / 2
        LTop = saedX - LMsize.Height / 2
        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
        For PCount = 0 To 19
            saedX = saedX + 2
            e.DrawLine(Pen1, ma.mh.PLeft, saedX, ma.mh.PLeft + 180, saedX)
            saedX = saedX + 3
            ' Each row index has its own fixed label string for the first column. Exactly one of
            ' these assignments matches each pass.
            If PCount = 0 Then LLmoji = ma.ml.lpb
            If PCount = 1 Then LLmoji = ma.ml.lpc
            If PCount = 2 Then LLmoji = ma.ml.lpd
            If PCount = 3 Then LLmoji = ma.ml.lpe
            If PCount = 4 Then LLmoji = ma.ml.lpf
            If PCount = 5 Then LLmoji = ma.ml.lpg
            If PCount = 6 Then LLmoji = ma.ml.lph
            If PCount = 7 Then LLmoji = ma.ml.lpi
            If PCount = 8 Then LLmoji = ma.ml.lpj
            If PCount = 9 Then LLmoji = ma.ml.lpk
            If PCount = 10 Then LLmoji = ma.ml.lpl
            If PCount = 11 Then LLmoji = ma.ml.lpm
            If PCount = 12 Then LLmoji = ma.ml.lpn
            If PCount = 13 Then LLmoji = ma.ml.lpo
            If PCount = 14 Then LLmoji = ma.ml.lpp
            If PCount = 15 Then LLmoji = ma.ml.lpq
            If PCount = 16 Then LLmoji = ma.ml.lpr
            If PCount = 17 Then LLmoji = ma.ml.lps
            If PCount = 18 Then LLmoji = ma.ml.lpt
            If PCount = 19 Then LLmoji = ma.ml.lpu
            LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
            LLeft = ma.mh.PLeft + 7.5 - LMsize.Width / 2
            LTop = saedX - LMsize.Height / 2
            e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
            ' The plane-division marks in the last column are printed only for entries with a
            ' positive value in column 6, and only when there are CAD lines to scan.
            If ma.mh.KabeYoso(PCount, 6) > 0 And ma.mh.LineCount > 0 Then
                PSArray(0) = 0 : PSArray(1) = 0 : PSArray(2) = 0
                ' CadData rows are 1-based up to LineCount. A row counts when its kind is 4, its
                ' column 10 is 30, and its column 15 equals this entry's 1-based index.
                For KCount = 1 To ma.mh.LineCount
                    ' PSArray only records whether divisions 1, 2 and 3 occur at all. Repeats set
                    ' the same flag again, and any other column 8 value is ignored.
                    If ma.mh.CadData(KCount, 0) = 4 AndAlso (ma.mh.CadData(KCount, 10) = 30 And ma.mh.CadData(KCount, 15) = (PCount + 1)) Then
                        If ma.mh.CadData(KCount, 8) = 1 Then
                            '構面区分１
                            PSArray(0) = 1
                        ElseIf ma.mh.CadData(KCount, 8) = 2 Then
                            '構面区分２
                            PSArray(1) = 1
                        ElseIf ma.mh.CadData(KCount, 8) = 3 Then
                            '構面区分３
                            PSArray(2) = 1
                        End If
                    End If
                Next
                ' The marks are concatenated in the fixed order 1, 2, 3, whatever order the CAD
                ' lines were found in. For example, lines with divisions 3 and 1 give low followed
                ' by loy. If no flag is set, an empty string is drawn.
                LLmoji = ""
                If PSArray(0) = 1 Then LLmoji = ma.ml.low()
                If PSArray(1) = 1 Then LLmoji = LLmoji + ma.ml.lox()
                If PSArray(2) = 1 Then LLmoji = LLmoji + ma.ml.loy()
                LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                ' Left-aligned 0.5 inside the last column (PLeft + 165.5 against the rule at 160),
                ' so multiple marks run rightward.
                LLeft = ma.mh.PLeft + 85 + 80.5
                LTop = saedX - LMsize.Height / 2
                e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
            End If
            ' Val turns an empty or non-numeric cell into 0, so such entries leave the second
            ' column blank.
            If Val(ma.mh.KabeYoso(PCount, 6)) > 0 Then
                ' Four layouts are tried in order for the second column. The first three stack
                ' three items, and the last prints only the column 6 value. This branch needs
                ' column 8 above 7 and column 14 equal to 1. It also adds the oik note under the
                ' row label, which the other branches do not.
                If Val(ma.mh.KabeYoso(PCount, 8)) > 7 And Val(ma.mh.KabeYoso(PCount, 14)) = 1 Then
                    LLmoji = Format(Val(ma.mh.KabeYoso(PCount, 6)), ma.ml.kfa)
                    LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                    LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                    LTop = saedX - LMsize.Height / 2
                    e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                    FontSize = 6
                    FontObj.Dispose()
                    FontObj = New Font(ma.mh.InsatuFont, FontSize, FontStyle.Regular)
                    ' Drawn at 6 points, 3 below the row centre in the first column, under the row
                    ' label.
                    LLmoji = ma.ml.oik
                    LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                    LLeft = ma.mh.PLeft + 7.5 - LMsize.Width / 2
                    LTop = saedX + 3 - LMsize.Height / 2
                    e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                    FontSize = 8
                    FontObj.Dispose()
                    FontObj = New Font(ma.mh.InsatuFont, FontSize, FontStyle.Regular)
                    FontSize = 6
                    FontObj.Dispose()
                    FontObj = New Font(ma.mh.InsatuFont, FontSize, FontStyle.Regular)
                    ' The note under the value is chosen by priority. When both the H and J
                    ' calculations apply, with their checkboxes on and at least one of the three
                    ' flags set in each flag array, the first pair wins even though the next two
                    ' conditions would also hold. The Radio軸組工法 option on maincad picks which
                    ' string of each pair is used.
                    If ma.mh.TokusyuKabeHkeisanChk And ma.mh.TokusyuKabeJkeisanChk And Check偏心率.Checked And Check壁率比.Checked And (ma.mh.Bairiitu50upChk(0) Or ma.mh.Bairiitu50upChk(1) Or ma.mh.Bairiitu50upChk(2)) And (ma.mh.Jusoku50upChk(0) Or ma.mh.Jusoku50upChk(1) Or ma.mh.Jusoku50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked Then
                            LLmoji = ma.ml.Πи()
                        Else
                            LLmoji = ma.ml.Πй()
                        End If
                        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                        LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                        LTop = saedX + 3 - LMsize.Height / 2
                        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                    ElseIf ma.mh.TokusyuKabeHkeisanChk And Check偏心率.Checked And (ma.mh.Bairiitu50upChk(0) Or ma.mh.Bairiitu50upChk(1) Or ma.mh.Bairiitu50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked Then
                            LLmoji = ma.ml.Πк()
                        Else
                            LLmoji = ma.ml.Πл()
                        End If
                        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                        LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                        LTop = saedX + 3 - LMsize.Height / 2
                        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                    ElseIf ma.mh.TokusyuKabeJkeisanChk And Check壁率比.Checked And (ma.mh.Jusoku50upChk(0) Or ma.mh.Jusoku50upChk(1) Or ma.mh.Jusoku50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked Then
                            LLmoji = ma.ml.Πм()
                        Else
                            LLmoji = ma.ml.Πн()
                        End If
                        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                        LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                        LTop = saedX + 3 - LMsize.Height / 2
                        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                    Else
                        If My.Forms.maincad.Radio軸組工法.Checked Then
                            LLmoji = ma.ml.oil
                            LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                            LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                            LTop = saedX + 3 - LMsize.Height / 2
                            e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                        End If
                    End If
                    ' The font returns to 8 points before the bottom line. The later row text
                    ' relies on this, since every branch that shrinks the font restores it here.
                    FontSize = 8
                    FontObj.Dispose()
                    FontObj = New Font(ma.mh.InsatuFont, FontSize, FontStyle.Regular)
                    ' The third line shows column 8. For example, column 6 = 2.5, column 8 = 9 and
                    ' column 14 = 1 print 2.5 at the row centre, a note 3 below and 9 at 6 below.
                    LLmoji = Format(Val(ma.mh.KabeYoso(PCount, 8)), ma.ml.kfa)
                    LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                    LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                    LTop = saedX + 6 - LMsize.Height / 2
                    e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                ElseIf ma.mh.TokusyuKabeNkeisanChk And Val(ma.mh.KabeYoso(PCount, 8)) > 7 And ma.mh.Nchi50upChk And Val(ma.mh.KabeYoso(PCount, 9)) = 0 Then
                    LLmoji = Format(Val(ma.mh.KabeYoso(PCount, 6)), ma.ml.kfa)
                    LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                    LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                    LTop = saedX - LMsize.Height / 2
                    e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                    FontSize = 6
                    FontObj.Dispose()
                    FontObj = New Font(ma.mh.InsatuFont, FontSize, FontStyle.Regular)
                    ' Same priority order for the note as in the first layout.
                    If ma.mh.TokusyuKabeHkeisanChk And ma.mh.TokusyuKabeJkeisanChk And Check偏心率.Checked And Check壁率比.Checked And (ma.mh.Bairiitu50upChk(0) Or ma.mh.Bairiitu50upChk(1) Or ma.mh.Bairiitu50upChk(2)) And (ma.mh.Jusoku50upChk(0) Or ma.mh.Jusoku50upChk(1) Or ma.mh.Jusoku50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked Then
                            LLmoji = ma.ml.Πи()
                        Else
                            LLmoji = ma.ml.Πй()
                        End If
                        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                        LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                        LTop = saedX + 3 - LMsize.Height / 2
                        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                    ElseIf ma.mh.TokusyuKabeHkeisanChk And Check偏心率.Checked And (ma.mh.Bairiitu50upChk(0) Or ma.mh.Bairiitu50upChk(1) Or ma.mh.Bairiitu50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked Then
                            LLmoji = ma.ml.Πк()
                        Else
                            LLmoji = ma.ml.Πл()
                        End If
                        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                        LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                        LTop = saedX + 3 - LMsize.Height / 2
                        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                    ElseIf ma.mh.TokusyuKabeJkeisanChk And Check壁率比.Checked And (ma.mh.Jusoku50upChk(0) Or ma.mh.Jusoku50upChk(1) Or ma.mh.Jusoku50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked Then
                            LLmoji = ma.ml.Πм()
                        Else
                            LLmoji = ma.ml.Πн()
                        End If
                        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                        LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                        LTop = saedX + 3 - LMsize.Height / 2
                        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                    Else
                        If My.Forms.maincad.Radio軸組工法.Checked Then
                            LLmoji = ma.ml.oil
                            LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                            LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                            LTop = saedX + 3 - LMsize.Height / 2
                            e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                        End If
                    End If
                    FontSize = 8
                    FontObj.Dispose()
                    FontObj = New Font(ma.mh.InsatuFont, FontSize, FontStyle.Regular)
                    LLmoji = Format(Val(ma.mh.KabeYoso(PCount, 8)), ma.ml.kfa)
                    LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                    LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                    LTop = saedX + 6 - LMsize.Height / 2
                    e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                ElseIf Val(ma.mh.KabeYoso(PCount, 9)) = 1 And Val(ma.mh.KabeYoso(PCount, 6)) < Val(ma.mh.KabeYoso(PCount, 13)) And ma.mh.Nchi50upChk Then
                    LLmoji = Format(Val(ma.mh.KabeYoso(PCount, 6)), ma.ml.kfa)
                    LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                    LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                    LTop = saedX - LMsize.Height / 2
                    e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                    FontSize = 6
                    FontObj.Dispose()
                    FontObj = New Font(ma.mh.InsatuFont, FontSize, FontStyle.Regular)
                    If ma.mh.TokusyuKabeHkeisanChk And ma.mh.TokusyuKabeJkeisanChk And Check偏心率.Checked And Check壁率比.Checked And (ma.mh.Bairiitu50upChk(0) Or ma.mh.Bairiitu50upChk(1) Or ma.mh.Bairiitu50upChk(2)) And (ma.mh.Jusoku50upChk(0) Or ma.mh.Jusoku50upChk(1) Or ma.mh.Jusoku50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked Then
                            LLmoji = ma.ml.Πи()
                        Else
                            LLmoji = ma.ml.Πй()
                        End If
                        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                        LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                        LTop = saedX + 3 - LMsize.Height / 2
                        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                    ElseIf ma.mh.TokusyuKabeHkeisanChk And Check偏心率.Checked And (ma.mh.Bairiitu50upChk(0) Or ma.mh.Bairiitu50upChk(1) Or ma.mh.Bairiitu50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked Then
                            LLmoji = ma.ml.Πк()
                        Else
                            LLmoji = ma.ml.Πл()
                        End If
                        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                        LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                        LTop = saedX + 3 - LMsize.Height / 2
                        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                    ElseIf ma.mh.TokusyuKabeJkeisanChk And Check壁率比.Checked And (ma.mh.Jusoku50upChk(0) Or ma.mh.Jusoku50upChk(1) Or ma.mh.Jusoku50upChk(2)) Then
                        If My.Forms.maincad.Radio軸組工法.Checked Then
                            LLmoji = ma.ml.Πм()
                        Else
                            LLmoji = ma.ml.Πн()
                        End If
                        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                        LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                        LTop = saedX + 3 - LMsize.Height / 2
                        e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                    Else
                        If My.Forms.maincad.Radio軸組工法.Checked Then
                            LLmoji = ma.ml.oil
                            LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                            LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                            LTop = saedX + 3 - LMsize.Height / 2
                            e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                        End If
                    End If
                    FontSize = 8
                    FontObj.Dispose()
                    FontObj = New Font(ma.mh.InsatuFont, FontSize, FontStyle.Regular)
                    ' Column 13, not column 8, is what distinguishes this branch's bottom line.
                    LLmoji = Format(Val(ma.mh.KabeYoso(PCount, 13)), ma.ml.kfa)
                    LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                    LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                    LTop = saedX + 6 - LMsize.Height / 2
                    e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                Else
                    ' The fallback prints only the column 6 value, centred on the row's first text
                    ' line, and the font stays at 8 points.
                    LLmoji = Format(Val(ma.mh.KabeYoso(PCount, 6)), ma.ml.kfa)
                    LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                    LLeft = ma.mh.PLeft + 7.5 + 20 - LMsize.Width / 2
                    LTop = saedX - LMsize.Height / 2
                    e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
                End If
            Else
                LLmoji = ""
            End If
            ' Columns 0, 1 and 2 hold up to three text lines for the wide middle column. Each is
            ' skipped when empty, which leaves a blank line without shifting the others.
            LLmoji = ma.mh.KabeYoso(PCount, 0)
            If LLmoji <> "" Then
                LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                ' Left-aligned 5 inside the middle column (PLeft + 45 against the rule at 40),
                ' unlike the centred numeric columns.
                LLeft = ma.mh.PLeft + 7.5 + 37.5
                LTop = saedX - LMsize.Height / 2
                e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
            End If
            ' Columns 3, 4 and 5 hold numbers that line up with text columns 0, 1 and 2 on the
            ' same three lines. They are printed centred in the fourth column and are left out
            ' when zero or blank.
            If Val(ma.mh.KabeYoso(PCount, 3)) > 0 Then
                LLmoji = Format(Val(ma.mh.KabeYoso(PCount, 3)), ma.ml.kfa)
                ' For entries with column 9 equal to 1, a positive companion value (column 10 for
                ' line one, 11 for two, 12 for three) is appended between the oim and lpw strings
                ' on the same line.
                If Val(ma.mh.KabeYoso(PCount, 9)) = 1 And Val(ma.mh.KabeYoso(PCount, 10)) > 0 Then
                    LLmoji = LLmoji & ma.ml.oim & Format(Val(ma.mh.KabeYoso(PCount, 10)), ma.ml.kfa) & ma.ml.lpw
                End If
                LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                LLeft = ma.mh.PLeft + 150 - LMsize.Width / 2
                LTop = saedX - LMsize.Height / 2
                e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
            End If
            ' The three text lines of a row are 3 apart, so row n's lines sit at 3, 6 and 9 below
            ' its rule.
            saedX = saedX + 3
            LLmoji = ma.mh.KabeYoso(PCount, 1)
            If LLmoji <> "" Then
                LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                LLeft = ma.mh.PLeft + 7.5 + 37.5
                LTop = saedX - LMsize.Height / 2
                e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
            End If
            ' Second line: column 4 pairs with companion column 11.
            If Val(ma.mh.KabeYoso(PCount, 4)) > 0 Then
                LLmoji = Format(Val(ma.mh.KabeYoso(PCount, 4)), ma.ml.kfa)
                If Val(ma.mh.KabeYoso(PCount, 9)) = 1 And Val(ma.mh.KabeYoso(PCount, 11)) > 0 Then
                    LLmoji = LLmoji & ma.ml.oim & Format(Val(ma.mh.KabeYoso(PCount, 11)), ma.ml.kfa) & ma.ml.lpw
                End If
                LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                LLeft = ma.mh.PLeft + 150 - LMsize.Width / 2
                LTop = saedX - LMsize.Height / 2
                e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
            End If
            ' Third line: column 5 pairs with companion column 12.
            saedX = saedX + 3
            LLmoji = ma.mh.KabeYoso(PCount, 2)
            If LLmoji <> "" Then
                LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                LLeft = ma.mh.PLeft + 7.5 + 37.5
                LTop = saedX - LMsize.Height / 2
                e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
            End If
            If Val(ma.mh.KabeYoso(PCount, 5)) > 0 Then
                LLmoji = Format(Val(ma.mh.KabeYoso(PCount, 5)), ma.ml.kfa)
                If Val(ma.mh.KabeYoso(PCount, 9)) = 1 And Val(ma.mh.KabeYoso(PCount, 12)) > 0 Then
                    LLmoji = LLmoji & ma.ml.oim & Format(Val(ma.mh.KabeYoso(PCount, 12)), ma.ml.kfa) & ma.ml.lpw
                End If
                LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
                LLeft = ma.mh.PLeft + 150 - LMsize.Width / 2
                LTop = saedX - LMsize.Height / 2
                e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
            End If
        Next
        ' Closes the table 2 below the last text line, matching the spacing used before each row
        ' rule inside the loop.
        saedX = saedX + 2
        Pen1.Width = 0.3
        e.DrawLine(Pen1, ma.mh.PLeft, saedX, ma.mh.PLeft + 180, saedX)

        ' The vertical rules run from saedY (the top rule) down to the bottom rule. They can only
        ' be drawn now because the bottom depends on the row loop.
        e.DrawLine(Pen1, ma.mh.PLeft, saedY, ma.mh.PLeft, saedX)
        e.DrawLine(Pen1, ma.mh.PLeft + 180, saedY, ma.mh.PLeft + 180, saedX)
        Pen1.Width = 0.1
        ' Thin dividers at 15, 40, 140 and 160 mark the boundaries whose midpoints were used to
        ' centre the header and cell text.
        e.DrawLine(Pen1, ma.mh.PLeft + 15, saedY, ma.mh.PLeft + 15, saedX)
        e.DrawLine(Pen1, ma.mh.PLeft + 40, saedY, ma.mh.PLeft + 40, saedX)
        e.DrawLine(Pen1, ma.mh.PLeft + 140, saedY, ma.mh.PLeft + 140, saedX)
        e.DrawLine(Pen1, ma.mh.PLeft + 160, saedY, ma.mh.PLeft + 160, saedX)


        ' The footnote is added under the table only when the H calculation is on and the
        ' Bairiitu50upChk flag for the current bpn is set. bpn 1, 2 and 3 map to flag indexes 0, 1
        ' and 2, and the three branches are otherwise identical.
        If bpn = 1 And ma.mh.TokusyuKabeHkeisanChk And ma.mh.Bairiitu50upChk(0) Then
            saedX = saedX + 3
            LLmoji = ma.ml.Πо()
            LMsize = e.MeasureString(LLmoji, FontObj, 3000, LF)
            ' Right-aligned to the table's right edge by subtracting the measured width from PLeft
            ' + 180.
            LLeft = ma.mh.PLeft + 180 - LMsize.Width
            LTop = saedX - LMsize.Height / 2
            e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
        ElseIf bpn = 2 And ma.mh.TokusyuKabeHkeisanChk And ma.mh.Bairiitu50upChk(1) Then
            saedX = saedX + 3
            LLmoji = ma.ml.Πо()
            LMsize = e.MeasureString(LLmoji, FontObj, 3000, LF)
            LLeft = ma.mh.PLeft + 180 - LMsize.Width
            LTop = saedX - LMsize.Height / 2
            e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
        ElseIf bpn = 3 And ma.mh.TokusyuKabeHkeisanChk And ma.mh.Bairiitu50upChk(2) Then
            saedX = saedX + 3
            LLmoji = ma.ml.Πо()
            LMsize = e.MeasureString(LLmoji, FontObj, 3000, LF)
            LLeft = ma.mh.PLeft + 180 - LMsize.Width
            LTop = saedX - LMsize.Height / 2
            e.DrawString(LLmoji, FontObj, Brushes.Black, LLeft, LTop)
        End If
        ' Normal exit releases the GDI objects created here, and Exit Sub keeps the error block
        ' below from running.
        FontObj.Dispose()
        Pen1.Dispose()
        Line2.Dispose()
        Exit Sub
mojiout:
        ' The error path switches to a 72-point bold font in the ma.ml.Ό family. Disposing the
        ' current font first keeps the old handle from being left open.
        FontSize = 72
        FontObj.Dispose()
        FontObj = New Font(ma.ml.Ό, FontSize, FontStyle.Bold)
        LLmoji = ma.ml.nxn
        LMsize = e.MeasureString(LLmoji, FontObj, 5000, LF)
        ' Centred horizontally on the fixed x = 105 rather than on PLeft, and 140 below PTop, in
        ' grey so it stands out from the black table text.
        LLeft = 105 - LMsize.Width / 2
        LTop = ma.mh.PTop + 140 - LMsize.Height / 2
        e.DrawString(LLmoji, FontObj, Brushes.Gray, LLeft, LTop)
        ' The error path releases the same three objects as the normal exit.
        FontObj.Dispose()
        Pen1.Dispose()
        Line2.Dispose()
    End Sub

End Class
