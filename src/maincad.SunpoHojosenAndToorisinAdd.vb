' Draws the four-corner rectangles stored in mh.CadData onto CanvasGraphics, computes a line
' parallel to a picked line at distance mh.Oset, and appends a new line record to mh.SinData at
' the clicked point. thj and thm share one scheme: for each rectangle index up to mh.Kaku4Count
' they scan every CadData row for the current mh.Kaisu. They record corners in the shared ios, iot
' and imh arrays in the order the rows appear, and draw once a fourth corner is found. Both flip
' the Y axis with ScaleTransform(1, -1) only around label drawing and flip it back, so the
' transform in effect on entry is restored. CalcOffsetLineEnds reads ClickX and ClickY and leaves
' its result in mh.wxx1 to mh.wyy2, while AddToorisinAtClick changes shared counts and then
' renumbers and redraws.
Option Strict Off
Option Explicit On
Imports System.Timers
Imports System.Drawing.Printing
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws each rectangle whose rows have CadData column 0 = 10, column 8 = mh.Kaisu, column 9 =
    ''' the rectangle index, column 11 nonzero and column 15 = 1. A rectangle with fewer than four
    ''' such rows is not drawn, and rows after the fourth are never read because Exit For ends the
    ''' row scan.
    ''' </summary>
    Private Sub thj()
        Dim ithj() As Integer
        Dim idhj() As Integer
        Dim imhj As Integer
        Dim injhj As Integer
        Dim imkhj As Integer
        Dim illhj As Integer
        ' Base font size 250 shrinks in inverse proportion once mh.scaleFactor exceeds 0.04: at
        ' 0.08 it becomes Fix(250 * 0.04 / 0.08) = 125, and Math.Max keeps it at least 1 for very
        ' large factors.
        Dim ishj As Integer = 250
        If mh.scaleFactor > 0.04 Then
            ishj = Math.Max(1, Fix(ishj * 0.04 / mh.scaleFactor))
        End If
        Dim iehj As New System.Drawing.Font(ml.Ό, ishj, System.Drawing.FontStyle.Regular)
        Dim inhj As System.Drawing.SolidBrush
        Dim ihhj As Pen
        Dim konap() As Point
        Dim konbp() As Point
        Dim hipo1 As Single
        Dim hipo2 As Single
        Dim sSituItem As New StringFormat
        Dim sSize As SizeF
        Dim nums() As Point = New Point(2) {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)}
        konbp = nums
        ihhj = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
        inhj = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 255)))
        ReDim ithj(4)
        ReDim idhj(4)

        ' With Radio小屋裏 checked nothing is drawn; the font, format, pen and brush made above are
        ' disposed here because Exit Sub skips the disposal at the end.
        If Radio小屋裏.Checked = True Then
            iehj.Dispose()
            sSituItem.Dispose()
            ihhj.Dispose()
            inhj.Dispose()
            Exit Sub
        End If
        '計算
        If mh.LineCount <> 0 And mh.Kaku4Count <> 0 Then
            ' 寸法補助線四角の数分実行
            For imkhj = 1 To mh.Kaku4Count
                ' Reset for each rectangle index so every rectangle counts its own matching rows
                ' from 1.
                illhj = 0
                For imhj = 1 To mh.LineCount
                    '寸法補助線四角の検索
                    If mh.CadData(imhj, 9) = imkhj And mh.CadData(imhj, 8) = mh.Kaisu And mh.CadData(imhj, 0) = 10 And mh.CadData(imhj, 11) <> 0 Then
                        If mh.CadData(imhj, 15) = 1 Then

                            illhj = illhj + 1
                            Select Case illhj
                                Case 1
                                    ' The first corner is also stored in slot 4 of ios and iot, so
                                    ' the five-slot arrays hold a closed outline; the polygon
                                    ' below uses only slots 0 to 3.
                                    ios(0) = mh.CadData(imhj, 1)
                                    iot(0) = mh.CadData(imhj, 2)
                                    ios(4) = mh.CadData(imhj, 1)
                                    iot(4) = mh.CadData(imhj, 2)
                                    imh(0, 0) = mh.CadData(imhj, 1)
                                    imh(0, 1) = mh.CadData(imhj, 2)
                                Case 2
                                    ios(1) = mh.CadData(imhj, 1)
                                    iot(1) = mh.CadData(imhj, 2)
                                    imh(1, 0) = mh.CadData(imhj, 1)
                                    imh(1, 1) = mh.CadData(imhj, 2)
                                Case 3
                                    ios(2) = mh.CadData(imhj, 1)
                                    iot(2) = mh.CadData(imhj, 2)
                                    imh(2, 0) = mh.CadData(imhj, 1)
                                    imh(2, 1) = mh.CadData(imhj, 2)
                                Case 4
                                    ios(3) = mh.CadData(imhj, 1)
                                    iot(3) = mh.CadData(imhj, 2)
                                    imh(3, 0) = mh.CadData(imhj, 1)
                                    imh(3, 1) = mh.CadData(imhj, 2)
                                    mh.Situmei = Format(mh.CadData(imhj, 5), ml.lmt)

                                    ' Val turns the stored values into numbers and Int truncates
                                    ' toward minus infinity, so 12.7 gives 12 and -12.7 gives -13,
                                    ' because Point needs integers.
                                    For injhj = 0 To 4
                                        ithj(injhj) = Int(Val(ios(injhj)))
                                        idhj(injhj) = Int(Val(iot(injhj)))
                                    Next

                                    ReDim konap(3)
                                    konap(0) = New Point(ithj(0), idhj(0))
                                    konap(1) = New Point(ithj(1), idhj(1))
                                    konap(2) = New Point(ithj(2), idhj(2))
                                    konap(3) = New Point(ithj(3), idhj(3))
                                    konbp = konap

                                    ' With floor fill on, the rectangle is filled and no diagonals
                                    ' are drawn; otherwise corners 0–2 and 1–3 are joined with a
                                    ' dashed pen, which forms an X when the rows are stored in
                                    ' order around the rectangle.
                                    If 床入力時塗床表示ToolStripMenuItem.Checked = True Then
                                        ' Each brush or pen is disposed before it is replaced, so
                                        ' the previous GDI object is released rather than dropped.
                                        inhj.Dispose()
                                        inhj = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(235, 255, 220)))
                                        CanvasGraphics.FillPolygon(inhj, konap, System.Drawing.Drawing2D.FillMode.Winding)
                                    Else
                                        '寸法補助線
                                        ihhj.Dispose()
                                        ihhj = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                                        ihhj.DashStyle = Drawing2D.DashStyle.Dash
                                        ihhj.Width = 30
                                        CanvasGraphics.DrawLine(ihhj, ithj(0), idhj(0), ithj(2), idhj(2))
                                        CanvasGraphics.DrawLine(ihhj, ithj(1), idhj(1), ithj(3), idhj(3))

                                    End If
                                    '多角形描画
                                    ihhj.Dispose()
                                    ihhj = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                                    ihhj.DashStyle = Drawing2D.DashStyle.Solid
                                    ihhj.Width = 30
                                    ' The solid outline is drawn after any fill, so the fill
                                    ' cannot cover it.
                                    CanvasGraphics.DrawPolygon(ihhj, konap)

                                    '位置名称表示
                                    CanvasGraphics.ScaleTransform(1, -1)
                                    inhj.Dispose()
                                    inhj = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                                    ' Midpoint of corners 0 and 2, which are opposite corners when
                                    ' the rows are stored in order around the rectangle, so the
                                    ' label sits at its centre.
                                    ithj(0) = Int((Val(imh(0, 0)) + Val(imh(2, 0))) / 2)
                                    idhj(0) = Int((Val(imh(0, 1)) + Val(imh(2, 1))) / 2)
                                    mh.Situmei = ml.ouw
                                    ' The measured size of the label in the scaled font is used to
                                    ' centre the text on that midpoint.
                                    sSize = CanvasGraphics.MeasureString(mh.Situmei, iehj, 3000, sSituItem)
                                    ' Example: midpoint (1000, 2000) and text 400 by 250 give
                                    ' hipo1 = 1000 − 200 = 800 and hipo2 = −2000 − 125 = −2125 in
                                    ' the mirrored space.
                                    hipo1 = ithj(0) - Math.Round((sSize.Width / 2), 0)
                                    hipo2 = (0 - idhj(0)) - Math.Round((sSize.Height / 2), 0)
                                    CanvasGraphics.DrawString(mh.Situmei, iehj, inhj, hipo1, hipo2)
                                    CanvasGraphics.ScaleTransform(1, -1)
                                    ' Leaves the row scan once the rectangle is drawn, so the next
                                    ' rectangle index starts.
                                    Exit For

                                Case Else
                            End Select
                        End If
                    Else
                    End If
                Next
            Next
        End If
        iehj.Dispose()
        sSituItem.Dispose()
        ihhj.Dispose()
        inhj.Dispose()
    End Sub
    ''' <summary>
    ''' Same scan as thj for rows with column 0 = 21, with no column 15 test and no Radio小屋裏 exit.
    ''' The outline uses the blue pen made at the start, and both the fill colour and the label
    ''' depend on column 5 of the fourth corner's row.
    ''' </summary>
    Private Sub thm()
        Dim ithm() As Integer
        Dim idhm() As Integer
        Dim imhm As Integer
        Dim injhm As Integer
        Dim imkhm As Integer
        Dim illhm As Integer
        ' Same font sizing as thj: 250 scaled by 0.04 / mh.scaleFactor above 0.04, never below 1.
        Dim ishm As Integer = 250
        If mh.scaleFactor > 0.04 Then
            ishm = Math.Max(1, Fix(ishm * 0.04 / mh.scaleFactor))
        End If
        Dim iehm As New System.Drawing.Font(ml.Ό, ishm, System.Drawing.FontStyle.Regular)
        Dim inhm As System.Drawing.SolidBrush
        Dim ihhm As Pen
        Dim konap() As Point
        Dim konbp() As Point
        Dim hipo1 As Single
        Dim hipo2 As Single
        Dim sSituItem As New StringFormat
        Dim sSize As SizeF
        Dim nums() As Point = New Point(2) {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)}
        konbp = nums
        ihhm = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
        inhm = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 255)))
        ReDim ithm(4)
        ReDim idhm(4)

        '計算
        If mh.LineCount <> 0 And mh.Kaku4Count <> 0 Then
            ' 寸法補助線四角の数分実行
            For imkhm = 1 To mh.Kaku4Count
                ' Reset for each rectangle index so the corner count restarts at 1.
                illhm = 0
                For imhm = 1 To mh.LineCount
                    '寸法補助線四角の検索
                    If mh.CadData(imhm, 9) = imkhm And mh.CadData(imhm, 8) = mh.Kaisu And mh.CadData(imhm, 0) = 21 And mh.CadData(imhm, 11) <> 0 Then

                        illhm = illhm + 1
                        Select Case illhm
                            Case 1
                                ios(0) = mh.CadData(imhm, 1)
                                iot(0) = mh.CadData(imhm, 2)
                                ios(4) = mh.CadData(imhm, 1)
                                iot(4) = mh.CadData(imhm, 2)
                                imh(0, 0) = mh.CadData(imhm, 1)
                                imh(0, 1) = mh.CadData(imhm, 2)
                            Case 2
                                ios(1) = mh.CadData(imhm, 1)
                                iot(1) = mh.CadData(imhm, 2)
                                imh(1, 0) = mh.CadData(imhm, 1)
                                imh(1, 1) = mh.CadData(imhm, 2)
                            Case 3
                                ios(2) = mh.CadData(imhm, 1)
                                iot(2) = mh.CadData(imhm, 2)
                                imh(2, 0) = mh.CadData(imhm, 1)
                                imh(2, 1) = mh.CadData(imhm, 2)
                            Case 4
                                ios(3) = mh.CadData(imhm, 1)
                                iot(3) = mh.CadData(imhm, 2)
                                imh(3, 0) = mh.CadData(imhm, 1)
                                imh(3, 1) = mh.CadData(imhm, 2)

                            Case Else
                        End Select

                        ' Drawing happens once the fourth row is counted; illhm never goes past 4
                        ' because Exit For ends the scan here.
                        If illhm = 4 Then
                            For injhm = 0 To 4
                                ithm(injhm) = Int(Val(ios(injhm)))
                                idhm(injhm) = Int(Val(iot(injhm)))
                            Next

                            ReDim konap(3)
                            konap(0) = New Point(ithm(0), idhm(0))
                            konap(1) = New Point(ithm(1), idhm(1))
                            konap(2) = New Point(ithm(2), idhm(2))
                            konap(3) = New Point(ithm(3), idhm(3))
                            konbp = konap

                            ' Fill only when floor fill is on: pale yellow when column 5 of the
                            ' fourth row is 1, pale green otherwise. Unlike thj, no diagonals are
                            ' drawn when it is off.
                            If 床入力時塗床表示ToolStripMenuItem.Checked = False Then

                            Else
                                If mh.CadData(imhm, 5) = 1 Then
                                    inhm.Dispose()
                                    inhm = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 235)))
                                Else
                                    inhm.Dispose()
                                    inhm = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 245)))
                                End If
                                '   白地
                                CanvasGraphics.FillPolygon(inhm, konap, System.Drawing.Drawing2D.FillMode.Winding)
                            End If

                            '多角形描画
                            CanvasGraphics.DrawPolygon(ihhm, konap)

                            ' Only rectangles whose fourth row has column 5 = 1 get the ml.ҹ
                            ' label, centred between corners 0 and 2 taken from ios and iot, with
                            ' the same Y mirroring as in thj.
                            If mh.CadData(imhm, 5) <> 1 Then

                            Else

                                '位置名称表示　寸法補助線の中間点にNo表示
                                CanvasGraphics.ScaleTransform(1, -1)
                                inhm.Dispose()
                                inhm = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                                ithm(0) = Int((Val(ios(0)) + Val(ios(2))) / 2)
                                idhm(0) = Int((Val(iot(0)) + Val(iot(2))) / 2)
                                mh.Situmei = ml.ҹ
                                sSize = CanvasGraphics.MeasureString(mh.Situmei, iehm, 3000, sSituItem)
                                hipo1 = ithm(0) - Math.Round((sSize.Width / 2), 0)
                                hipo2 = (0 - idhm(0)) - Math.Round((sSize.Height / 2), 0)
                                CanvasGraphics.DrawString(mh.Situmei, iehm, inhm, hipo1, hipo2)
                                CanvasGraphics.ScaleTransform(1, -1)
                            End If
                            Exit For
                        End If
                    Else
                    End If
                Next
            Next
        End If
        iehm.Dispose()
        sSituItem.Dispose()
        ihhm.Dispose()
        inhm.Dispose()
    End Sub
    ''' <summary>
    ''' Computes into mh.wxx1, mh.wyy1, mh.wxx2 and mh.wyy2 a copy of the base line moved sideways
    ''' by mh.Oset, toward the side of the line the click lies on.
    ''' </summary>
    Private Sub CalcOffsetLineEnds()
        Dim wsgn As Double
        Dim wsla As Double
        Dim wslb As Double
        Dim wsaa As Double
        Dim wsab As Double
        Dim wscx As Double
        Dim wscy As Double
        Dim wksg As Double
        Dim gs0x1 As Double = 0
        Dim gs0y1 As Double
        Dim gs0x2 As Double = 0
        Dim gs0y2 As Double = 0
        Dim gs1 As Double
        Dim gs2 As Double
        Dim gp0 As Double
        Dim gp1 As Double
        Dim gp2 As Double
        Dim gp3 As Double
        gs1 = 0.000001
        gs2 = 0

        ' The click point decides which side of the base line the offset goes to.
        gs1 = ClickX
        gs2 = ClickY

        ' 指示線データ代入
        If mh.WorkSentakuSyile = 20 Then
            ' Only HasiraHutanChk = 1 reads a BunkatuData row; for any other value under
            ' WorkSentakuSyile 20 the endpoints keep their initial 0, so the result is computed
            ' from a zero-length line.
            If mh.HasiraHutanChk = 1 Then
                gs0x1 = mh.BunkatuData(mh.WWorkLine, 1)
                gs0y1 = mh.BunkatuData(mh.WWorkLine, 2)
                gs0x2 = mh.BunkatuData(mh.WWorkLine, 3)
                gs0y2 = mh.BunkatuData(mh.WWorkLine, 4)
            ElseIf mh.HasiraHutanChk = 3 Then
                'インサートの時
            End If
        Else
            gs0x1 = mh.CadData(PickedCadRow, 1)
            gs0y1 = mh.CadData(PickedCadRow, 2)
            gs0x2 = mh.CadData(PickedCadRow, 3)
            gs0y2 = mh.CadData(PickedCadRow, 4)
        End If

        ' (gp0, gp1) is the direction from the first endpoint to the second.
        gp0 = gs0x2 - gs0x1
        gp1 = gs0y2 - gs0y1
        wslb = -gp1
        wsla = gp0
        wsgn = gs0x1 * gp1 - gs0y1 * gp0
        ' Cross product of that direction with the vector from the first endpoint to the click:
        ' positive when the click lies left of the direction, negative when it lies right.
        wksg = gp0 * (gs2 - gs0y1) - gp1 * (gs1 - gs0x1)
        If wksg > 0 Then
            wsaa = 1
        Else
            ' A click exactly on the line (wksg = 0) lands here, so the offset goes to the right
            ' of the direction.
            wsaa = -1
        End If
        ' wsaa·(−gp1, gp0) is the direction turned 90 degrees toward the click; these four values
        ' are both endpoints moved once by that normal.
        wscx = gs0x1 - wsaa * gp1 * 1
        gp2 = gs0y1 + wsaa * gp0 * 1
        wscy = gs0x2 - wsaa * gp1 * 1
        gp3 = gs0y2 + wsaa * gp0 * 1

        ' Both endpoints moved by the same vector, so wsab equals the base line's length, and
        ' mh.Oset / wsab scales the normal to length Oset. For a zero-length line the Double
        ' division yields Infinity or NaN rather than an error.
        wsab = Math.Sqrt(Math.Pow((wscy - wscx), 2) + Math.Pow((gp3 - gp2), 2))
        wscx = mh.Oset / wsab

        ' Example: base (0,0)–(1000,0), click (500,300), Oset 200: wksg = 300000, wsaa = 1, wsab =
        ' 1000, factor 0.2, result (0,200)–(1000,200).
        mh.wxx1 = gs0x1 - wsaa * gp1 * wscx
        mh.wyy1 = gs0y1 + wsaa * gp0 * wscx
        mh.wxx2 = gs0x2 - wsaa * gp1 * wscx
        mh.wyy2 = gs0y2 + wsaa * gp0 * wscx
    End Sub

    ''' <summary>
    ''' Appends one line record to mh.SinData at the row given by the new mh.SinCount, enables the
    ''' 戻る controls, then renumbers and redraws.
    ''' </summary>
    Private Sub AddToorisinAtClick()
        ' Called before ClickX and ClickY are read below.
        SnapPointByPointStyle()
        ' SinCount rises even when WorkStyle is neither 22 nor 21; that row then gets no type,
        ' coordinates or column 9 from this method.
        mh.SinCount = mh.SinCount + 1

        ' WorkStyle 22 adds a vertical grid line (type 1) at x = ClickX, and 21 adds a horizontal one
        ' (type 2) at y = ClickY; each spans -100000 to 100000 along its length, and column 9 holds
        ' its own X or Y count.
        If mh.WorkStyle = 22 Then
            mh.XSinCount = mh.XSinCount + 1
            mh.SinData(mh.SinCount, 0) = 1
            mh.SinData(mh.SinCount, 1) = ClickX
            mh.SinData(mh.SinCount, 3) = ClickX
            mh.SinData(mh.SinCount, 2) = -100000
            mh.SinData(mh.SinCount, 4) = 100000
            mh.SinData(mh.SinCount, 9) = mh.XSinCount
        ElseIf mh.WorkStyle = 21 Then
            mh.YSinCount = mh.YSinCount + 1
            mh.SinData(mh.SinCount, 0) = 2
            mh.SinData(mh.SinCount, 1) = -100000
            mh.SinData(mh.SinCount, 3) = 100000
            mh.SinData(mh.SinCount, 2) = ClickY
            mh.SinData(mh.SinCount, 4) = ClickY
            mh.SinData(mh.SinCount, 9) = mh.YSinCount
        End If
        ' Every column except 0–4, 7 and 9 is cleared so no values from an earlier use of the row
        ' remain; column 7 is set after the check below.
        mh.SinData(mh.SinCount, 5) = 0
        mh.SinData(mh.SinCount, 6) = 0
        mh.SinData(mh.SinCount, 8) = 0
        mh.SinData(mh.SinCount, 10) = 0
        mh.SinData(mh.SinCount, 11) = 0
        mh.SinData(mh.SinCount, 12) = 0
        mh.SinData(mh.SinCount, 13) = 0
        mh.SinData(mh.SinCount, 14) = 0
        mh.SinData(mh.SinCount, 15) = 0
        mh.SinData(mh.SinCount, 16) = 0
        mh.SinData(mh.SinCount, 17) = 0
        mh.SinData(mh.SinCount, 18) = 0
        mh.SinData(mh.SinCount, 19) = 0
        mh.SinData(mh.SinCount, 20) = 0
        mh.SinData(mh.SinCount, 21) = 0
        mh.SinData(mh.SinCount, 22) = 0
        mh.SinData(mh.SinCount, 23) = 0
        mh.SinData(mh.SinCount, 24) = 0
        mh.SinData(mh.SinCount, 25) = 0
        mh.SinData(mh.SinCount, 26) = 0
        mh.SinData(mh.SinCount, 27) = 0
        mh.SinData(mh.SinCount, 28) = 0
        mh.SinData(mh.SinCount, 29) = 0

        ' TorisinHenNO holds the new row number when mh.Ippan_TorisinChk runs; if it comes back as
        ' 1000, column 7 becomes 2, otherwise 9.
        mh.TorisinHenNO = mh.SinCount
        mh.Ippan_TorisinChk()
        If mh.TorisinHenNO = 1000 Then
            mh.SinData(mh.SinCount, 7) = 2
        Else
            mh.SinData(mh.SinCount, 7) = 9
        End If

        ' The 戻る toolbar button and menu item are enabled once a row has been added.
        ToolStrip戻る.Enabled = True
        戻るToolStripMenuItem.Enabled = True

        ' RenumberSinLines runs before GamenSaihyoji, so the redraw works from the renumbered
        ' data.
        RenumberSinLines()
        GamenSaihyoji()
    End Sub

End Class
