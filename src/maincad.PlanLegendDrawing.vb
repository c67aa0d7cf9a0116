' Draws a bordered legend table onto a caller-supplied Graphics in millimetre units, with its
' layout and text chosen by the fields below and by values read from mh. Label strings come from
' members of ml, and each border line is drawn by invoking, through late-bound CallByName on g,
' the method whose name is held in ml.lmu. ベタ面積NO selects a nine-row table (value 1) or a
' seven-row table (value 2). 荷重確認用壁面 decides whether the lower rows appear and which MensekiData
' entries set the third-column marks. Those two fields are refreshed from mh only when
' mh.ベタ基礎印刷Chk is set, so otherwise values from an earlier call carry over.
Partial Public Class maincad
    Inherits Form
    ''' <summary>
    ''' Compared with 2 and 4 to pick the CadData filter for Shoriflg, with MensekiData column 0 to
    ''' set the marks, and with 1 to decide whether the lower table rows are drawn.
    ''' </summary>
    Private 荷重確認用壁面 As Integer
    ''' <summary>
    ''' Only 1 and 2 produce a table; any other value draws nothing.
    ''' </summary>
    Private ベタ面積NO As Integer
    ''' <summary>
    ''' Shifts the table's left edge; see the leftspace calculation.
    ''' </summary>
    Private 凡例用基礎伏図連番 As Single

    ''' <summary>
    ''' Draws into g without saving or restoring its state, so g keeps the millimetre page unit
    ''' after return; only objects created here are disposed, never g itself.
    ''' </summary>
    Public Sub 平面図凡例作図(ByVal g As Graphics)
        Dim m1(1), m2(1) As Object
        ' Black pen used for every table line; its width is set further down.
        Dim PenΞ As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim Brush0 As SolidBrush
        Dim Font0 As Font
        Dim FSizeF As Single

        Brush0 = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        FSizeF = 9.0#

        Font0 = New Font(mh.InsatuFont, FSizeF, FontStyle.Regular)

        Dim fsn As StringFormat = New StringFormat()
        Dim psn() As Point = {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)}
        Dim DCon() As Single = New Single(4) {}
        Dim IX As Integer = 0
        Dim KAIkai As Integer = 0
        Dim LineY As Integer
        Dim Shoriflg As Boolean = False
        Dim bl1(3), bl2(3) As Boolean
        Dim GPX, GPY As Single
        Dim strSize As SizeF
        Dim leftspace, ptopi As Object
        Dim crStr, crStr1, crStr2 As String
        Dim ターヘイフラグ, ターコクフラグ, ターツリフラグ, ターヒフラグ As Boolean

        crStr1 = ""
        crStr2 = ""

        ターヘイフラグ = False
        ターコクフラグ = False
        ターツリフラグ = False
        ターヒフラグ = False

        ' From here all coordinates, including the pen width, are in millimetres; the font size
        ' stays in points because the Font constructor defaults to points.
        g.PageUnit = GraphicsUnit.Millimeter

        If mh.ベタ基礎印刷Chk = True Then

            ベタ面積NO = mh.ベタ基礎印刷NO

            荷重確認用壁面 = mh.ベタ基礎印刷MMkai

        End If

        ' Shoriflg is computed only for this combination, and only when 荷重確認用壁面 is 2 or 4 (a value
        ' of 3 or any other runs no scan); otherwise it stays False and the nsa/nsb row is never
        ' drawn.
        If mh.KeisanHoho = 11 And mh.建物重量選択Chk = True And ベタ面積NO = 1 Then
            ' A CadData row qualifies when column 0 is 10, column 9 equals the current KAIkai,
            ' column 8 is 1 (for 2) or 2 (for 4 in the next branch), and column 15 is 1.
            If 荷重確認用壁面 = 2 Then
                For KAIkai = 1 To mh.Kaku4Count
                    For IX = 1 To mh.LineCount
                        If mh.CadData(IX, 9) = KAIkai And mh.CadData(IX, 0) = 10 And mh.CadData(IX, 8) = 1 Then
                            If mh.CadData(IX, 15) = 1 Then
                                Shoriflg = True
                                Exit For
                            End If
                        End If
                    Next IX
                    ' Exit For leaves only the inner loop, so the flag is tested again to leave
                    ' the outer loop too; the first match is enough.
                    If Shoriflg = True Then Exit For
                Next KAIkai
            ElseIf 荷重確認用壁面 = 4 Then
                For KAIkai = 1 To mh.Kaku4Count
                    For IX = 1 To mh.LineCount
                        If mh.CadData(IX, 9) = KAIkai And mh.CadData(IX, 0) = 10 And mh.CadData(IX, 8) = 2 Then
                            If mh.CadData(IX, 15) = 1 Then
                                Shoriflg = True
                                Exit For
                            End If
                        End If
                    Next IX
                    If Shoriflg = True Then Exit For
                Next KAIkai
            End If
        End If


        FSizeF = 9.0#
        ' The first font is disposed before being replaced so its handle is not left to the
        ' finalizer; the new one has the same face and size.
        Font0.Dispose()
        Font0 = New Font(mh.InsatuFont, FSizeF, FontStyle.Regular)

        ' Pen widths follow the page unit, so this gives 0.2 mm lines.
        PenΞ.Width = 0.2#

        ' Example: a value of 2 gives leftspace 48; values from 0 to 5 place the left edge between
        ' 50 and 45 mm, and anything above 5 is held at 45. leftspace is an Object, so later sums
        ' on it are late-bound.
        If 凡例用基礎伏図連番 <= 5 Then
            leftspace = 50 - 凡例用基礎伏図連番
        Else
            leftspace = 45
        End If

        ' The top origin sits 195 mm below mh.PTop; the first horizontal line is 6 mm lower still.
        ptopi = mh.PTop + 195

        If ベタ面積NO = 1 Then
            If mh.MensekiCount > 0 Then
                For IX = 0 To mh.MensekiCount - 1
                    ' Only rows whose column 0 matches 荷重確認用壁面 count; column 7 values 1 to 4 each
                    ' set one flag, other values are ignored, and repeats just set the same flag
                    ' again. Val turns non-numeric text into 0, which matches no flag code.
                    If Val(mh.MensekiData(IX, 0)) = 荷重確認用壁面 Then
                        If Val(mh.MensekiData(IX, 7)) = 1 Then
                            ターヘイフラグ = True
                        ElseIf Val(mh.MensekiData(IX, 7)) = 2 Then
                            ターコクフラグ = True
                        ElseIf Val(mh.MensekiData(IX, 7)) = 3 Then
                            ターツリフラグ = True
                        ElseIf Val(mh.MensekiData(IX, 7)) = 4 Then
                            ターヒフラグ = True
                        End If
                    End If
                Next
            End If

            For IX = 1 To 10
                CallByName(g, ml.lmu, CallType.Method, PenΞ, leftspace, ptopi + IX * 6, leftspace + 90, ptopi + IX * 6)
            Next
            CallByName(g, ml.lmu, CallType.Method, PenΞ, leftspace, ptopi + 6, leftspace, ptopi + 60)
            CallByName(g, ml.lmu, CallType.Method, PenΞ, leftspace + 32, ptopi + 6, leftspace + 32, ptopi + 60)
            CallByName(g, ml.lmu, CallType.Method, PenΞ, leftspace + 90, ptopi + 6, leftspace + 90, ptopi + 60)

            ' ptopi+3 is half a row and the extra 6 moves to the first row, so with ptopi 200 the
            ' first text centre is 209, midway between the lines at 206 and 212. LineY is an
            ' Integer, so a fractional ptopi is rounded here.
            LineY = ptopi + 3
            LineY += 6
            crStr = ml.nrn
            ' Only the measured height is used, to lift the text by half its height so it is
            ' vertically centred on LineY; horizontally each string starts at a fixed offset from
            ' leftspace (+5 or +37).
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 5
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            crStr = ml.nro
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 37
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            ' The mark ml.nrp is placed at +92, just right of the +90 border; on rows 1 to 4 the
            ' flags map in the order ターヘイ (code 1), ターヒ (4), ターコク (2), ターツリ (3).
            If ターヘイフラグ = True Then
                crStr = ml.nrp
                strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                GPX = leftspace + 92
                GPY = LineY - strSize.Height / 2
                g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            End If

            LineY += 6
            crStr = ml.nrq
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 5
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            crStr = ml.nrr
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 37
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            If ターヒフラグ = True Then
                crStr = ml.nrp
                strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                GPX = leftspace + 92
                GPY = LineY - strSize.Height / 2
                g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            End If

            LineY += 6
            crStr = ml.nrs
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 5
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            crStr = ml.nrt
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 37
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            If ターコクフラグ = True Then
                crStr = ml.nrp
                strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                GPX = leftspace + 92
                GPY = LineY - strSize.Height / 2
                g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            End If

            LineY += 6
            crStr = ml.nru
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 5
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            crStr = ml.nrv
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 37
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            If ターツリフラグ = True Then
                crStr = ml.nrp
                strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                GPX = leftspace + 92
                GPY = LineY - strSize.Height / 2
                g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            End If

            LineY += 6
            crStr = ml.nrw
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 5
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            crStr = ml.nrx
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 37
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)

            ' Rows from here on appear only when 荷重確認用壁面 is above 1; otherwise the table shows
            ' five text rows inside the nine-row grid.
            If 荷重確認用壁面 > 1 Then

                LineY += 6
                crStr = ml.nry
                strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                GPX = leftspace + 5
                GPY = LineY - strSize.Height / 2
                g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
                crStr = ml.nrz
                strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                GPX = leftspace + 37
                GPY = LineY - strSize.Height / 2
                g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)

                ' LineY advances before the optional row so that, when the nsa/nsb row is skipped,
                ' the nsc/nsd row takes its place and the rows stay contiguous.
                LineY += 6
                ' Needs both a match from the CadData scan and a positive mh.TaiyoPmenseki.
                If Shoriflg = True And mh.TaiyoPmenseki > 0 Then
                    crStr = ml.nsa
                    strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                    GPX = leftspace + 5
                    GPY = LineY - strSize.Height / 2
                    g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
                    crStr = ml.nsb
                    strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                    GPX = leftspace + 37
                    GPY = LineY - strSize.Height / 2
                    g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)

                    LineY += 6
                End If

                crStr = ml.nsc
                strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                GPX = leftspace + 5
                GPY = LineY - strSize.Height / 2
                g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
                crStr = ml.nsd
                strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                GPX = leftspace + 37
                GPY = LineY - strSize.Height / 2
                g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)

                LineY += 6
                crStr = ml.nse
                strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                GPX = leftspace + 5
                GPY = LineY - strSize.Height / 2
                g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
                crStr = ml.nsf
                strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                GPX = leftspace + 37
                GPY = LineY - strSize.Height / 2
                g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)

                ' When no MensekiData entry set a mark, an extra row is added carrying only the
                ' second-column text ml.nsg.
                If ターヘイフラグ = False And ターコクフラグ = False And ターツリフラグ = False And ターヒフラグ = False Then
                    LineY += 6
                    crStr = ml.nsg
                    strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                    GPX = leftspace + 37
                    GPY = LineY - strSize.Height / 2
                    g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
                End If

            End If

        ElseIf ベタ面積NO = 2 Then

            ' Eight horizontal lines (ptopi+6 to ptopi+48) give seven rows; the verticals stop at
            ' +48 to match.
            For IX = 1 To 8
                CallByName(g, ml.lmu, CallType.Method, PenΞ, leftspace, ptopi + IX * 6, leftspace + 90, ptopi + IX * 6)
            Next
            CallByName(g, ml.lmu, CallType.Method, PenΞ, leftspace, ptopi + 6, leftspace, ptopi + 48)
            CallByName(g, ml.lmu, CallType.Method, PenΞ, leftspace + 32, ptopi + 6, leftspace + 32, ptopi + 48)
            CallByName(g, ml.lmu, CallType.Method, PenΞ, leftspace + 90, ptopi + 6, leftspace + 90, ptopi + 48)

            LineY = ptopi + 3
            LineY += 6
            crStr = ml.nrn
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 5
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            ' The second-column texts of the first two rows differ from the first layout (nsh,
            ' nsi), and this layout has no third-column marks.
            crStr = ml.nsh
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 37
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)

            LineY += 6
            crStr = ml.nrs
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 5
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            crStr = ml.nsi
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 37
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)

            LineY += 6
            crStr = ml.nrw
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 5
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
            crStr = ml.nrx
            strSize = g.MeasureString(crStr, Font0, 1000, fsn)
            GPX = leftspace + 37
            GPY = LineY - strSize.Height / 2
            g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)

            ' With 荷重確認用壁面 above 1, two more rows follow directly, giving five; otherwise the rows
            ' depend on the Check布基礎概算 checkbox on this form.
            If 荷重確認用壁面 > 1 Then

                LineY += 6
                crStr = ml.nsc
                strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                GPX = leftspace + 5
                GPY = LineY - strSize.Height / 2
                g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
                crStr = ml.nsd
                strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                GPX = leftspace + 37
                GPY = LineY - strSize.Height / 2
                g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)

                LineY += 6
                crStr = ml.nse
                strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                GPX = leftspace + 5
                GPY = LineY - strSize.Height / 2
                g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
                crStr = ml.nsf
                strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                GPX = leftspace + 37
                GPY = LineY - strSize.Height / 2
                g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)

            Else
                If Check布基礎概算.Checked = True Then

                    ' Adding 12 skips one row: with ptopi 200 the nsj/nsk row is centred at 233
                    ' (row five) and row four stays empty, and with the optional nsn/nso row the
                    ' last text lands at 245, inside the last row between 242 and 248.
                    LineY += 12
                    crStr = ml.nsj
                    strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                    GPX = leftspace + 5
                    GPY = LineY - strSize.Height / 2
                    g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
                    crStr = ml.nsk
                    strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                    GPX = leftspace + 37
                    GPY = LineY - strSize.Height / 2
                    g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)

                    LineY += 6
                    crStr = ml.nsl
                    strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                    GPX = leftspace + 5
                    GPY = LineY - strSize.Height / 2
                    g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
                    crStr = ml.nsm
                    strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                    GPX = leftspace + 37
                    GPY = LineY - strSize.Height / 2
                    g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)

                    ' The final row appears only when mh.Kaidate is positive.
                    If mh.Kaidate > 0 Then

                        LineY += 6
                        crStr = ml.nsn
                        strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                        GPX = leftspace + 5
                        GPY = LineY - strSize.Height / 2
                        g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)
                        crStr = ml.nso
                        strSize = g.MeasureString(crStr, Font0, 1000, fsn)
                        GPX = leftspace + 37
                        GPY = LineY - strSize.Height / 2
                        g.DrawString(crStr, Font0, Brushes.Black, GPX, GPY)

                    End If

                End If
            End If

        End If

        ' Releases the GDI objects created above; the text is drawn with Brushes.Black, a shared
        ' system brush that is not disposed here.
        Font0.Dispose()
        fsn.Dispose()
        Brush0.Dispose()
        PenΞ.Dispose()

    End Sub
End Class
