' Draws a table of wall quantities for one floor and direction onto a Graphics surface, and can
' loop back once to draw the other direction below it. A single local vertical cursor moves down
' through a centred title, a two-row header, one row per wall entry, optional performance-wall
' rows, a totals block, a frame and a line of notes. Text comes from ml calls and numbers from mh
' arrays picked by bpn and bpk. Most columns are right-aligned by subtracting each measured width
' from a fixed right edge. Flags raised while the rows are drawn decide which notes appear under
' the frame. When both directions fit on the page, a GoTo back to the top draws the second
' direction.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Scratch text: each step stores the string to measure and draw here, and the next step
    ''' overwrites it. Because it is a field, it keeps its value across the call to
    ''' Seino_Kabe_Senhen_View, which is made between filling it and drawing it.
    ''' </summary>
    Private i1 As String
    ''' <summary>
    ''' When true, an extra heading is drawn at 157 in the footer, and a Seino_JUN total is drawn
    ''' centred on 170 in the totals row.
    ''' </summary>
    Private bBunbu As Boolean

    ''' <summary>
    ''' Draws the wall-quantity summary for floor bpn and direction bpk (1 or 2) onto ｺｳ, starting
    ''' below mh.PTop and moving the shared cursor PMEi down as it goes. Horizontal positions are
    ''' offsets from mh.PLeft on a table 182 units wide, and rows are 3 units apart. On return bpk
    ''' may have been changed to 2, and PMEi sits just below the frame.
    ''' </summary>
    Private Sub 壁量計算Y描画(ByVal ｺｳ As Graphics)

        ' RGB builds an OLE colour value, which FromOle turns into black. One pen draws every
        ' rule; its width switches between 0.3 for the top rule and the frame, and 0.1 for the
        ' inner rules.
        Dim p0 As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        ' Vertical cursor for the whole drawing; every text and line position is computed from it.
        Dim PMEi As Single
        ' Keeps the height of the thick top rule so the side borders can later be drawn from there
        ' down to the bottom rule.
        Dim PMEj As Single
        ' Keeps the height of the rule above the totals row, drawn when the frame is closed.
        Dim PMEk As Single

        ' Font size is tracked in PF9, and a new Font is built each time it changes: 12 for the
        ' title, 9 for headers and totals, 8 for rows, and 7 or 6 for small marks.
        Dim PF9 As Single = 9
        Dim PFont As Font = New Font(mh.InsatuFont, PF9, FontStyle.Regular)
        Dim PMEa As Single
        Dim PMEb As Single
        ' Default StringFormat, passed to every MeasureString so all widths used for
        ' right-alignment follow the same layout rules.
        Dim Moji As New StringFormat

        ' Endpoint buffer for the frame lines. Only indexes 1 to 4 are written, holding x1, y1, x2
        ' and y2 after truncation with Int.
        Dim 存在 = New Single(4) {}
        Dim X As Integer = 0
        Dim Y1 As Integer = 0
        Dim Hhantei(3) As Boolean
        Dim Vhantei(3) As Boolean

        Dim S1 As SizeF

        Dim Moji1 As String = ""
        Dim Moji2 As String = ""
        Dim Moji3 As String = ""

        ' Set to 1 when any row's column 1 value passes the greater-than-5 test; it triggers the
        ' ml.ΠΓ text under the frame.
        Dim PVl0 As Integer = 0

        Dim Cut As Integer

        ' Holds the most recent positive Cut code from an eccentricity row. Any nonzero value
        ' prints the ml.ΠΔ text under the frame, plus the ml.ΠΖ text when the eccentricity box is
        ' checked.
        Dim Kasidori_flg As Integer = 0
        ' Set to 1 when any row's column 14 exceeds 3.2. It prints the ml.ΠΒ text at the left edge
        ' under the frame and pushes the other texts on that line to the right.
        Dim Kasidori_Ctrl As Integer = 0

        ' The first pass starts 2 units below the top margin and jumps past the step below, which
        ' is used only when the second direction is drawn.
        PMEi = mh.PTop + 2
        GoTo 見出し

壁量集計ç:
        ' Reached only from the jump at the end, when the cursor sits at the previous frame's
        ' bottom. The fraction is dropped and 8 is added, so 187.6 becomes 195; this leaves room
        ' for the first table's notes, which are centred 3 below the frame.
        PMEi = Fix(PMEi) + 8

見出し:
        p0.Width = 0.1
        ' The title uses 12 points; 9 is restored right after it is drawn.
        PF9 = 12
        PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)

        ' Title text is picked by floor and direction; the six pairs cover bpn 1 to 3 with bpk 1
        ' or 2.
        If bpn = 1 And bpk = 1 Then i1 = ml.sqn()
        If bpn = 1 And bpk = 2 Then i1 = ml.sqo()
        If bpn = 2 And bpk = 1 Then i1 = ml.sqp()
        If bpn = 2 And bpk = 2 Then i1 = ml.sqq()
        If bpn = 3 And bpk = 1 Then i1 = ml.Πµ()
        If bpn = 3 And bpk = 2 Then i1 = ml.sqr()
        S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
        ' Centred over a 180-unit span: a title 40 wide starts at PLeft + 70.
        PMEa = mh.PLeft + ((180 - S1.Width) / 2)
        PMEb = PMEi
        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

        PF9 = 9
        PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)

        ' Drop 6 below the title and draw the thick top rule across the full 182 width.
        PMEi = PMEi + 6
        PMEj = PMEi
        p0.Width = 0.3
        ｺｳ.DrawLine(p0, mh.PLeft, PMEi, mh.PLeft + 182, PMEi)
        p0.Width = 0.1
        ' Header texts are centred vertically on this line by subtracting half their measured
        ' height.
        PMEi = PMEi + 3

        ' The heading of the first column depends on the direction.
        If bpk = 1 Then
            i1 = ml.kfx()
        Else
            i1 = ml.kfw()
        End If

        S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
        ' Right-aligned: with the edge at 17 and a text 12 wide, it starts at PLeft + 5. Data rows
        ' and totals use the same edge for this column.
        PMEa = mh.PLeft + 17 - S1.Width
        PMEb = PMEi - S1.Height / 2
        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

        ' The remaining fixed headings are right-aligned to edges 39, 61 and 78, the same edges
        ' the row values use.
        i1 = ml.ojn()
        S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
        PMEa = mh.PLeft + 39 - S1.Width
        PMEb = PMEi - S1.Height / 2
        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)


        i1 = ml.oku()
        S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
        PMEa = mh.PLeft + 61 - S1.Width
        PMEb = PMEi - S1.Height / 2
        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

        i1 = ml.ojo()
        S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
        PMEa = mh.PLeft + 78 - S1.Width
        PMEb = PMEi - S1.Height / 2
        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

        ' The eccentricity headings fill the span from 95 to 154. Without the checkbox this span
        ' stays empty, but the frame keeps its full 182 width.
        If Check偏心率.Checked Then
            i1 = ml.sqs()
            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 95 - S1.Width
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

            ' This direction-dependent heading is drawn at both the 115 and the 154 edge.
            If bpk = 1 Then
                i1 = ml.sqt()
            Else
                i1 = ml.squ()
            End If

            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 115 - S1.Width
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

            If bpk = 1 Then
                i1 = ml.lvb()
            Else
                i1 = ml.luw()
            End If

            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 129 - S1.Width
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

            If bpk = 1 Then
                i1 = ml.sqt()
            Else
                i1 = ml.squ()
            End If

            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 154 - S1.Width
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

            ' The ml.Οф text sits 3 units above the header line over both the 129 and the 154
            ' column; the same measured width is reused for both.
            i1 = ml.Οф()
            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 129 - S1.Width
            PMEb = PMEi - 3 - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

            PMEa = mh.PLeft + 154 - S1.Width
            PMEb = PMEi - 3 - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

            ' A 7-point mark is left-anchored at 153 with its bottom one unit below the header
            ' line. The 9-point font is then restored for the rest of the header.
            PF9 = 7
            PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)

            i1 = ml.Α()
            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 153
            PMEb = PMEi + 1 - S1.Height
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

            PF9 = 9
            PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)

        End If

        ' Left-anchored at 160 instead of right-aligned, as are all per-row texts in this last
        ' column.
        i1 = ml.Μп()
        S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
        PMEa = mh.PLeft + 160
        PMEb = PMEi - S1.Height / 2
        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

        ' Second header row, 4 units lower.
        PMEi = PMEi + 4
        i1 = ml.lsc()
        S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
        PMEa = mh.PLeft + 17 - S1.Width
        PMEb = PMEi - S1.Height / 2
        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

        ' The ml.ojp text is drawn under both the 61 and the 78 column.
        i1 = ml.ojp()
        S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
        PMEa = mh.PLeft + 61 - S1.Width
        PMEb = PMEi - S1.Height / 2
        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

        i1 = ml.ojp()
        S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
        PMEa = mh.PLeft + 78 - S1.Width
        PMEb = PMEi - S1.Height / 2
        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

        ' Second-row eccentricity headings; the one at 121 is left-anchored.
        If Check偏心率.Checked Then
            If bpk = 1 Then
                i1 = ml.Πº()
            Else
                i1 = ml.sqv()
            End If
            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 95 - S1.Width
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

            If bpk = 1 Then
                i1 = ml.sqw()
            Else
                i1 = ml.sqx()
            End If
            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 121
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

        End If

        ' Rule under the header. The cursor then backs up 1.5, so row X, drawn at PMEi + 3X,
        ' starts 1.5 below the rule when X is 1, and each later row is 3 lower.
        PMEi = PMEi + 3
        ｺｳ.DrawLine(p0, mh.PLeft, PMEi, mh.PLeft + 182, PMEi)
        ' Rows use the 8-point font; each temporary 6-point mark switches back to 8 right after it
        ' is drawn.
        PF9 = 8
        PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)
        PMEi = PMEi - 1.5
        ' The X and Y directions run the same steps over separate arrays, so a change to one
        ' branch normally needs the same change in the other.
        If bpk = 1 Then

            ' The note flags are reset for each direction, so the second pass reports only its own
            ' rows.
            PVl0 = 0
            Kasidori_flg = 0
            Kasidori_Ctrl = 0

            ' One row per wall entry. Column 0 is scaled by 1/1000 before formatting, and the bpn
            ' 1 and bpn 2 data come from separate arrays.
            For X = 1 To mh.KabeMaisuDataX(bpn)

                If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1X(X, 0) / 1000, ml.lmt())
                If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2X(X, 0) / 1000, ml.lmt())

                ' Left padding to 10 characters. The text is still right-aligned by its measured
                ' width, so its right edge stays on the column edge.
                If Len(i1) < 10 Then i1 = Space(10 - Len(i1)) & i1

                S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                PMEa = mh.PLeft + 17 - S1.Width
                PMEb = PMEi + (X * 3)
                ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1X(X, 1), ml.kfa())
                If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2X(X, 1), ml.kfa())


                ' Val reads the leading number of the formatted text, so the test sees the rounded
                ' value: "5.0" does not pass and "5.1" does. A passing row gets the ml.sqy prefix
                ' and raises the flag for the note.
                If Val(i1) > 5 Then
                    PVl0 = 1
                    i1 = ml.sqy() & i1
                End If

                ' In this column, Cut only marks that column 11 should be shown beside column 1;
                ' the value 10 has no other meaning here.
                Cut = 0

                If bpn = 1 Then
                    ' Column 11 is shown when the special-wall check is on and column 11 exceeds
                    ' 5, or whenever column 11 is larger than column 1. And and Or here evaluate
                    ' both sides.
                    If ((mh.TokusyuKabeHkeisanChk = True And Val(mh.KabeSyuturyokuData1X(X, 11)) > 5) Or Val(mh.KabeSyuturyokuData1X(X, 11)) > Val(mh.KabeSyuturyokuData1X(X, 1))) Then
                        Moji1 = Format(mh.KabeSyuturyokuData1X(X, 1), ml.kfa())
                        Moji2 = Format(mh.KabeSyuturyokuData1X(X, 11), ml.kfa())

                        ' Only when the two values format differently: 4.0 beside 4.5 gets the
                        ' suffix, while values that are equal after formatting show once.
                        If Moji1 <> Moji2 Then
                            Cut = 10
                        End If
                    End If
                End If

                If bpn = 2 Then
                    If ((mh.TokusyuKabeHkeisanChk = True And Val(mh.KabeSyuturyokuData2X(X, 11)) > 5) Or Val(mh.KabeSyuturyokuData2X(X, 11)) > Val(mh.KabeSyuturyokuData2X(X, 1))) Then
                        Moji1 = Format(mh.KabeSyuturyokuData2X(X, 1), ml.kfa())
                        Moji2 = Format(mh.KabeSyuturyokuData2X(X, 11), ml.kfa())

                        If Moji1 <> Moji2 Then
                            Cut = 10
                        End If
                    End If
                End If

                ' The column 11 value is appended between the ml.lpv and ml.lpw texts, after the
                ' column 1 value and any prefix.
                If Cut > 0 Then
                    If bpn = 1 Then
                        i1 = i1 & ml.lpv() & Format(mh.KabeSyuturyokuData1X(X, 11), ml.kfa()) & ml.lpw()
                    End If
                    If bpn = 2 Then
                        i1 = i1 & ml.lpv() & Format(mh.KabeSyuturyokuData2X(X, 11), ml.kfa()) & ml.lpw()
                    End If
                End If

                ' Padding only widens short texts; texts already 10 characters or longer are left
                ' unchanged.
                If Len(i1) < 10 Then i1 = Space(10 - Len(i1)) & i1

                S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                PMEa = mh.PLeft + 39 - S1.Width
                PMEb = PMEi + (X * 3)
                ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1X(X, 14), ml.kfa())
                If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2X(X, 14), ml.kfa())

                ' When column 14 exceeds 3.2, a 6-point mark is drawn starting at the column's
                ' right edge of 39, so it follows the column 1 figure without moving it.
                If Val(i1) > 3.2 Then
                    Kasidori_Ctrl = 1
                    PF9 = 6
                    PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)
                    i1 = ml.oux() & i1
                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 39
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                    ' Restore the row font before the next column is measured.
                    PF9 = 8
                    PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)
                End If

                ' A code of 7 in column 7 replaces the column 2 figure with the ml.Μр text.
                ' Otherwise column 2 is divided by 10, so 25 is formatted as 2.5.
                If bpn = 1 Then
                    If mh.KabeSyuturyokuData1X(X, 7) = 7 Then
                        i1 = ml.Μр()
                    Else
                        i1 = Format(mh.KabeSyuturyokuData1X(X, 2) / 10, ml.kfa())
                    End If
                End If

                If bpn = 2 Then
                    If mh.KabeSyuturyokuData2X(X, 7) = 7 Then
                        i1 = ml.Μр()
                    Else
                        i1 = Format(mh.KabeSyuturyokuData2X(X, 2) / 10, ml.kfa())
                    End If
                End If

                ' This pad counts with mh.StringByteLength.LenB instead of Len and has no length check. Space
                ' raises an error for a negative count, so the text must be no longer than 10 in
                ' LenB units.
                i1 = Space(10 - mh.StringByteLength.LenB(i1)) & i1
                S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                PMEa = mh.PLeft + 61 - S1.Width
                PMEb = PMEi + (X * 3)
                ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                ' When column 17 equals 1, a small mark is left-anchored at 61, just right of this
                ' column's values.
                If (bpn = 1 And mh.KabeSyuturyokuData1X(X, 17) = 1) OrElse (bpn = 2 And mh.KabeSyuturyokuData2X(X, 17) = 1) Then
                    PF9 = 6
                    PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)

                    i1 = ml.mzo()
                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 61
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                    PF9 = 8
                    PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)
                End If


                ' Column 3 goes to the column whose right edge is 78; the first total in the
                ' footer is right-aligned to the same edge.
                If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1X(X, 3), ml.kfa())
                If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2X(X, 3), ml.kfa())

                If Len(i1) < 10 Then i1 = Space(10 - Len(i1)) & i1

                S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)

                PMEa = mh.PLeft + 78 - S1.Width
                PMEb = PMEi + (X * 3)
                ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                ' The eccentricity columns recompute Cut with the same column 1 and column 11
                ' test, but here it takes the code stored in column 13 instead of the marker 10.
                If Check偏心率.Checked Then
                    Moji3 = ""
                    Cut = 0

                    If bpn = 1 Then
                        If ((mh.TokusyuKabeHkeisanChk = True And Val(mh.KabeSyuturyokuData1X(X, 11)) > 5) Or Val(mh.KabeSyuturyokuData1X(X, 11)) > Val(mh.KabeSyuturyokuData1X(X, 1))) Then
                            Moji1 = Format(mh.KabeSyuturyokuData1X(X, 1), ml.kfa())
                            Moji2 = Format(mh.KabeSyuturyokuData1X(X, 11), ml.kfa())

                            If Moji1 <> Moji2 Then
                                Cut = Val(mh.KabeSyuturyokuData1X(X, 13))
                            End If
                        End If
                        ' Column 16 is formatted for every bpn 1 row, whether or not Cut was set.
                        i1 = Format(mh.KabeSyuturyokuData1X(X, 16), ml.kfa())
                    End If

                    If bpn = 2 Then
                        If ((mh.TokusyuKabeHkeisanChk = True And Val(mh.KabeSyuturyokuData2X(X, 11)) > 5) Or Val(mh.KabeSyuturyokuData2X(X, 11)) > Val(mh.KabeSyuturyokuData2X(X, 1))) Then
                            Moji1 = Format(mh.KabeSyuturyokuData2X(X, 1), ml.kfa())
                            Moji2 = Format(mh.KabeSyuturyokuData2X(X, 11), ml.kfa())

                            If Moji1 <> Moji2 Then
                                Cut = Val(mh.KabeSyuturyokuData2X(X, 13))
                            End If
                        End If
                        i1 = Format(mh.KabeSyuturyokuData2X(X, 16), ml.kfa())

                    End If
                    ' Codes 1 to 20 each pick a note text. A positive code outside that range
                    ' still sets Kasidori_flg but leaves Moji3 empty.
                    If Cut > 0 Then

                        If Cut = 1 Then Moji3 = ml.owv()
                        If Cut = 2 Then Moji3 = ml.oww()
                        If Cut = 3 Then Moji3 = ml.owx()
                        If Cut = 4 Then Moji3 = ml.owy()
                        If Cut = 5 Then Moji3 = ml.trd()
                        If Cut = 6 Then Moji3 = ml.owz()
                        If Cut = 7 Then Moji3 = ml.oxa()
                        If Cut = 8 Then Moji3 = ml.oxb()
                        If Cut = 9 Then Moji3 = ml.oxc()
                        If Cut = 10 Then Moji3 = ml.oxd()
                        If Cut = 11 Then Moji3 = ml.oxe()
                        If Cut = 12 Then Moji3 = ml.oxf()
                        If Cut = 13 Then Moji3 = ml.kro()
                        If Cut = 14 Then Moji3 = ml.oxg()
                        If Cut = 15 Then Moji3 = ml.oxh()
                        If Cut = 16 Then Moji3 = ml.oxi()
                        If Cut = 17 Then Moji3 = ml.oxj()
                        If Cut = 18 Then Moji3 = ml.krl()
                        If Cut = 19 Then Moji3 = ml.oxk()
                        If Cut = 20 Then Moji3 = ml.oxl()
                        ' Only positive codes overwrite the flag, so after the loop it holds the
                        ' last positive code, not a count.
                        Kasidori_flg = Cut

                    End If

                    If Len(i1) < 10 Then i1 = Space(10 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 95 - S1.Width
                    PMEb = PMEi + (X * 3)
                    ' The note is appended after measuring, so the number's right edge stays at 95
                    ' and the ml.lme text plus the note run past it. The ml.lme text is appended
                    ' even when Moji3 is empty.
                    i1 = i1 & ml.lme() & Moji3
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1X(X, 4), ml.lmt())
                    If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2X(X, 4), ml.lmt())

                    ' Column 4 is padded to 15 characters for this wider column.
                    If Len(i1) < 15 Then i1 = Space(15 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 115 - S1.Width
                    PMEb = PMEi + (X * 3)
                    ' Same overhang as the previous column: the number ends at 115 and the
                    ' appended texts extend to its right.
                    i1 = i1 & ml.lme() & Moji3
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    ' Column 5 is scaled by 1/1000 and right-aligned at 132; this column never
                    ' gets the note.
                    If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1X(X, 5) / 1000, ml.lmt())
                    If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2X(X, 5) / 1000, ml.lmt())

                    If Len(i1) < 10 Then i1 = Space(10 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 132 - S1.Width
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    ' Column 6 is scaled by 1/1,000,000, so 2,500,000 is formatted as 2.5. Its
                    ' note is appended only when Cut is positive.
                    If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1X(X, 6) / 1000000, ml.lmt())
                    If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2X(X, 6) / 1000000, ml.lmt())

                    If Len(i1) < 15 Then i1 = Space(15 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 154 - S1.Width
                    PMEb = PMEi + (X * 3)
                    If Cut > 0 Then i1 = i1 & ml.lme() & Moji3
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                End If
                ' The ml.loc text closes every wall row at 160, with or without the eccentricity
                ' columns.
                i1 = ml.loc()
                S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                PMEa = mh.PLeft + 160
                PMEb = PMEi + (X * 3)
                ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                ' Row 77 is the last one drawn. The cursor jumps past it by 78 rows of 3, which is
                ' 234 units, and control goes straight to the footer, so the performance rows are
                ' skipped.
                If X = 77 Then PMEi = PMEi + (X + 1) * 3 : GoTo 次ぺージが必要

            Next

            ' After Next, X is one past the count, so X - 1 rows are added. With 20 rows, X is 21
            ' and the cursor moves 60, onto the last drawn row; with no rows it does not move.
            PMEi = PMEi + (X - 1) * 3

            ' The performance-row count for this floor decides whether a second block of rows
            ' follows.
            If mh.Seino_KabeMaisuDataX(bpn) = 0 Then

                ' With no performance rows, step one row past the last wall row.
                PMEi = PMEi + 3

            Else

                ' Performance rows are placed from the current cursor, so performance row 1 lands
                ' one row below the last wall row.
                For X = 1 To mh.Seino_KabeMaisuDataX(bpn)

                    If bpn = 1 Then i1 = Format(mh.Seino_KabeSyuturyokuData1X(X, 0) / 1000, ml.lmt())
                    If bpn = 2 Then i1 = Format(mh.Seino_KabeSyuturyokuData2X(X, 0) / 1000, ml.lmt())

                    ' Unlike the wall rows, these pads have no length check. Space throws for a
                    ' negative count, so each formatted value must be at most 10 characters.
                    i1 = Space(10 - Len(i1)) & i1

                    ' This loop measures with a layout width of 2000, which only makes a
                    ' difference for text wider than 1000.
                    S1 = ｺｳ.MeasureString(i1, PFont, 2000, Moji)
                    PMEa = mh.PLeft + 17 - S1.Width
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    If bpn = 1 Then i1 = Format(mh.Seino_KabeSyuturyokuData1X(X, 1), ml.kfa())
                    If bpn = 2 Then i1 = Format(mh.Seino_KabeSyuturyokuData2X(X, 1), ml.kfa())

                    i1 = Space(10 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 2000, Moji)
                    PMEa = mh.PLeft + 39 - S1.Width
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    If bpn = 1 Then i1 = Format(mh.Seino_KabeSyuturyokuData1X(X, 2) / 10, ml.kfa())
                    If bpn = 2 Then i1 = Format(mh.Seino_KabeSyuturyokuData2X(X, 2) / 10, ml.kfa())

                    i1 = Space(10 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 2000, Moji)
                    PMEa = mh.PLeft + 61 - S1.Width
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    ' When column 9 equals 1, the same small mark is drawn that column 17 triggers
                    ' for wall rows.
                    If (bpn = 1 And mh.Seino_KabeSyuturyokuData1X(X, 9) = 1) OrElse (bpn = 2 And mh.Seino_KabeSyuturyokuData2X(X, 9) = 1) Then

                        PF9 = 6
                        PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)
                        i1 = ml.mzo()
                        S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                        PMEa = mh.PLeft + 61
                        PMEb = PMEi + (X * 3)
                        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                        PF9 = 8
                        PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)

                    End If

                    If bpn = 1 Then i1 = Format(mh.Seino_KabeSyuturyokuData1X(X, 3), ml.kfa())
                    If bpn = 2 Then i1 = Format(mh.Seino_KabeSyuturyokuData2X(X, 3), ml.kfa())

                    i1 = Space(10 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 2000, Moji)
                    PMEa = mh.PLeft + 78 - S1.Width
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    ' Column 4 is taken as it is, without Format.
                    If bpn = 1 Then i1 = mh.Seino_KabeSyuturyokuData1X(X, 4)
                    If bpn = 2 Then i1 = mh.Seino_KabeSyuturyokuData2X(X, 4)

                    ' The call takes no arguments; the text drawn at 160 is whatever i1 holds
                    ' after it returns.
                    Seino_Kabe_Senhen_View()

                    S1 = ｺｳ.MeasureString(i1, PFont, 2000, Moji)
                    PMEa = mh.PLeft + 160
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    ' The limit adds the wall-row count, so wall rows and performance rows
                    ' together stop at 77.
                    If mh.KabeMaisuDataX(bpn) + X = 77 Then PMEi = PMEi + (X + 1) * 3 : GoTo 次ぺージが必要

                Next

                ' X is again one past the count, so the cursor ends one row below the last
                ' performance row, matching the empty case.
                PMEi = PMEi + (X * 3)

            End If

        ElseIf bpk = 2 Then

            ' The flags restart for the Y direction in the same way.
            PVl0 = 0
            Kasidori_flg = 0
            Kasidori_Ctrl = 0

            ' Mirror of the X branch, reading the Y arrays and counts.
            For X = 1 To mh.KabeMaisuDataY(bpn)

                If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1Y(X, 0) / 1000, ml.lmt())
                If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2Y(X, 0) / 1000, ml.lmt())

                If Len(i1) < 10 Then i1 = Space(10 - Len(i1)) & i1

                S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                PMEa = mh.PLeft + 17 - S1.Width
                PMEb = PMEi + (X * 3)
                ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1Y(X, 1), ml.kfa())
                If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2Y(X, 1), ml.kfa())

                If Val(i1) > 5 Then
                    PVl0 = 1
                    i1 = ml.sqy() & i1
                End If

                Cut = 0

                If bpn = 1 Then
                    If ((mh.TokusyuKabeHkeisanChk = True And Val(mh.KabeSyuturyokuData1Y(X, 11)) > 5) Or Val(mh.KabeSyuturyokuData1Y(X, 11)) > Val(mh.KabeSyuturyokuData1Y(X, 1))) Then
                        Moji1 = Format(mh.KabeSyuturyokuData1Y(X, 1), ml.kfa())
                        Moji2 = Format(mh.KabeSyuturyokuData1Y(X, 11), ml.kfa())

                        If Moji1 <> Moji2 Then
                            Cut = 10
                        End If
                    End If
                End If

                If bpn = 2 Then
                    If ((mh.TokusyuKabeHkeisanChk = True And Val(mh.KabeSyuturyokuData2Y(X, 11)) > 5) Or Val(mh.KabeSyuturyokuData2Y(X, 11)) > Val(mh.KabeSyuturyokuData2Y(X, 1))) Then
                        Moji1 = Format(mh.KabeSyuturyokuData2Y(X, 1), ml.kfa())
                        Moji2 = Format(mh.KabeSyuturyokuData2Y(X, 11), ml.kfa())

                        If Moji1 <> Moji2 Then
                            Cut = 10
                        End If
                    End If
                End If

                If Cut > 0 Then
                    If bpn = 1 Then
                        i1 = i1 & ml.lpv() & Format(mh.KabeSyuturyokuData1Y(X, 11), ml.kfa()) & ml.lpw()
                    End If
                    If bpn = 2 Then
                        i1 = i1 & ml.lpv() & Format(mh.KabeSyuturyokuData2Y(X, 11), ml.kfa()) & ml.lpw()
                    End If
                End If

                If Len(i1) < 10 Then i1 = Space(10 - Len(i1)) & i1

                S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                PMEa = mh.PLeft + 39 - S1.Width
                PMEb = PMEi + (X * 3)
                ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1Y(X, 14), ml.kfa())
                If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2Y(X, 14), ml.kfa())

                If Val(i1) > 3.2 Then
                    Kasidori_Ctrl = 1
                    PF9 = 6
                    PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)
                    i1 = ml.oux() & i1
                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 39
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                    PF9 = 8
                    PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)
                End If

                If bpn = 1 Then
                    If mh.KabeSyuturyokuData1Y(X, 7) = 7 Then
                        i1 = ml.Μр()
                    Else
                        i1 = Format(mh.KabeSyuturyokuData1Y(X, 2) / 10, ml.kfa())
                    End If
                End If

                If bpn = 2 Then
                    If mh.KabeSyuturyokuData2Y(X, 7) = 7 Then
                        i1 = ml.Μр()
                    Else
                        i1 = Format(mh.KabeSyuturyokuData2Y(X, 2) / 10, ml.kfa())
                    End If
                End If

                ' Same LenB-based padding as the X branch, with the same rule that the text must
                ' be at most 10 LenB units long.
                i1 = Space(10 - mh.StringByteLength.LenB(i1)) & i1
                S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                PMEa = mh.PLeft + 61 - S1.Width
                PMEb = PMEi + (X * 3)
                ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                If (bpn = 1 And mh.KabeSyuturyokuData1Y(X, 17) = 1) OrElse (bpn = 2 And mh.KabeSyuturyokuData2Y(X, 17) = 1) Then
                    PF9 = 6
                    PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)

                    i1 = ml.mzo()
                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 61
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                    PF9 = 8
                    PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)
                End If

                If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1Y(X, 3), ml.kfa())
                If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2Y(X, 3), ml.kfa())

                If Len(i1) < 10 Then i1 = Space(10 - Len(i1)) & i1

                S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)

                PMEa = mh.PLeft + 78 - S1.Width
                PMEb = PMEi + (X * 3)
                ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                ' Column 16 is formatted here and again inside the bpn tests below; the later
                ' assignment is the one drawn.
                If Check偏心率.Checked Then
                    If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1Y(X, 16), ml.kfa())
                    If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2Y(X, 16), ml.kfa())

                    Moji3 = ""
                    Cut = 0

                    If bpn = 1 Then
                        If ((mh.TokusyuKabeHkeisanChk = True And Val(mh.KabeSyuturyokuData1Y(X, 11)) > 5) Or Val(mh.KabeSyuturyokuData1Y(X, 11)) > Val(mh.KabeSyuturyokuData1Y(X, 1))) Then
                            Moji1 = Format(mh.KabeSyuturyokuData1Y(X, 1), ml.kfa())
                            Moji2 = Format(mh.KabeSyuturyokuData1Y(X, 11), ml.kfa())

                            If Moji1 <> Moji2 Then
                                Cut = Val(mh.KabeSyuturyokuData1Y(X, 13))
                            End If
                        End If
                        i1 = Format(mh.KabeSyuturyokuData1Y(X, 16), ml.kfa())
                    End If

                    If bpn = 2 Then
                        If ((mh.TokusyuKabeHkeisanChk = True And Val(mh.KabeSyuturyokuData2Y(X, 11)) > 5) Or Val(mh.KabeSyuturyokuData2Y(X, 11)) > Val(mh.KabeSyuturyokuData2Y(X, 1))) Then
                            Moji1 = Format(mh.KabeSyuturyokuData2Y(X, 1), ml.kfa())
                            Moji2 = Format(mh.KabeSyuturyokuData2Y(X, 11), ml.kfa())

                            If Moji1 <> Moji2 Then
                                Cut = Val(mh.KabeSyuturyokuData2Y(X, 13))
                            End If
                        End If
                        i1 = Format(mh.KabeSyuturyokuData2Y(X, 16), ml.kfa())

                    End If
                    If Cut > 0 Then

                        If Cut = 1 Then Moji3 = ml.owv()
                        If Cut = 2 Then Moji3 = ml.oww()
                        If Cut = 3 Then Moji3 = ml.owx()
                        If Cut = 4 Then Moji3 = ml.owy()
                        If Cut = 5 Then Moji3 = ml.trd()
                        If Cut = 6 Then Moji3 = ml.owz()
                        If Cut = 7 Then Moji3 = ml.oxa()
                        If Cut = 8 Then Moji3 = ml.oxb()
                        If Cut = 9 Then Moji3 = ml.oxc()
                        If Cut = 10 Then Moji3 = ml.oxd()
                        If Cut = 11 Then Moji3 = ml.oxe()
                        If Cut = 12 Then Moji3 = ml.oxf()
                        If Cut = 13 Then Moji3 = ml.kro()
                        If Cut = 14 Then Moji3 = ml.oxg()
                        If Cut = 15 Then Moji3 = ml.oxh()
                        If Cut = 16 Then Moji3 = ml.oxi()
                        If Cut = 17 Then Moji3 = ml.oxj()
                        If Cut = 18 Then Moji3 = ml.krl()
                        If Cut = 19 Then Moji3 = ml.oxk()
                        If Cut = 20 Then Moji3 = ml.oxl()
                        Kasidori_flg = Cut

                    End If

                    If Len(i1) < 10 Then i1 = Space(10 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 95 - S1.Width
                    PMEb = PMEi + (X * 3)
                    i1 = i1 & ml.lme() & Moji3
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1Y(X, 4), ml.lmt())
                    If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2Y(X, 4), ml.lmt())

                    If Len(i1) < 15 Then i1 = Space(15 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 115 - S1.Width
                    PMEb = PMEi + (X * 3)
                    i1 = i1 & ml.lme() & Moji3
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1Y(X, 5) / 1000, ml.lmt())
                    If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2Y(X, 5) / 1000, ml.lmt())

                    If Len(i1) < 10 Then i1 = Space(10 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 132 - S1.Width
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    If bpn = 1 Then i1 = Format(mh.KabeSyuturyokuData1Y(X, 6) / 1000000, ml.lmt())
                    If bpn = 2 Then i1 = Format(mh.KabeSyuturyokuData2Y(X, 6) / 1000000, ml.lmt())

                    If Len(i1) < 15 Then i1 = Space(15 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 154 - S1.Width
                    PMEb = PMEi + (X * 3)
                    If Cut > 0 Then i1 = i1 & ml.lme() & Moji3
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                End If
                i1 = ml.loc()
                S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                PMEa = mh.PLeft + 160
                PMEb = PMEi + (X * 3)
                ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                ' Same 77-row cutoff as in the X branch.
                If X = 77 Then PMEi = PMEi + (X + 1) * 3 : GoTo 次ぺージが必要

            Next

            ' Moves the cursor onto the last Y wall row, as in the X branch.
            PMEi = PMEi + (X - 1) * 3

            If mh.Seino_KabeMaisuDataY(bpn) = 0 Then

                PMEi = PMEi + 3

            Else

                For X = 1 To mh.Seino_KabeMaisuDataY(bpn)

                    If bpn = 1 Then i1 = Format(mh.Seino_KabeSyuturyokuData1Y(X, 0) / 1000, ml.lmt())
                    If bpn = 2 Then i1 = Format(mh.Seino_KabeSyuturyokuData2Y(X, 0) / 1000, ml.lmt())

                    i1 = Space(10 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 2000, Moji)
                    PMEa = mh.PLeft + 17 - S1.Width
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    If bpn = 1 Then i1 = Format(mh.Seino_KabeSyuturyokuData1Y(X, 1), ml.kfa())
                    If bpn = 2 Then i1 = Format(mh.Seino_KabeSyuturyokuData2Y(X, 1), ml.kfa())

                    i1 = Space(10 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 2000, Moji)
                    PMEa = mh.PLeft + 39 - S1.Width
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    If bpn = 1 Then i1 = Format(mh.Seino_KabeSyuturyokuData1Y(X, 2) / 10, ml.kfa())
                    If bpn = 2 Then i1 = Format(mh.Seino_KabeSyuturyokuData2Y(X, 2) / 10, ml.kfa())

                    i1 = Space(10 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 2000, Moji)
                    PMEa = mh.PLeft + 61 - S1.Width
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    If (bpn = 1 And mh.Seino_KabeSyuturyokuData1Y(X, 9) = 1) OrElse (bpn = 2 And mh.Seino_KabeSyuturyokuData2Y(X, 9) = 1) Then

                        PF9 = 6
                        PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)
                        i1 = ml.mzo()
                        S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                        PMEa = mh.PLeft + 61
                        PMEb = PMEi + (X * 3)
                        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                        PF9 = 8
                        PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)

                    End If

                    If bpn = 1 Then i1 = Format(mh.Seino_KabeSyuturyokuData1Y(X, 3), ml.kfa())
                    If bpn = 2 Then i1 = Format(mh.Seino_KabeSyuturyokuData2Y(X, 3), ml.kfa())

                    i1 = Space(10 - Len(i1)) & i1

                    S1 = ｺｳ.MeasureString(i1, PFont, 2000, Moji)
                    PMEa = mh.PLeft + 78 - S1.Width
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    If bpn = 1 Then i1 = mh.Seino_KabeSyuturyokuData1Y(X, 4)
                    If bpn = 2 Then i1 = mh.Seino_KabeSyuturyokuData2Y(X, 4)

                    Seino_Kabe_Senhen_View()

                    S1 = ｺｳ.MeasureString(i1, PFont, 2000, Moji)
                    PMEa = mh.PLeft + 160
                    PMEb = PMEi + (X * 3)
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    ' As in the X branch, wall rows and performance rows together stop at 77.
                    ' The test is an equality, so it triggers only when the sum reaches exactly
                    ' 77 inside this loop.
                    If mh.KabeMaisuDataY(bpn) + X = 77 Then PMEi = PMEi + (X + 1) * 3 : GoTo 次ぺージが必要

                Next

                ' The cursor ends one row below the last Y performance row.
                PMEi = PMEi + (X * 3)

            End If

        End If

次ぺージが必要:

        ' Footer: move down one row, record PMEk for the rule above the totals, then centre the
        ' footer labels 3 units further down.
        PMEi = PMEi + 3
        PMEk = PMEi
        PF9 = 9
        PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)
        PMEi = PMEi + 3

        ' Footer labels use the 9-point font and the same right edges as the columns above, except
        ' the eccentricity labels, which use 93, 117 and 156.
        i1 = ml.Є()
        S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
        PMEa = mh.PLeft + 17 - S1.Width
        PMEb = PMEi - S1.Height / 2
        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

        i1 = ml.sqz()
        S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
        PMEa = mh.PLeft + 78 - S1.Width
        PMEb = PMEi - S1.Height / 2
        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

        If Check偏心率.Checked Then

            If bpk = 1 Then
                i1 = ml.ΠΈ()
            Else
                i1 = ml.ΠΉ()
            End If
            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 93 - S1.Width
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

            If bpk = 1 Then
                i1 = ml.ΠΊ()
            Else
                i1 = ml.ΠΌ()
            End If

            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 117 - S1.Width
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

            If bpk = 1 Then
                i1 = ml.ΠΎ()
            Else
                i1 = ml.ΠΏ()
            End If

            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 156 - S1.Width
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)


            ' The ml.Οф text goes 3 units above this line, right-aligned at 153.
            i1 = ml.Οф()
            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 153 - S1.Width
            PMEb = PMEi - 3 - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)


            PF9 = 7
            PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)

            i1 = ml.Α()
            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 154 - S1.Width
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)


            PF9 = 9
            PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)

        End If

        ' Heading for the extra column, left-anchored at 157.
        If bBunbu Then
            i1 = ml.Πΐ()
            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 157
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
        End If


        ' The totals row sits 4 units below the footer labels.
        PMEi = PMEi + 4

        ' Method 21 formats no totals, so its totals columns stay blank.
        i1 = ""
        If mh.KeisanHoho <> 21 Then
            If bpk = 1 Then
                i1 = Format(mh.Seino_SumKabeRyoX(bpn), ml.kfa())
            Else
                i1 = Format(mh.Seino_SumKabeRyoY(bpn), ml.kfa())
            End If
        End If

        S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
        PMEa = mh.PLeft + 78 - S1.Width
        PMEb = PMEi - S1.Height / 2
        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)


        If Check偏心率.Checked Then
            If mh.KeisanHoho <> 21 Then
                If bpk = 1 Then
                    i1 = Format(mh.Seino_SumKabeRyo50upX(bpn), ml.kfa())
                Else
                    i1 = Format(mh.Seino_SumKabeRyo50upY(bpn), ml.kfa())
                End If
            End If

            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            ' In eccentricity mode, three more totals follow at the 95, 115 and 154 edges.
            PMEa = mh.PLeft + 95 - S1.Width
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

            If mh.KeisanHoho <> 21 Then
                If bpk = 1 Then
                    i1 = Format(mh.Seino_SumKabeKryoriX(bpn) / 1000, ml.lmt())
                Else
                    i1 = Format(mh.Seino_SumKabeKryoriY(bpn) / 1000, ml.lmt())
                End If
            End If

            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 115 - S1.Width
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

            ' The last total is scaled by 1/1,000,000, like the per-row values under the 154 edge.
            If mh.KeisanHoho <> 21 Then
                If bpk = 1 Then
                    i1 = Format(mh.Seino_SumKabeNejiriX(bpn) / 1000000, ml.lmt())
                Else
                    i1 = Format(mh.Seino_SumKabeNejiriY(bpn) / 1000000, ml.lmt())
                End If
            End If

            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            PMEa = mh.PLeft + 154 - S1.Width
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
        End If

        If bBunbu Then
            If bpk = 1 Then
                i1 = Format(mh.Seino_JUNKabeRyoX(bpn), ml.kfa())
            Else
                i1 = Format(mh.Seino_JUNKabeRyoY(bpn), ml.kfa())
            End If
            S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
            ' Centred on 170: a value 10 wide starts at PLeft + 165.
            PMEa = mh.PLeft + 170 - (S1.Width / 2)
            PMEb = PMEi - S1.Height / 2
            ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)


        End If

        ' An extra row appears only when the SumKabeRyo total is larger than the Seino_ total for
        ' this floor and direction; equal totals add nothing.
        If mh.KeisanHoho <> 21 Then
            If bpk = 1 Then
                If mh.SumKabeRyoX1(bpn) > mh.Seino_SumKabeRyoX(bpn) Then
                    PMEi = PMEi + 4
                    i1 = ml.ΠΑ()
                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 15
                    PMEb = PMEi - S1.Height / 2
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    ' The width is measured without the closing ml.lpw text, so the value ends at
                    ' 75 and the closing text extends past it.
                    i1 = ml.lpv() & Format(mh.SumKabeRyoX1(bpn), ml.kfa())
                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 75 - S1.Width
                    PMEb = PMEi - S1.Height / 2

                    i1 = ml.lpv() & Format(mh.SumKabeRyoX1(bpn), ml.kfa()) & ml.lpw()
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                End If
            Else
                If mh.SumKabeRyoY1(bpn) > mh.Seino_SumKabeRyoY(bpn) Then
                    ' Same extra row for the Y direction.
                    PMEi = PMEi + 4
                    i1 = ml.ΠΑ()
                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 15
                    PMEb = PMEi - S1.Height / 2
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                    i1 = ml.lpv() & Format(mh.SumKabeRyoY1(bpn), ml.kfa())
                    S1 = ｺｳ.MeasureString(i1, PFont, 1000, Moji)
                    PMEa = mh.PLeft + 75 - S1.Width
                    PMEb = PMEi - S1.Height / 2

                    i1 = ml.lpv() & Format(mh.SumKabeRyoY1(bpn), ml.kfa()) & ml.lpw()
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                End If
            End If
        End If

        If bpn = 1 And mh.TokusyuKabeHkeisanChk And mh.Bairiitu50upChk(0) Then

        ElseIf (bpn = 2 And mh.TokusyuKabeHkeisanChk And mh.Bairiitu50upChk(1)) Then

        ElseIf (bpn = 3 And mh.TokusyuKabeHkeisanChk And mh.Bairiitu50upChk(2)) Then

        End If

        ' Close the frame: a bottom rule 3 units below the last row, two sides from the top rule
        ' down to it, and a rule at PMEk above the totals. Int drops the fractions, so the lines
        ' fall on whole units.
        p0.Width = 0.3
        PMEi = PMEi + 3
        存在(1) = Int(mh.PLeft)
        存在(2) = Int(PMEi)
        存在(3) = Int(mh.PLeft + 182)
        存在(4) = Int(PMEi)
        ｺｳ.DrawLine(p0, 存在(1), 存在(2), 存在(3), 存在(4))

        存在(1) = Int(mh.PLeft)
        存在(2) = Int(PMEj)
        存在(3) = Int(mh.PLeft)
        存在(4) = Int(PMEi)
        ｺｳ.DrawLine(p0, 存在(1), 存在(2), 存在(3), 存在(4))

        存在(1) = Int(mh.PLeft + 182)
        存在(2) = Int(PMEj)
        存在(3) = Int(mh.PLeft + 182)
        存在(4) = Int(PMEi)
        ｺｳ.DrawLine(p0, 存在(1), 存在(2), 存在(3), 存在(4))

        存在(1) = Int(mh.PLeft)
        存在(2) = Int(PMEk)
        存在(3) = Int(mh.PLeft + 182)
        存在(4) = Int(PMEk)
        ｺｳ.DrawLine(p0, 存在(1), 存在(2), 存在(3), 存在(4))

        ' Back to the thin width, so a second pass draws its inner rules thin; its top rule sets
        ' 0.3 itself.
        p0.Width = 0.1

        If mh.KeisanHoho <> 21 Then
            PF9 = 8
            PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)

            ' The horizontal slots move right when the ml.ΠΒ text takes the left edge: 17 becomes
            ' 34, 37 becomes 54, and 66 becomes 82.
            If bpk = 1 Then
                If Kasidori_Ctrl = 1 Then
                    i1 = ml.ΠΒ()
                    S1 = ｺｳ.MeasureString(i1, PFont, 3000, Moji)
                    PMEa = mh.PLeft
                    PMEb = PMEi + 3 - S1.Height / 2
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                End If

                If PVl0 = 1 Then
                    i1 = ml.ΠΓ()
                    S1 = ｺｳ.MeasureString(i1, PFont, 3000, Moji)
                    If Kasidori_Ctrl = 1 Then PMEa = mh.PLeft + 34
                    If Kasidori_Ctrl = 0 Then PMEa = mh.PLeft + 17
                    PMEb = PMEi + 3 - S1.Height / 2
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                End If

                If Kasidori_flg > 0 Then
                    i1 = ml.ΠΔ()

                    S1 = ｺｳ.MeasureString(i1, PFont, 3000, Moji)
                    If Kasidori_Ctrl = 1 Then PMEa = mh.PLeft + 54
                    If Kasidori_Ctrl = 0 Then PMEa = mh.PLeft + 37
                    PMEb = PMEi + 3 - S1.Height / 2
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                End If

                ' This note depends on boo for floor 1 and on bop for floor 2; no other floor
                ' prints it.
                If (bpn = 1 And boo) = True OrElse (bpn = 2 And bop) = True Then

                    i1 = ml.ΠΕ()
                    S1 = ｺｳ.MeasureString(i1, PFont, 3000, Moji)
                    If Kasidori_Ctrl = 1 Then PMEa = mh.PLeft + 82
                    If Kasidori_Ctrl = 0 Then PMEa = mh.PLeft + 66
                    PMEb = PMEi + 3 - S1.Height / 2
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                End If


                ' Right-aligned to the frame's right edge at 182.
                If Check偏心率.Checked Then
                    If Kasidori_flg > 0 Then
                        i1 = ml.ΠΖ()
                        S1 = ｺｳ.MeasureString(i1, PFont, 3000, Moji)
                        PMEa = mh.PLeft + 182 - S1.Width
                        PMEb = PMEi + 3 - S1.Height / 2
                        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                    End If

                End If

            Else

                ' The Y direction repeats the same notes in the same positions.
                If Kasidori_Ctrl = 1 Then
                    i1 = ml.ΠΒ()
                    S1 = ｺｳ.MeasureString(i1, PFont, 3000, Moji)
                    PMEa = mh.PLeft
                    PMEb = PMEi + 3 - S1.Height / 2
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                End If

                If PVl0 = 1 Then
                    i1 = ml.ΠΓ()
                    S1 = ｺｳ.MeasureString(i1, PFont, 3000, Moji)
                    If Kasidori_Ctrl = 1 Then PMEa = mh.PLeft + 34
                    If Kasidori_Ctrl = 0 Then PMEa = mh.PLeft + 17
                    PMEb = PMEi + 3 - S1.Height / 2
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                End If

                If Kasidori_flg > 0 Then
                    i1 = ml.ΠΔ()

                    S1 = ｺｳ.MeasureString(i1, PFont, 3000, Moji)
                    If Kasidori_Ctrl = 1 Then PMEa = mh.PLeft + 54
                    If Kasidori_Ctrl = 0 Then PMEa = mh.PLeft + 37
                    PMEb = PMEi + 3 - S1.Height / 2
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)

                End If

                If (bpn = 1 And boo) = True OrElse (bpn = 2 And bop) = True Then
                    i1 = ml.ΠΕ()
                    S1 = ｺｳ.MeasureString(i1, PFont, 3000, Moji)
                    If Kasidori_Ctrl = 1 Then PMEa = mh.PLeft + 82
                    If Kasidori_Ctrl = 0 Then PMEa = mh.PLeft + 66
                    PMEb = PMEi + 3 - S1.Height / 2
                    ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                End If

                If Check偏心率.Checked Then
                    If Kasidori_flg > 0 Then
                        i1 = ml.ΠΖ()
                        S1 = ｺｳ.MeasureString(i1, PFont, 3000, Moji)
                        PMEa = mh.PLeft + 182 - S1.Width
                        PMEb = PMEi + 3 - S1.Height / 2
                        ｺｳ.DrawString(i1, PFont, Brushes.Black, PMEa, PMEb)
                    End If

                End If

            End If

            PF9 = 9
            PFont = New Font(mh.InsatuFont, PF9, FontStyle.Regular)

        End If

        ' The second direction goes on the same page only when all rows of both directions fit in
        ' 180 units at 3 per row. For example, 20 + 5 + 25 + 8 = 58 rows gives 174, so it
        ' continues; 61 rows gives 183, so it stops. bpk is left at 2 after the jump, so the
        ' caller sees the last direction printed.
        If bpk = 1 Then
            If mh.KeisanHoho <> 21 Then
                If (mh.KabeMaisuDataX(bpn) + mh.Seino_KabeMaisuDataX(bpn) + mh.KabeMaisuDataY(bpn) + mh.Seino_KabeMaisuDataY(bpn)) * 3 <= 180 Then
                    ' The jump goes to the step that moves the cursor below this table and then
                    ' redraws the title, header, rows and frame for Y. On that pass bpk is 2, so
                    ' this test fails and the method ends.
                    bpk = 2
                    GoTo 壁量集計ç
                End If
            End If
        End If

    End Sub

End Class
