' Draws a bordered table onto the supplied Graphics for one of two data sets, chosen by bpn being
' 1 or 2. It draws a centred title, a two-band header, one row per entry in YukaSyuturyokuData1 or
' YukaSyuturyokuData2, further rows from the matching Seino_ arrays, and a totals band showing
' Seino_SumYukaMenseki. The shared field bqx is a running vertical cursor that moves down as each
' band and rule is drawn, and bqy keeps the top rule's position so the side borders can be drawn
' last. Any runtime error after the handler is installed replaces the rest of the output with one
' large grey message.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs bpn, ma.mh.PLeft, ma.mh.PTop and the row arrays filled before the call. Row cells are
    ''' written only when bpn is 1 or 2. btv and bqx are fields shared with the caller, and the
    ''' method leaves bqx at the table's bottom edge.
    ''' </summary>
    Private Sub 地震時壁量係数描画2(ByVal gfx As Graphics)
        Dim p1 As Pen
        Dim f1 As Font
        Dim i As Integer
        Dim _brush As SolidBrush
        Dim iFontSize As Single
        Dim fT As Single
        Dim fL As Single

        p1 = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        _brush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        iFontSize = 9
        f1 = New System.Drawing.Font(ma.mh.InsatuFont, iFontSize, FontStyle.Regular)
        Dim sf As New StringFormat

        ' The handler is installed only after the pen, brush, first font and StringFormat exist,
        ' so a failure while creating them reaches the caller instead of ErrHandler.
        On Error GoTo ErrHandler

        p1.Width = 0.1

        ' The 9-point font is disposed before the 12-point title font replaces it, so its handle
        ' is released. The same dispose-then-recreate pattern is used at every size change below.
        f1.Dispose()
        iFontSize = 12
        f1 = New System.Drawing.Font(ma.mh.InsatuFont, iFontSize, FontStyle.Regular)
        If bpn = 1 Then
            btv = ma.ml.ΞΈ()
        End If
        If bpn = 2 Then
            btv = ma.ml.ΞΉ()
        End If
        Dim strSize As SizeF
        strSize = gfx.MeasureString(btv, f1, 1000, sf)
        ' Centres the text in a 180-unit width starting at PLeft, so a title 60 wide is drawn at
        ' PLeft + 60.
        fL = ma.mh.PLeft + ((180 - strSize.Width) / 2)
        fT = ma.mh.PTop + 2
        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)

        ' bqy saves the top rule's position because the vertical borders at the end run from here
        ' down to the final bqx.
        bqx = ma.mh.PTop + 8
        bqy = bqx
        gfx.DrawLine(p1, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)
        ' Each header band is 6 units tall: the cursor moves down 3, the text is centred on it
        ' vertically (top = bqx minus half the text height), and it moves down 3 more to the next
        ' rule.
        bqx = bqx + 3
        f1.Dispose()
        iFontSize = 9
        f1 = New System.Drawing.Font(ma.mh.InsatuFont, iFontSize, FontStyle.Regular)
        btv = ma.ml.ΞΊ
        strSize = gfx.MeasureString(btv, f1, 2000, sf)
        fL = ma.mh.PLeft + ((180 - strSize.Width) / 2)
        fT = bqx - (strSize.Height / 2)
        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
        bqx = bqx + 3
        gfx.DrawLine(p1, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)
        ' Column headers share the layout used by every data row. The first three columns are
        ' right-aligned to PLeft + 23, + 46 and + 69 by subtracting the measured width. The last
        ' two are left-aligned at PLeft + 77 and + 105.
        bqx = bqx + 3
        btv = ma.ml.ΞΌ
        strSize = gfx.MeasureString(btv, f1, 2000, sf)
        fL = (ma.mh.PLeft + 23) - strSize.Width
        fT = bqx - (strSize.Height / 2)
        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
        btv = ma.ml.ΞΎ
        strSize = gfx.MeasureString(btv, f1, 200, sf)
        fL = (ma.mh.PLeft + 46) - strSize.Width
        fT = bqx - (strSize.Height / 2)
        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
        btv = ma.ml.ΞΏ
        strSize = gfx.MeasureString(btv, f1, 2000, sf)
        fL = (ma.mh.PLeft + 69) - strSize.Width
        fT = bqx - (strSize.Height / 2)
        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
        btv = ma.ml.Ξΐ
        strSize = gfx.MeasureString(btv, f1, 2000, sf)
        fL = ma.mh.PLeft + 77
        fT = bqx - (strSize.Height / 2)
        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
        btv = ma.ml.Μп
        strSize = gfx.MeasureString(btv, f1, 2000, sf)
        fL = ma.mh.PLeft + 105
        fT = bqx - (strSize.Height / 2)
        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
        bqx = bqx + 3
        gfx.DrawLine(p1, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)
        ' Backing the cursor up 1 makes row i start at bqx + 3i, so row 1 sits 2 units below the
        ' header rule and the rows follow at 3-unit steps.
        bqx = bqx - 1

        ' Column 5 of each row picks its layout. Code 2 gives two numeric cells, and code 10 gives
        ' the same cells plus an optional small note. Any other code gives a single 7-point text
        ' label placed from the left edge.
        For i = 1 To ma.mh.YukaMaisu(bpn)
            If bpn = 1 Then
                If ma.mh.YukaSyuturyokuData1(i, 5) = 2 Then
                    ' The value is divided by 1000, formatted with neh and padded on the left to
                    ' 10 characters. A string longer than 10 makes Space receive a negative count,
                    ' which raises an error and jumps to ErrHandler. Right alignment comes from
                    ' the measured width: a string 15 wide is drawn at PLeft + 8.
                    btv = Format(ma.mh.YukaSyuturyokuData1(i, 0) / 1000, ma.ml.neh)
                    btv = Space(10 - Len(btv)) + btv
                    strSize = gfx.MeasureString(btv, f1, 3000, sf)
                    fL = (ma.mh.PLeft + 23) - strSize.Width
                    fT = bqx + (i * 3)
                    gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                    btv = Format(ma.mh.YukaSyuturyokuData1(i, 1) / 1000, ma.ml.neh)
                    btv = Space(10 - Len(btv)) + btv
                    strSize = gfx.MeasureString(btv, f1, 3000, sf)
                    fL = (ma.mh.PLeft + 46) - strSize.Width
                    fT = bqx + (i * 3)
                    gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                ElseIf ma.mh.YukaSyuturyokuData1(i, 5) = 10 Then
                    ' The 6-point note, MaxKoyaTakasa(1) after the ΞΑ prefix, is drawn only when
                    ' column 2 is below 99999999 and column 8 contains nrj. It sits at the left
                    ' edge, one unit below the row top. The 9-point font is restored before the
                    ' numeric cells are measured.
                    If ma.mh.YukaSyuturyokuData1(i, 2) < 99999999 Then
                        If InStr(ma.mh.YukaSyuturyokuData1(i, 8), ma.ml.nrj) > 0 Then
                            f1.Dispose()
                            iFontSize = 6
                            f1 = New System.Drawing.Font(ma.mh.InsatuFont, iFontSize, FontStyle.Regular)
                            btv = ma.ml.ΞΑ & ma.mh.MaxKoyaTakasa(1)
                            fL = ma.mh.PLeft + 1
                            fT = bqx + (i * 3) + 1
                            gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                        End If
                        f1.Dispose()
                        iFontSize = 9
                        f1 = New System.Drawing.Font(ma.mh.InsatuFont, iFontSize, FontStyle.Regular)
                    End If
                    btv = Format(ma.mh.YukaSyuturyokuData1(i, 0) / 1000, ma.ml.neh)
                    btv = Space(10 - Len(btv)) + btv
                    strSize = gfx.MeasureString(btv, f1, 3000, sf)
                    fL = (ma.mh.PLeft + 23) - strSize.Width
                    fT = bqx + (i * 3)
                    gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                    btv = Format(ma.mh.YukaSyuturyokuData1(i, 1) / 1000, ma.ml.neh)
                    btv = Space(10 - Len(btv)) + btv
                    strSize = gfx.MeasureString(btv, f1, 3000, sf)
                    fL = (ma.mh.PLeft + 46) - strSize.Width
                    fT = bqx + (i * 3)
                    gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                Else
                    ' For other codes, column 1 is drawn as plain text in 7 points, nudged 1 unit
                    ' down, and no numeric cells are written for this row.
                    f1.Dispose()
                    iFontSize = 7
                    f1 = New System.Drawing.Font(ma.mh.InsatuFont, iFontSize, FontStyle.Regular)
                    btv = ma.mh.YukaSyuturyokuData1(i, 1)
                    fL = ma.mh.PLeft + 3
                    fT = bqx + 1 + (i * 3)
                    gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                End If
            ElseIf bpn = 2 Then
                ' Same three layouts as above, read from YukaSyuturyokuData2, with the note taken
                ' from MaxKoyaTakasa(2).
                If ma.mh.YukaSyuturyokuData2(i, 5) = 2 Then
                    btv = Format(ma.mh.YukaSyuturyokuData2(i, 0) / 1000, ma.ml.neh)
                    btv = Space(10 - Len(btv)) + btv
                    strSize = gfx.MeasureString(btv, f1, 3000, sf)
                    fL = (ma.mh.PLeft + 23) - strSize.Width
                    fT = bqx + (i * 3)
                    gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                    btv = Format(ma.mh.YukaSyuturyokuData2(i, 1) / 1000, ma.ml.neh)
                    btv = Space(10 - Len(btv)) + btv
                    strSize = gfx.MeasureString(btv, f1, 3000, sf)
                    fL = (ma.mh.PLeft + 46) - strSize.Width
                    fT = bqx + (i * 3)
                    gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                ElseIf ma.mh.YukaSyuturyokuData2(i, 5) = 10 Then
                    If ma.mh.YukaSyuturyokuData2(i, 2) < 99999999 Then
                        If InStr(ma.mh.YukaSyuturyokuData2(i, 8), ma.ml.nrj) > 0 Then
                            f1.Dispose()
                            iFontSize = 6
                            f1 = New System.Drawing.Font(ma.mh.InsatuFont, iFontSize, FontStyle.Regular)
                            btv = ma.ml.ΞΑ & ma.mh.MaxKoyaTakasa(2)
                            fL = ma.mh.PLeft + 1
                            fT = bqx + (i * 3) + 1
                            gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                        End If
                        f1.Dispose()
                        iFontSize = 9
                        f1 = New System.Drawing.Font(ma.mh.InsatuFont, iFontSize, FontStyle.Regular)
                    End If
                    btv = Format(ma.mh.YukaSyuturyokuData2(i, 0) / 1000, ma.ml.neh)
                    btv = Space(10 - Len(btv)) + btv
                    strSize = gfx.MeasureString(btv, f1, 3000, sf)
                    fL = (ma.mh.PLeft + 23) - strSize.Width
                    fT = bqx + (i * 3)
                    gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                    btv = Format(ma.mh.YukaSyuturyokuData2(i, 1) / 1000, ma.ml.neh)
                    btv = Space(10 - Len(btv)) + btv
                    strSize = gfx.MeasureString(btv, f1, 3000, sf)
                    fL = (ma.mh.PLeft + 46) - strSize.Width
                    fT = bqx + (i * 3)
                    gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                Else
                    f1.Dispose()
                    iFontSize = 7
                    f1 = New System.Drawing.Font(ma.mh.InsatuFont, iFontSize, FontStyle.Regular)
                    btv = ma.mh.YukaSyuturyokuData2(i, 1)
                    fL = ma.mh.PLeft + 3
                    fT = bqx + 1 + (i * 3)
                    gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                End If
            End If
            ' The 9-point font is recreated for every row because the branches above can leave a
            ' 6- or 7-point font active.
            f1.Dispose()
            iFontSize = 9
            f1 = New System.Drawing.Font(ma.mh.InsatuFont, iFontSize, FontStyle.Regular)
            ' Column 4 is formatted as it stands, without dividing by 1000, and right-aligned to
            ' PLeft + 69.
            If bpn = 1 Then
                btv = Format(ma.mh.YukaSyuturyokuData1(i, 4), ma.ml.neh)
            End If
            If bpn = 2 Then
                btv = Format(ma.mh.YukaSyuturyokuData2(i, 4), ma.ml.neh)
            End If
            btv = Space(10 - Len(btv)) + btv
            strSize = gfx.MeasureString(btv, f1, 3000, sf)
            fL = (ma.mh.PLeft + 69) - strSize.Width
            fT = bqx + (i * 3)
            gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
            ' Label at PLeft + 78: code 2 gives ΞΒ. Code 10 with column 7 equal to 99999999 gives
            ' lmc. Other code-10 rows give ljr when column 8 contains nrj and mrc otherwise. Every
            ' remaining code gives ΞΓ. The branches are tested in this order, so the 99999999 case
            ' takes priority over the nrj test.
            If bpn = 1 Then
                If ma.mh.YukaSyuturyokuData1(i, 5) = 2 Then
                    btv = ma.ml.ΞΒ
                ElseIf ma.mh.YukaSyuturyokuData1(i, 5) = 10 And ma.mh.YukaSyuturyokuData1(i, 7) = 99999999 Then
                    btv = ma.ml.lmc
                ElseIf ma.mh.YukaSyuturyokuData1(i, 5) = 10 Then
                    If InStr(ma.mh.YukaSyuturyokuData1(i, 8), ma.ml.nrj) > 0 Then
                        btv = ma.ml.ljr
                    Else
                        btv = ma.ml.mrc
                    End If
                Else
                    btv = ma.ml.ΞΓ
                End If
            ElseIf bpn = 2 Then
                If ma.mh.YukaSyuturyokuData2(i, 5) = 2 Then
                    btv = ma.ml.ΞΒ
                ElseIf ma.mh.YukaSyuturyokuData2(i, 5) = 10 And ma.mh.YukaSyuturyokuData2(i, 7) = 99999999 Then
                    btv = ma.ml.lmc
                ElseIf ma.mh.YukaSyuturyokuData2(i, 5) = 10 Then
                    If InStr(ma.mh.YukaSyuturyokuData2(i, 8), ma.ml.nrj) > 0 Then
                        btv = ma.ml.ljr
                    Else
                        btv = ma.ml.mrc
                    End If
                Else
                    btv = ma.ml.ΞΓ
                End If
            End If

            fL = ma.mh.PLeft + 78
            fT = bqx + (i * 3)
            gfx.DrawString(btv, f1, Brushes.Black, fL, fT)

            ' The last column stays blank for code-10 rows whose column 7 is below 99999999. Every
            ' other row shows column 8 as text.
            If bpn = 1 Then
                If ma.mh.YukaSyuturyokuData1(i, 5) = 10 And ma.mh.YukaSyuturyokuData1(i, 7) < 99999999 Then
                    btv = ""
                Else
                    btv = ma.mh.YukaSyuturyokuData1(i, 8)
                End If
            End If
            If bpn = 2 Then
                If ma.mh.YukaSyuturyokuData2(i, 5) = 10 And ma.mh.YukaSyuturyokuData2(i, 7) < 99999999 Then
                    btv = ""
                Else
                    btv = ma.mh.YukaSyuturyokuData2(i, 8)
                End If
            End If
            fL = ma.mh.PLeft + 105
            fT = bqx + (i * 3)
            gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
        Next i
        ' These rows are numbered on from the main rows, so their row top is bqx + 3 × (YukaMaisu
        ' + i). With 4 main rows, the first one here lands at bqx + 15.
        If ma.mh.Seino_YukaMaisu(bpn) = 0 Then
        Else
            For i = 1 To ma.mh.Seino_YukaMaisu(bpn)
                If bpn = 1 Then
                    ' Column 3 plays the role column 5 plays above: 21 gives two numeric cells
                    ' divided by 1000 and formatted with lmt. Anything else gives a 7-point text
                    ' label from column 1.
                    If ma.mh.Seino_YukaSyuturyokuData1(i, 3) = 21 Then
                        btv = Format(ma.mh.Seino_YukaSyuturyokuData1(i, 0) / 1000, ma.ml.lmt)
                        btv = Space(10 - Len(btv)) + btv
                        strSize = gfx.MeasureString(btv, f1, 3000, sf)
                        fL = (ma.mh.PLeft + 23) - strSize.Width
                        fT = bqx + ((ma.mh.YukaMaisu(bpn) + i) * 3)
                        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                        btv = Format(ma.mh.Seino_YukaSyuturyokuData1(i, 1) / 1000, ma.ml.lmt)
                        btv = Space(10 - Len(btv)) + btv
                        strSize = gfx.MeasureString(btv, f1, 3000, sf)
                        fL = (ma.mh.PLeft + 46) - strSize.Width
                        fT = bqx + ((ma.mh.YukaMaisu(bpn) + i) * 3)
                        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                    Else
                        f1.Dispose()
                        iFontSize = 7
                        f1 = New System.Drawing.Font(ma.mh.InsatuFont, iFontSize, FontStyle.Regular)
                        btv = ma.mh.Seino_YukaSyuturyokuData1(i, 1)
                        fL = ma.mh.PLeft + 3
                        fT = bqx + 1 + ((ma.mh.YukaMaisu(bpn) + i) * 3)
                        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                    End If
                ElseIf bpn = 2 Then
                    If ma.mh.Seino_YukaSyuturyokuData2(i, 3) = 21 Then
                        btv = Format(ma.mh.Seino_YukaSyuturyokuData2(i, 0) / 1000, ma.ml.lmt)
                        btv = Space(10 - Len(btv)) + btv
                        strSize = gfx.MeasureString(btv, f1, 3000, sf)
                        fL = (ma.mh.PLeft + 23) - strSize.Width
                        fT = bqx + ((ma.mh.YukaMaisu(bpn) + i) * 3)
                        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                        btv = Format(ma.mh.Seino_YukaSyuturyokuData2(i, 1) / 1000, ma.ml.lmt)
                        btv = Space(10 - Len(btv)) + btv
                        strSize = gfx.MeasureString(btv, f1, 3000, sf)
                        fL = (ma.mh.PLeft + 46) - strSize.Width
                        fT = bqx + ((ma.mh.YukaMaisu(bpn) + i) * 3)
                        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                    Else
                        f1.Dispose()
                        iFontSize = 7
                        f1 = New System.Drawing.Font(ma.mh.InsatuFont, iFontSize, FontStyle.Regular)
                        btv = ma.mh.Seino_YukaSyuturyokuData2(i, 1)
                        fL = ma.mh.PLeft + 3
                        fT = bqx + 1 + ((ma.mh.YukaMaisu(bpn) + i) * 3)
                        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                    End If
                End If
                ' The 9-point font is restored for the shared cells because the label branch
                ' switches to 7 points.
                f1.Dispose()
                iFontSize = 9
                f1 = New System.Drawing.Font(ma.mh.InsatuFont, iFontSize, FontStyle.Regular)
                ' Column 2 fills the third numeric column, formatted with lmt and padded to 10
                ' characters like the cells above.
                If bpn = 1 Then
                    btv = Format(ma.mh.Seino_YukaSyuturyokuData1(i, 2), ma.ml.lmt)
                End If
                If bpn = 2 Then
                    btv = Format(ma.mh.Seino_YukaSyuturyokuData2(i, 2), ma.ml.lmt)
                End If
                btv = Space(10 - Len(btv)) + btv
                strSize = gfx.MeasureString(btv, f1, 3000, sf)
                fL = (ma.mh.PLeft + 69) - strSize.Width
                fT = bqx + ((ma.mh.YukaMaisu(bpn) + i) * 3)
                gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                ' Only two labels occur here: ΞΒ for code 21 and ΞΓ otherwise. The last column
                ' always shows column 4.
                If bpn = 1 Then
                    If ma.mh.Seino_YukaSyuturyokuData1(i, 3) = 21 Then
                        btv = ma.ml.ΞΒ
                    Else
                        btv = ma.ml.ΞΓ
                    End If
                ElseIf bpn = 2 Then
                    If ma.mh.Seino_YukaSyuturyokuData2(i, 3) = 21 Then
                        btv = ma.ml.ΞΒ
                    Else
                        btv = ma.ml.ΞΓ
                    End If
                End If
                fL = ma.mh.PLeft + 78
                fT = bqx + ((ma.mh.YukaMaisu(bpn) + i) * 3)
                gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
                If bpn = 1 Then
                    btv = ma.mh.Seino_YukaSyuturyokuData1(i, 4)
                End If
                If bpn = 2 Then
                    btv = ma.mh.Seino_YukaSyuturyokuData2(i, 4)
                End If
                fL = ma.mh.PLeft + 105
                fT = bqx + ((ma.mh.YukaMaisu(bpn) + i) * 3)
                gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
            Next i
        End If

        ' The cursor moves past every drawn row plus a 5-unit margin for the last row's text. For
        ' example, 4 main rows and 2 further rows give bqx + 23.
        bqx = bqx + ((ma.mh.YukaMaisu(bpn) + ma.mh.Seino_YukaMaisu(bpn)) * 3) + 5
        gfx.DrawLine(p1, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)
        bqx = bqx + 3
        ' The totals band writes oqf and ΞΔ on one line. The sum, formatted with kfa and padded to
        ' 10 characters, goes 4 units lower in the same right-aligned column.
        btv = ma.ml.oqf
        strSize = gfx.MeasureString(btv, f1, 3000, sf)
        fL = (ma.mh.PLeft + 23) - strSize.Width
        fT = bqx - (strSize.Height / 2)
        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
        btv = ma.ml.ΞΔ
        strSize = gfx.MeasureString(btv, f1, 3000, sf)
        fL = (ma.mh.PLeft + 69) - strSize.Width
        fT = bqx - (strSize.Height / 2)
        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
        bqx = bqx + 4
        btv = Format(ma.mh.Seino_SumYukaMenseki(bpn), ma.ml.kfa)
        btv = Space(10 - Len(btv)) + btv
        strSize = gfx.MeasureString(btv, f1, 3000, sf)
        fL = (ma.mh.PLeft + 69) - strSize.Width
        fT = bqx - (strSize.Height / 2)
        gfx.DrawString(btv, f1, Brushes.Black, fL, fT)
        bqx = bqx + 3
        gfx.DrawLine(p1, ma.mh.PLeft, bqx, ma.mh.PLeft + 181, bqx)
        ' The side borders are drawn last because the bottom edge is only known once every row has
        ' been placed.
        gfx.DrawLine(p1, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
        gfx.DrawLine(p1, ma.mh.PLeft + 181, bqy, ma.mh.PLeft + 181, bqx)
        f1.Dispose()
        p1.Dispose()
        _brush.Dispose()
        sf.Dispose()
        Exit Sub
' Reached on any error after On Error was set. Text already drawn stays on the page. An error
' raised inside this handler goes back to the caller.
ErrHandler:
        f1.Dispose()
        iFontSize = 72
        ' The message uses the font family ma.ml.Ό at 72-point bold in grey. It is centred on x =
        ' 105 regardless of PLeft, and vertically on PTop + 140.
        f1 = New System.Drawing.Font(ma.ml.Ό, iFontSize, FontStyle.Bold)
        btv = ma.ml.nxn()
        strSize = gfx.MeasureString(btv, f1, 5000, sf)
        fL = 105 - (strSize.Width / 2)
        fT = (ma.mh.PTop + 140) - (strSize.Height / 2)
        gfx.DrawString(btv, f1, Brushes.Gray, fL, fT)
        f1.Dispose()
        p1.Dispose()
        _brush.Dispose()
        sf.Dispose()
    End Sub
End Class
