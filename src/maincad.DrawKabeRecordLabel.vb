' Draws the CadData record at row ipj onto CanvasGraphics with a magenta pen and brush, choosing
' the shape from the record's column 0 and, for kinds 41, 13, 14 and 4, adding a text label. Kinds
' 13 and 14 also scan the rows 1 to mh.LineCount that share column 9 with ipj. They draw each of
' those rows, set its column 7 to 5, and centre one label on the rows' common bounding box, which
' is kept in mh.wxx1, wxx2, wyy1 and wyy2. Kinds 41 and 4 decide whether to label by the wall's
' truncated length in mh.SumSyahen and by the mh joined-wall and opening checks, reading each
' result flag only after its check has run. Labels are drawn between paired ScaleTransform(1, -1)
' calls using negated Y values. A Try/Finally disposes the pen, brush and font on every exit,
' including the early Exit Sub paths.
Option Strict Off
Option Explicit On

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one CadData record, ipj, onto CanvasGraphics. Column 0 selects the kind: 41, 12, 13, 14, 1, 4, or
    ''' anything else as a plain line. Walls that fail the length, joined-wall or opening checks
    ''' leave with Exit Sub before any label is drawn.
    ''' </summary>
    Private Sub DrawKabeRecordLabel()
        '壁打ち文字描画サブ

        Dim wcx As Double
        ' Text origin for DrawString, always computed in the flipped (negated Y) space that exists
        ' between the paired ScaleTransform calls.
        Dim mx1 As Single
        Dim my1 As Single
        ' Starts empty, so for kind 41 a column 10 code outside the listed values yields only the
        ' suffix text.
        Dim KAsb As String = ""
        ' Indexes 1 to 4 hold the endpoint coordinates copied from columns 1 to 4 (x1, y1, x2,
        ' y2), and 5 to 6 hold the perpendicular offset for slanted lines. Index 0 is never used.
        Dim Sx(6) As Integer
        Dim BT As System.Drawing.Rectangle
        Dim Pn As New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
        Dim FS As New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
        ' Base font size for the wall labels; the next line shrinks it as the drawing scale grows.
        Dim WF As Integer = 220
        Dim Ft As System.Drawing.Font
        ' Above a scale of 0.04 the size falls in proportion. For example, a scaleFactor of 0.08
        ' gives Fix(220 * 0.04 / 0.08) = 110. Math.Max keeps the size at 1 or more, because a Font
        ' cannot be built with a size of zero.
        If mh.scaleFactor > 0.04 Then WF = Math.Max(1, Fix(WF * 0.04 / mh.scaleFactor))
        Ft = New System.Drawing.Font(ml.kty, WF, System.Drawing.FontStyle.Regular)
        Dim Ns As New System.Drawing.StringFormat
        ' Solid is the default that kinds other than 41 rely on; kind 41 switches to Dash and
        ' back.
        Pn.DashStyle = Drawing2D.DashStyle.Solid

        ' Every branch sits inside this Try, so the Finally block disposes the drawing objects
        ' even when a wall check leaves early with Exit Sub.
        Try
        ' Kind 41 draws a dashed line parallel to the record, 80 units to one side, and then a
        ' filled square on each real endpoint.
        If mh.CadData(ipj, 0) = 41 Then ' 画線状態？
            Pn.DashStyle = Drawing2D.DashStyle.Dash

            Dim ip As Integer
            For ip = 1 To 4
                ' Int rounds toward negative infinity, so a value of -12.5 becomes -13, not -12.
                Sx(ip) = Int(Val(mh.CadData(ipj, ip)))
            Next

            ' Vertical record: the copy shifts 80 units along +X.
            If mh.CadData(ipj, 1) = mh.CadData(ipj, 3) Then ' X軸線が同じ（ｙのみ）
                CanvasGraphics.DrawLine(Pn, Sx(1) + 80, Sx(2), Sx(3) + 80, Sx(4))
            ElseIf mh.CadData(ipj, 2) = mh.CadData(ipj, 4) Then ' Y軸線が同じ（Xのみ）
                ' Horizontal record: the copy shifts 80 units along -Y.
                CanvasGraphics.DrawLine(Pn, Sx(1), Sx(2) - 80, Sx(3), Sx(4) - 80)
            Else
                Dim vx1
                Dim vy1
                ' Slanted record. Reaching here means columns 1 and 3 differ, so the length used
                ' below is never zero.
                vx1 = Val(mh.CadData(ipj, 1)) - Val(mh.CadData(ipj, 3)) 'XとY
                vy1 = Val(mh.CadData(ipj, 2)) - Val(mh.CadData(ipj, 4)) 'の差
                ' wcx scales the direction vector to length 80. For (0,0)-(300,400): vx1 = -300,
                ' vy1 = -400, length 500, so wcx = 0.16.
                wcx = 80 / Math.Sqrt(vx1 ^ 2 + vy1 ^ 2) '比
                ' Assigning a Double to an Integer under Option Strict Off rounds to nearest (ties
                ' to even), unlike the Int used for the endpoints. In the example, Sx(5) = -48 and
                ' Sx(6) = -64.
                Sx(5) = vx1 * wcx ' 傾きに沿った
                Sx(6) = vy1 * wcx ' Ｘ／Ｙの変化値
                ' (-Sx(6), +Sx(5)) is the direction vector turned 90 degrees. In the example it is
                ' (64, -48), whose dot product with (300, 400) is 0 and whose length is 80, so the
                ' line runs from (64,-48) to (364,352).
                CanvasGraphics.DrawLine(Pn, Sx(1) - Sx(6), Sx(2) + Sx(5), Sx(3) - Sx(6), Sx(4) + Sx(5))
            End If

            ' Each square is 160 by 160 and centred on an endpoint, because the corner sits 80
            ' back in X and Y.
            CanvasGraphics.FillRectangle(FS, Sx(1) - 80, Sx(2) - 80, 160, 160)
            CanvasGraphics.FillRectangle(FS, Sx(3) - 80, Sx(4) - 80, 160, 160)

            ' Restores the solid style so the remaining drawing of this record is not dashed.
            Pn.DashStyle = Drawing2D.DashStyle.Solid

            ' The length is truncated by Fix. For example, (0,0)-(600,800) gives 1000, and a true
            ' length of 898.9 gives 898, which fails the 899 test.
            mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(ipj, 3) - mh.CadData(ipj, 1)) ^ 2 + (mh.CadData(ipj, 4) - mh.CadData(ipj, 2)) ^ 2))

            ' A column 9 value above 1 takes the bounded-length rule: only lengths from 899 to
            ' 2001 inclusive go on to be labelled.
            If mh.CadData(ipj, 9) > 1 Then '準耐壁の時

                If mh.SumSyahen < 899 Then Exit Sub
                If mh.SumSyahen > 2001 Then Exit Sub

            Else
                ' With mh.Miman900Chk set, any length of 599 or more skips the joined-wall test.
                ' Shorter lengths still face the 899 threshold below.
                If mh.Miman900Chk = True Then
                    If mh.SumSyahen >= 599 Then GoTo JUChk1
                End If
                ' Below 899 the wall is labelled only if joined walls are enabled (mh.DFRenkabe)
                ' and the joined-wall check reports a join.
                If mh.SumSyahen < 899 Then

                    If mh.DFRenkabe = False Then Exit Sub

                    ' Columns 0 to 4, 8 and 12 are copied into slots 0 to 6 just before
                    ' RenkabeChk2 runs, and mh.Renkabe is read right after it. Keep that order if
                    ' these lines are moved.
                    mh.RenkabeDATAChk(0) = mh.CadData(ipj, 0)
                    mh.RenkabeDATAChk(1) = mh.CadData(ipj, 1)
                    mh.RenkabeDATAChk(2) = mh.CadData(ipj, 2)
                    mh.RenkabeDATAChk(3) = mh.CadData(ipj, 3)
                    mh.RenkabeDATAChk(4) = mh.CadData(ipj, 4)
                    mh.RenkabeDATAChk(5) = mh.CadData(ipj, 8)
                    mh.RenkabeDATAChk(6) = mh.CadData(ipj, 12)

                    mh.RenkabeChk2() '連壁チェック 
                    If mh.Renkabe = False Then Exit Sub '連壁なし。
                End If

            End If
' Reached both by falling through and by the GoTo from the Miman900Chk test. Either way, a column
' 9 value above 1 still gets the opening check.
JUChk1:

            '準耐壁の時・・・開口チェック
            If mh.CadData(ipj, 9) > 1 Then
                ' Same copy as for the joined-wall check, plus column 9 in slot 7.
                ' mh.KaikokabeKeisanChk is read only after KaikokabeTairyokuChk has run.
                mh.JunkabeDATAChk(0) = mh.CadData(ipj, 0)
                mh.JunkabeDATAChk(1) = mh.CadData(ipj, 1)
                mh.JunkabeDATAChk(2) = mh.CadData(ipj, 2)
                mh.JunkabeDATAChk(3) = mh.CadData(ipj, 3)
                mh.JunkabeDATAChk(4) = mh.CadData(ipj, 4)
                mh.JunkabeDATAChk(5) = mh.CadData(ipj, 8)
                mh.JunkabeDATAChk(6) = mh.CadData(ipj, 12)
                mh.JunkabeDATAChk(7) = mh.CadData(ipj, 9) '寸法
                mh.KaikokabeTairyokuChk()
                If mh.KaikokabeKeisanChk = False Then Exit Sub
            End If

            ' Flips Y so the text is drawn upright. Every Y passed to DrawString until the
            ' matching flip below is therefore negated. No Exit Sub sits between the two flips, so
            ' the transform is always restored.
            CanvasGraphics.ScaleTransform(1, -1)     ' 図面反転

            ' Column 10 picks the leading text. Only codes 1 to 6 and 54 set it.
            If mh.CadData(ipj, 10) = 1 Then KAsb = ml.liy()
            If mh.CadData(ipj, 10) = 2 Then KAsb = ml.liw()
            If mh.CadData(ipj, 10) = 3 Then KAsb = ml.liu()
            If mh.CadData(ipj, 10) = 4 Then KAsb = ml.lis()
            If mh.CadData(ipj, 10) = 5 Then KAsb = ml.liq()
            If mh.CadData(ipj, 10) = 6 Then KAsb = ml.lio()
            If mh.CadData(ipj, 10) = 54 Then KAsb = ml.lim()

            ' When the menu item is off, column 9 codes 1 to 5 append a fixed suffix. When it is
            ' on, column 6 is appended as a number formatted with ml.kfa.
            If 準耐壁倍率ToolStripMenuItem.Checked = False Then
                If mh.CadData(ipj, 9) = 1 Then KAsb = KAsb + ml.osm()
                If mh.CadData(ipj, 9) = 2 Then KAsb = KAsb + ml.osn()
                If mh.CadData(ipj, 9) = 3 Then KAsb = KAsb + ml.oso()
                If mh.CadData(ipj, 9) = 4 Then KAsb = KAsb + ml.osp()
                If mh.CadData(ipj, 9) = 5 Then KAsb = KAsb + ml.osq()
            Else
                KAsb = KAsb + Format(Val(mh.CadData(ipj, 6)), ml.kfa)
            End If

            ' 3000 is the layout width given to MeasureString. The measured width and height
            ' centre the text in the placements below.
            Dim FontBox As System.Drawing.SizeF = CanvasGraphics.MeasureString(KAsb, Ft, 3000, Ns)

            ' Horizontal wall: the text is centred on the X midpoint, and its top edge sits 100
            ' units toward smaller drawing Y (after un-negating -y4 + 100).
            If mh.CadData(ipj, 2) = mh.CadData(ipj, 4) Then

                mx1 = (Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2 - FontBox.Width / 2
                my1 = -Val(mh.CadData(ipj, 4)) + 100
                CanvasGraphics.DrawString(KAsb, Ft, FS, mx1, my1)

            ElseIf mh.CadData(ipj, 1) = mh.CadData(ipj, 3) Then

                ' Vertical wall. With mh.YkabeMojiHyojiChk set, the text is turned 90 degrees
                ' about (x3, midpoint Y) and centred along the wall, offset 100 from it. Otherwise
                ' it stays upright and starts 100 past x3, centred on the midpoint Y.
                If mh.YkabeMojiHyojiChk = True Then
                    mx1 = Val(mh.CadData(ipj, 3))
                    my1 = -((Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2)
                    ' The translate-then-rotate pair is undone in reverse order (rotate back, then
                    ' translate back), so the matrix returns exactly to the flipped state.
                    CanvasGraphics.TranslateTransform(mx1, my1)        '図形の移動
                    CanvasGraphics.RotateTransform(-90)
                    CanvasGraphics.DrawString(KAsb, Ft, FS, -(FontBox.Width / 2), 100)
                    CanvasGraphics.RotateTransform(90)
                    CanvasGraphics.TranslateTransform(-mx1, -my1)        '図形の移動（元に戻す）
                Else
                    mx1 = Int(Val(mh.CadData(ipj, 3)) + 100)
                    my1 = -Int((Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2) - Math.Round(FontBox.Height / 2, 0)
                    CanvasGraphics.DrawString(KAsb, Ft, FS, mx1, my1)
                End If

            Else
                ' Slanted wall with rotated text: the angle comes from the slope, so the label
                ' follows the line and is centred on its midpoint.
                If mh.NanameMojiHyojiChk = True Then
                    Dim Ta
                    Dim CT
                    Ta = (Val(mh.CadData(ipj, 4)) - Val(mh.CadData(ipj, 2))) / (Val(mh.CadData(ipj, 3)) - Val(mh.CadData(ipj, 1)))
                    Ta = Math.Atan(Ta)
                    ' Converts radians to degrees and truncates to tenths. A slope of 1 gives
                    ' 45.0. A slope of -2 gives atan = -1.10715, then -634.3, Fix -634, so CT =
                    ' -63.4.
                    CT = Fix(Ta * 1800 / Math.PI) / 10
                    ' Angles steeper than -45 degrees are turned by 180 degrees so the text does
                    ' not read too far upside down. The -63.4 example becomes 116.6.
                    If CT < -45 And CT > -90 Then CT = 180 + CT
                    mx1 = ((Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2)
                    my1 = -((Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2)
                    CanvasGraphics.TranslateTransform(mx1, my1)        '図形の移動
                    ' Rotation is by -CT because Y has been negated by the flip.
                    CanvasGraphics.RotateTransform(-CT)
                    CanvasGraphics.DrawString(KAsb, Ft, FS, -(FontBox.Width / 2), 100)
                    CanvasGraphics.RotateTransform(CT)
                    CanvasGraphics.TranslateTransform(-mx1, -my1)        '図形の移動（元に戻す）
                Else
                    ' Without rotated text, column 12 chooses the placement. Code 3 centres the
                    ' text on the midpoint in both sub-cases, and code 4 starts it 100 to the +X
                    ' side. Any other code draws no label for a slanted wall.
                    If mh.CadData(ipj, 12) = 3 Then
                        If mh.CadData(ipj, 2) < mh.CadData(ipj, 4) Then
                            mx1 = (Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2 - FontBox.Width / 2
                            my1 = -(Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2 + FontBox.Height / 2
                            CanvasGraphics.DrawString(KAsb, Ft, FS, mx1, my1)
                        Else
                            mx1 = (Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2 - FontBox.Width / 2
                            my1 = -(Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2 + FontBox.Height / 2
                            CanvasGraphics.DrawString(KAsb, Ft, FS, mx1, my1)
                        End If
                    ElseIf mh.CadData(ipj, 12) = 4 Then
                        mx1 = (Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2 + 100
                        my1 = -(Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2 - FontBox.Height / 2
                        CanvasGraphics.DrawString(KAsb, Ft, FS, mx1, my1)
                    End If
                End If
            End If
            CanvasGraphics.ScaleTransform(1, -1)     ' 図面反転

        ElseIf mh.CadData(ipj, 0) = 12 Then '両窓十字記号

            ' Kind 12 draws a 50-wide line with a 150-unit circle just beyond each end. The
            ' offsets depend on which way the line runs.
            Dim ip As Integer
            For ip = 1 To 4
                Sx(ip) = Int(Val(mh.CadData(ipj, ip)))
            Next

            Pn.Width = 50
            CanvasGraphics.DrawLine(Pn, Sx(1), Sx(2), Sx(3), Sx(4))

            ' Only strictly rising or falling directions in both X and Y match. A record with
            ' equal X values or equal Y values gets the line but no circles.
            If mh.CadData(ipj, 1) < mh.CadData(ipj, 3) And mh.CadData(ipj, 2) < mh.CadData(ipj, 4) Then 'ＵＰ１　DN３

                ' A circle's centre is its corner plus 75. Here the centres are (x1-53, y1-22) and
                ' (x2+53, y2+22), pushing each circle outward past its own endpoint. The other
                ' cases mirror these signs.
                CanvasGraphics.DrawEllipse(Pn, Sx(1) - 128, Sx(2) - 97, 150, 150)
                CanvasGraphics.DrawEllipse(Pn, Sx(3) - 22, Sx(4) - 53, 150, 150)

            ElseIf mh.CadData(ipj, 1) < mh.CadData(ipj, 3) And mh.CadData(ipj, 2) > mh.CadData(ipj, 4) Then ' DN1　UP3

                CanvasGraphics.DrawEllipse(Pn, Sx(1) - 128, Sx(2) - 53, 150, 150)
                CanvasGraphics.DrawEllipse(Pn, Sx(3) - 22, Sx(4) - 97, 150, 150)

            ElseIf mh.CadData(ipj, 1) > mh.CadData(ipj, 3) And mh.CadData(ipj, 2) < mh.CadData(ipj, 4) Then ' UP1　DN3

                CanvasGraphics.DrawEllipse(Pn, Sx(1) - 22, Sx(2) - 97, 150, 150)
                CanvasGraphics.DrawEllipse(Pn, Sx(3) - 128, Sx(4) - 53, 150, 150)

            ElseIf mh.CadData(ipj, 1) > mh.CadData(ipj, 3) And mh.CadData(ipj, 2) > mh.CadData(ipj, 4) Then ' DN1　UP3

                CanvasGraphics.DrawEllipse(Pn, Sx(1) - 22, Sx(2) - 53, 150, 150)
                CanvasGraphics.DrawEllipse(Pn, Sx(3) - 128, Sx(4) - 97, 150, 150)
            End If


        ElseIf mh.CadData(ipj, 0) = 13 Then ' 耐壁

            ' Kind 13 draws and labels every kind 13 row in the same column 9 group as ipj, not
            ' just ipj. A single label is then placed at the group's centre.
            Pn.Width = 80

            Dim LX1 As Integer = 0
            Dim ip As Integer

            ' Scans rows 1 to mh.LineCount. The group includes ipj itself whenever ipj lies in
            ' that range.
            For ip = 1 To mh.LineCount
                If mh.CadData(ip, 0) = 13 And mh.CadData(ip, 9) = mh.CadData(ipj, 9) Then

                    ' Writes into the shared data: column 7 of every group member becomes 5. This
                    ' happens on each redraw.
                    mh.CadData(ip, 7) = 5

                    Dim ip2 As Integer
                    For ip2 = 1 To 4
                        Sx(ip2) = Int(Val(mh.CadData(ip, ip2)))
                    Next

                    CanvasGraphics.DrawLine(Pn, Sx(1), Sx(2), Sx(3), Sx(4))

                    '文字の位置決定用
                    If LX1 = 0 Then
                        ' The first match initialises the bounding box, ordering each axis so that
                        ' wxx1 <= wxx2 and wyy1 <= wyy2. Later matches only widen it.
                        If Val(mh.CadData(ip, 1)) <= Val(mh.CadData(ip, 3)) Then
                            mh.wxx1 = Val(mh.CadData(ip, 1))
                            mh.wxx2 = Val(mh.CadData(ip, 3))
                        Else
                            mh.wxx2 = Val(mh.CadData(ip, 1))
                            mh.wxx1 = Val(mh.CadData(ip, 3))
                        End If

                        If Val(mh.CadData(ip, 2)) <= Val(mh.CadData(ip, 4)) Then
                            mh.wyy1 = Val(mh.CadData(ip, 2))
                            mh.wyy2 = Val(mh.CadData(ip, 4))
                        Else
                            mh.wyy2 = Val(mh.CadData(ip, 2))
                            mh.wyy1 = Val(mh.CadData(ip, 4))
                        End If

                        LX1 = 1

                    Else
                        If Val(mh.CadData(ip, 1)) <= Val(mh.CadData(ip, 3)) Then
                            If mh.wxx1 > Val(mh.CadData(ip, 1)) Then mh.wxx1 = Val(mh.CadData(ip, 1))
                            If mh.wxx2 < Val(mh.CadData(ip, 3)) Then mh.wxx2 = Val(mh.CadData(ip, 3))
                        Else
                            If mh.wxx1 > Val(mh.CadData(ip, 3)) Then mh.wxx1 = Val(mh.CadData(ip, 3))
                            If mh.wxx2 < Val(mh.CadData(ip, 1)) Then mh.wxx2 = Val(mh.CadData(ip, 1))
                        End If

                        If Val(mh.CadData(ip, 2)) <= Val(mh.CadData(ip, 4)) Then
                            If mh.wyy1 > Val(mh.CadData(ip, 2)) Then mh.wyy1 = Val(mh.CadData(ip, 2))
                            If mh.wyy2 < Val(mh.CadData(ip, 4)) Then mh.wyy2 = Val(mh.CadData(ip, 4))
                        Else
                            If mh.wyy1 > Val(mh.CadData(ip, 4)) Then mh.wyy1 = Val(mh.CadData(ip, 4))
                            If mh.wyy2 < Val(mh.CadData(ip, 2)) Then mh.wyy2 = Val(mh.CadData(ip, 2))
                        End If
                    End If

                    ' Column 10 maps to the label text. Each match overwrites KAsb, so the last
                    ' matching row in scan order decides the label. A code outside 1 to 26 keeps
                    ' the previous row's text.
                    If mh.CadData(ip, 10) = 1 Then KAsb = ml.liy()

                    If mh.CadData(ip, 10) = 2 Then KAsb = ml.liw()
                    If mh.CadData(ip, 10) = 3 Then KAsb = ml.liu()
                    If mh.CadData(ip, 10) = 4 Then KAsb = ml.lis()
                    If mh.CadData(ip, 10) = 5 Then KAsb = ml.liq()
                    If mh.CadData(ip, 10) = 6 Then KAsb = ml.lio()
                    If mh.CadData(ip, 10) = 7 Then KAsb = ml.lim()
                    If mh.CadData(ip, 10) = 8 Then KAsb = ml.lik()

                    If mh.CadData(ip, 10) = 9 Then KAsb = ml.miq()
                    If mh.CadData(ip, 10) = 10 Then KAsb = ml.mir()
                    If mh.CadData(ip, 10) = 11 Then KAsb = ml.mis()
                    If mh.CadData(ip, 10) = 12 Then KAsb = ml.mit()
                    If mh.CadData(ip, 10) = 13 Then KAsb = ml.miu()
                    If mh.CadData(ip, 10) = 14 Then KAsb = ml.miv()
                    If mh.CadData(ip, 10) = 15 Then KAsb = ml.miw()
                    If mh.CadData(ip, 10) = 16 Then KAsb = ml.mix()
                    If mh.CadData(ip, 10) = 17 Then KAsb = ml.miy()

                    If mh.CadData(ip, 10) = 18 Then KAsb = ml.tql()
                    If mh.CadData(ip, 10) = 19 Then KAsb = ml.miz()
                    If mh.CadData(ip, 10) = 20 Then KAsb = ml.mja()
                    ' Code 21 deliberately sets an empty label, which also clears text set by an
                    ' earlier match.
                    If mh.CadData(ip, 10) = 21 Then KAsb = "" '不燃
                    If mh.CadData(ip, 10) = 22 Then KAsb = ml.kpi()
                    If mh.CadData(ip, 10) = 23 Then KAsb = ml.kpf()
                    If mh.CadData(ip, 10) = 24 Then KAsb = ml.kpc()
                    If mh.CadData(ip, 10) = 25 Then KAsb = ml.koz() '調湿
                    If mh.CadData(ip, 10) = 26 Then KAsb = ml.kow() '調湿

                End If
            Next

            '' 文字の描画
            WF = 500
            ' The group label uses a larger base size of 500 and is scaled the same way as the
            ' wall font.
            If mh.scaleFactor > 0.04 Then WF = Math.Max(1, Fix(WF * 0.04 / mh.scaleFactor))
            ' The old font is disposed before the variable is reassigned, so only the newest font
            ' remains for the Finally block to dispose.
            Ft.Dispose()
            Ft = New System.Drawing.Font(ml.Ό(), WF, System.Drawing.FontStyle.Bold)

            CanvasGraphics.ScaleTransform(1, -1)     ' 図面反転

            Dim FontBox2 As System.Drawing.SizeF = CanvasGraphics.MeasureString(KAsb, Ft, 5000, Ns)
            ' Centres the measured text on the midpoint of the group's bounding box. The Y is
            ' negated for the flipped space.
            mx1 = Int((Val(mh.wxx1) + Val(mh.wxx2)) / 2) - Math.Round(FontBox2.Width / 2, 0)
            my1 = -Int((Val(mh.wyy1) + Val(mh.wyy2)) / 2) - Math.Round(FontBox2.Height / 2, 0)
            CanvasGraphics.DrawString(KAsb, Ft, FS, mx1, my1)

            CanvasGraphics.ScaleTransform(1, -1)     ' 図面反転
            Ft.Dispose()
            ' Replaces the bold font with a regular one of the same size. The Finally block
            ' disposes it.
            Ft = New System.Drawing.Font(ml.Ό(), WF, System.Drawing.FontStyle.Regular)

        ElseIf mh.CadData(ipj, 0) = 14 Then ' 構造用合板の面材等級表示

            ' Kind 14 follows the same group scan, marking and bounding box as kind 13, but the
            ' label is the raw column 5 text.
            Pn.Width = 80

            Dim LX1 As Integer = 0
            Dim ip As Integer

            For ip = 1 To mh.LineCount
                If mh.CadData(ip, 0) = 14 And mh.CadData(ip, 9) = mh.CadData(ipj, 9) Then

                    mh.CadData(ip, 7) = 5

                    Dim ip2 As Integer
                    For ip2 = 1 To 4
                        Sx(ip2) = Int(Val(mh.CadData(ip, ip2)))
                    Next

                    CanvasGraphics.DrawLine(Pn, Sx(1), Sx(2), Sx(3), Sx(4))

                    '文字の位置決定用
                    If LX1 = 0 Then
                        If Val(mh.CadData(ip, 1)) <= Val(mh.CadData(ip, 3)) Then
                            mh.wxx1 = Val(mh.CadData(ip, 1))
                            mh.wxx2 = Val(mh.CadData(ip, 3))
                        Else
                            mh.wxx2 = Val(mh.CadData(ip, 1))
                            mh.wxx1 = Val(mh.CadData(ip, 3))
                        End If

                        If Val(mh.CadData(ip, 2)) <= Val(mh.CadData(ip, 4)) Then
                            mh.wyy1 = Val(mh.CadData(ip, 2))
                            mh.wyy2 = Val(mh.CadData(ip, 4))
                        Else
                            mh.wyy2 = Val(mh.CadData(ip, 2))
                            mh.wyy1 = Val(mh.CadData(ip, 4))
                        End If

                        LX1 = 1

                    Else
                        If Val(mh.CadData(ip, 1)) <= Val(mh.CadData(ip, 3)) Then
                            If mh.wxx1 > Val(mh.CadData(ip, 1)) Then mh.wxx1 = Val(mh.CadData(ip, 1))
                            If mh.wxx2 < Val(mh.CadData(ip, 3)) Then mh.wxx2 = Val(mh.CadData(ip, 3))
                        Else
                            If mh.wxx1 > Val(mh.CadData(ip, 3)) Then mh.wxx1 = Val(mh.CadData(ip, 3))
                            If mh.wxx2 < Val(mh.CadData(ip, 1)) Then mh.wxx2 = Val(mh.CadData(ip, 1))
                        End If

                        If Val(mh.CadData(ip, 2)) <= Val(mh.CadData(ip, 4)) Then
                            If mh.wyy1 > Val(mh.CadData(ip, 2)) Then mh.wyy1 = Val(mh.CadData(ip, 2))
                            If mh.wyy2 < Val(mh.CadData(ip, 4)) Then mh.wyy2 = Val(mh.CadData(ip, 4))
                        Else
                            If mh.wyy1 > Val(mh.CadData(ip, 4)) Then mh.wyy1 = Val(mh.CadData(ip, 4))
                            If mh.wyy2 < Val(mh.CadData(ip, 2)) Then mh.wyy2 = Val(mh.CadData(ip, 2))
                        End If
                    End If
                    ' As with kind 13, the last matching row in scan order supplies the label.
                    KAsb = mh.CadData(ip, 5)
                End If
            Next

            '' 文字の描画
            WF = 500
            If mh.scaleFactor > 0.04 Then WF = Math.Max(1, Fix(WF * 0.04 / mh.scaleFactor))
            Ft.Dispose()
            Ft = New System.Drawing.Font(ml.Ό(), WF, System.Drawing.FontStyle.Bold)

            CanvasGraphics.ScaleTransform(1, -1)     ' 図面反転

            Dim FontBox2 As System.Drawing.SizeF = CanvasGraphics.MeasureString(KAsb, Ft, 5000, Ns)
            mx1 = Int((Val(mh.wxx1) + Val(mh.wxx2)) / 2) - Math.Round(FontBox2.Width / 2, 0)
            my1 = -Int((Val(mh.wyy1) + Val(mh.wyy2)) / 2) - Math.Round(FontBox2.Height / 2, 0)
            CanvasGraphics.DrawString(KAsb, Ft, FS, mx1, my1)

            CanvasGraphics.ScaleTransform(1, -1)     ' 図面反転
            Ft.Dispose()
            Ft = New System.Drawing.Font(ml.Ό(), WF, System.Drawing.FontStyle.Regular)

        ElseIf mh.CadData(ipj, 0) = 1 Then

            ' Kind 1 is a plain 80-wide line with no label and no checks.
            Pn.Width = 80

            Dim ip As Integer
            For ip = 1 To 4
                Sx(ip) = Int(Val(mh.CadData(ipj, ip)))
            Next
            CanvasGraphics.DrawLine(Pn, Sx(1), Sx(2), Sx(3), Sx(4))

        ElseIf mh.CadData(ipj, 0) = 4 Then ' 壁体

            ' Kind 4 is a wall body. With Radio枠組壁工法 checked it is drawn as a 150-wide outline
            ' centred on the line. Otherwise it is drawn as an 80-wide line with end squares, as
            ' for kind 41.
            If Radio枠組壁工法.Checked = True Then

                '線幅設定
                Pn.Width = 40

                If mh.CadData(ipj, 1) = mh.CadData(ipj, 3) Then ' X軸線が同じ（ｙのみ）

                    ' Vertical wall: the rectangle spans the Y range and is 150 wide around the
                    ' line. For x = 1000 and Y from 0 to 900, this gives X = 925, Y = 0, Width =
                    ' 150, Height = 900.
                    BT.X = Int(Val(mh.CadData(ipj, 1))) - 75
                    BT.Y = Int(Math.Min(Val(mh.CadData(ipj, 2)), Val(mh.CadData(ipj, 4))))
                    BT.Width = 150
                    BT.Height = Int(Math.Abs(Val(mh.CadData(ipj, 2)) - Val(mh.CadData(ipj, 4))))

                    CanvasGraphics.DrawRectangle(Pn, BT)

                ElseIf mh.CadData(ipj, 2) = mh.CadData(ipj, 4) Then ' Y軸線が同じ（Xのみ）

                    BT.X = Int(Math.Min(Val(mh.CadData(ipj, 1)), Val(mh.CadData(ipj, 3))))
                    BT.Y = Int(Val(mh.CadData(ipj, 2))) - 75
                    BT.Width = Int(Math.Abs(Val(mh.CadData(ipj, 1)) - Val(mh.CadData(ipj, 3))))
                    BT.Height = 150

                    CanvasGraphics.DrawRectangle(Pn, BT)

                Else

                    Dim vx1
                    Dim vy1
                    Dim ip As Integer
                    vx1 = Val(mh.CadData(ipj, 1)) - Val(mh.CadData(ipj, 3)) 'XとY
                    vy1 = Val(mh.CadData(ipj, 2)) - Val(mh.CadData(ipj, 4)) 'の差
                    ' Slanted wall: a 75-unit perpendicular offset on each side. For
                    ' (0,0)-(300,400), wcx = 0.15, so Sx(5) = -45 and Sx(6) = -60.
                    wcx = 75 / Math.Sqrt(vx1 ^ 2 + vy1 ^ 2) '比
                    For ip = 1 To 4
                        Sx(ip) = Int(Val(mh.CadData(ipj, ip)))
                    Next
                    Sx(5) = Int(vx1 * wcx) ' 傾きに沿った
                    Sx(6) = Int(vy1 * wcx) ' Ｘ／Ｙの変化値
                    ' The two long sides lie at +(-60,45) and -(-60,45) from the centre line. In
                    ' the example they run (-60,45)-(240,445) and (60,-45)-(360,355).
                    CanvasGraphics.DrawLine(Pn, Sx(1) + Sx(6), Sx(2) - Sx(5), Sx(3) + Sx(6), Sx(4) - Sx(5))
                    CanvasGraphics.DrawLine(Pn, Sx(1) - Sx(6), Sx(2) + Sx(5), Sx(3) - Sx(6), Sx(4) + Sx(5))
                    ' These two lines close the ends, joining the long sides at each endpoint to
                    ' complete the rotated rectangle.
                    CanvasGraphics.DrawLine(Pn, Sx(1) + Sx(6), Sx(2) - Sx(5), Sx(1) - Sx(6), Sx(2) + Sx(5)) '端の線
                    CanvasGraphics.DrawLine(Pn, Sx(3) + Sx(6), Sx(4) - Sx(5), Sx(3) - Sx(6), Sx(4) + Sx(5))

                End If

            Else

                Dim ip As Integer
                For ip = 1 To 4
                    Sx(ip) = Int(Val(mh.CadData(ipj, ip)))
                Next

                Pn.Width = 80
                CanvasGraphics.DrawLine(Pn, Sx(1), Sx(2), Sx(3), Sx(4))

                CanvasGraphics.FillRectangle(FS, Sx(1) - 80, Sx(2) - 80, 160, 160)
                CanvasGraphics.FillRectangle(FS, Sx(3) - 80, Sx(4) - 80, 160, 160)

            End If

            ' Kind 4 applies the same length gate as kind 41 but has no column 9 bounded-length
            ' rule. Its joined-wall check calls RenkabeChk rather than RenkabeChk2.
            mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(ipj, 3) - mh.CadData(ipj, 1)) ^ 2 + (mh.CadData(ipj, 4) - mh.CadData(ipj, 2)) ^ 2))

            If mh.Miman900Chk = True Then
                If mh.SumSyahen >= 599 Then GoTo WAChk1
            End If

            If mh.SumSyahen < 899 Then

                If mh.DFRenkabe = False Then Exit Sub

                mh.RenkabeDATAChk(0) = mh.CadData(ipj, 0)
                mh.RenkabeDATAChk(1) = mh.CadData(ipj, 1)
                mh.RenkabeDATAChk(2) = mh.CadData(ipj, 2)
                mh.RenkabeDATAChk(3) = mh.CadData(ipj, 3)
                mh.RenkabeDATAChk(4) = mh.CadData(ipj, 4)
                mh.RenkabeDATAChk(5) = mh.CadData(ipj, 8)
                mh.RenkabeDATAChk(6) = mh.CadData(ipj, 12)

                mh.RenkabeChk() '連壁チェック 

                If mh.Renkabe = False Then Exit Sub '連壁なし。

            End If

' Every kind 4 wall that passes the gate is labelled. From here on, no early exit remains for this
' record.
WAChk1:
            ' Above 3.2 in column 5, the label shows column 6 followed by ml.osu(). Otherwise it
            ' shows column 9 alone.
            If Val(mh.CadData(ipj, 5)) > 3.2 Then
                ' Str adds a leading space to non-negative numbers, and InStr returns 0 when
                ' ml.kfe is absent. In that case the value is formatted with ml.җ; otherwise it is
                ' used as is.
                If InStr(Str(mh.CadData(ipj, 6)), ml.kfe) = 0 Then
                    KAsb = Format(mh.CadData(ipj, 6), ml.җ) + ml.osu()
                Else
                    KAsb = mh.CadData(ipj, 6) & ml.osu()
                End If

            Else
                If InStr(Str(mh.CadData(ipj, 9)), ml.kfe) = 0 Then
                    KAsb = Format(mh.CadData(ipj, 9), ml.җ)
                Else
                    KAsb = mh.CadData(ipj, 9)
                End If
            End If

            ' Column 10 code 30 takes precedence over the spec-number menu, so those two label
            ' extras never combine.
            If mh.CadData(ipj, 10) = 30 Then
                If mh.CadData(ipj, 15) = 0 Then
                    ' A column 15 value of 0 takes only the ml.owu prefix, with no ml.luy()
                    ' suffix.
                    KAsb = ml.owu + KAsb
                Else
                    ' The ml.luy() suffix is added only when column 13 is positive and differs
                    ' from the value already shown. The comparison uses column 6 or column 9 by
                    ' the same 3.2 test as above.
                    If Val(mh.CadData(ipj, 13)) > 0 Then
                        If Val(mh.CadData(ipj, 5)) > 3.2 Then
                            If Val(mh.CadData(ipj, 6)) <> Val(mh.CadData(ipj, 13)) Then
                                KAsb = KAsb + ml.luy() '+の追加
                            End If
                        Else
                            If Val(mh.CadData(ipj, 9)) <> Val(mh.CadData(ipj, 13)) Then
                                KAsb = KAsb + ml.luy() '+の追加
                            End If
                        End If
                    End If

                    ' Column 15 codes 1 to 20 each prepend a fixed text. Other codes leave KAsb
                    ' unchanged.
                    If mh.CadData(ipj, 15) = 1 Then KAsb = ml.owv() + KAsb
                    If mh.CadData(ipj, 15) = 2 Then KAsb = ml.oww() + KAsb
                    If mh.CadData(ipj, 15) = 3 Then KAsb = ml.owx() + KAsb
                    If mh.CadData(ipj, 15) = 4 Then KAsb = ml.owy() + KAsb
                    If mh.CadData(ipj, 15) = 5 Then KAsb = ml.trd() + KAsb
                    If mh.CadData(ipj, 15) = 6 Then KAsb = ml.owz() + KAsb
                    If mh.CadData(ipj, 15) = 7 Then KAsb = ml.oxa() + KAsb
                    If mh.CadData(ipj, 15) = 8 Then KAsb = ml.oxb() + KAsb
                    If mh.CadData(ipj, 15) = 9 Then KAsb = ml.oxc() + KAsb
                    If mh.CadData(ipj, 15) = 10 Then KAsb = ml.oxd() + KAsb
                    If mh.CadData(ipj, 15) = 11 Then KAsb = ml.oxe() + KAsb
                    If mh.CadData(ipj, 15) = 12 Then KAsb = ml.oxf() + KAsb
                    If mh.CadData(ipj, 15) = 13 Then KAsb = ml.kro() + KAsb
                    If mh.CadData(ipj, 15) = 14 Then KAsb = ml.oxg() + KAsb
                    If mh.CadData(ipj, 15) = 15 Then KAsb = ml.oxh() + KAsb
                    If mh.CadData(ipj, 15) = 16 Then KAsb = ml.oxi() + KAsb
                    If mh.CadData(ipj, 15) = 17 Then KAsb = ml.oxj() + KAsb
                    If mh.CadData(ipj, 15) = 18 Then KAsb = ml.krl() + KAsb
                    If mh.CadData(ipj, 15) = 19 Then KAsb = ml.oxk() + KAsb
                    If mh.CadData(ipj, 15) = 20 Then KAsb = ml.oxl() + KAsb
                End If

            ElseIf 仕様番号表示ToolStripMenuItem.Checked = True Then

                ' Suffix table keyed on the column 9 value and then the column 10 code. For
                ' example, 2 with code 5 appends ml.lis(), and 3.5 with code 4 appends ml.lik().
                ' Pairs not listed append nothing.
                If Val(mh.CadData(ipj, 9)) = 1 Then
                    If mh.CadData(ipj, 10) = 1 Or mh.CadData(ipj, 10) = 2 Then KAsb = KAsb + ml.liy()
                    If mh.CadData(ipj, 10) = 4 Then KAsb = KAsb + ml.liw()
                ElseIf Val(mh.CadData(ipj, 9)) = 1.5 Then
                    If mh.CadData(ipj, 10) = 1 Or mh.CadData(ipj, 10) = 2 Then KAsb = KAsb + ml.liy()
                    If mh.CadData(ipj, 10) = 4 Then KAsb = KAsb + ml.liw()
                    If mh.CadData(ipj, 10) = 5 Or mh.CadData(ipj, 10) = 6 Then KAsb = KAsb + ml.liu()
                    If mh.CadData(ipj, 10) = 8 Then KAsb = KAsb + ml.lis()
                ElseIf Val(mh.CadData(ipj, 9)) = 2 Then
                    If mh.CadData(ipj, 10) = 1 Or mh.CadData(ipj, 10) = 2 Then KAsb = KAsb + ml.liy()
                    If mh.CadData(ipj, 10) = 3 Then KAsb = KAsb + ml.liw()
                    If mh.CadData(ipj, 10) = 4 Then KAsb = KAsb + ml.liu()
                    If mh.CadData(ipj, 10) = 5 Or mh.CadData(ipj, 10) = 6 Then KAsb = KAsb + ml.lis()
                    If mh.CadData(ipj, 10) = 8 Then KAsb = KAsb + ml.liq()
                ElseIf Val(mh.CadData(ipj, 9)) = 2.5 Then
                    If mh.CadData(ipj, 10) = 4 Then KAsb = KAsb + ml.liy()
                    If mh.CadData(ipj, 10) = 5 Or mh.CadData(ipj, 10) = 6 Then KAsb = KAsb + ml.liw()
                    If mh.CadData(ipj, 10) = 7 Then KAsb = KAsb + ml.liu()
                    If mh.CadData(ipj, 10) = 8 Then KAsb = KAsb + ml.lis()
                    If mh.CadData(ipj, 10) = 9 Or mh.CadData(ipj, 10) = 10 Then KAsb = KAsb + ml.liq()
                ElseIf Val(mh.CadData(ipj, 9)) = 3 Then
                    If mh.CadData(ipj, 10) = 1 Or mh.CadData(ipj, 10) = 2 Then KAsb = KAsb + ml.liy()
                    If mh.CadData(ipj, 10) = 3 Then KAsb = KAsb + ml.liw()
                    If mh.CadData(ipj, 10) = 4 Then KAsb = KAsb + ml.liu()
                    If mh.CadData(ipj, 10) = 8 Then KAsb = KAsb + ml.lis()
                    If mh.CadData(ipj, 10) = 9 Or mh.CadData(ipj, 10) = 10 Then KAsb = KAsb + ml.liq()
                    If mh.CadData(ipj, 10) = 12 Or mh.CadData(ipj, 10) = 13 Then KAsb = KAsb + ml.lio()
                    If mh.CadData(ipj, 10) = 14 Or mh.CadData(ipj, 10) = 15 Then KAsb = KAsb + ml.lim()
                ElseIf Val(mh.CadData(ipj, 9)) = 3.5 Then
                    If mh.CadData(ipj, 10) = 5 Or mh.CadData(ipj, 10) = 6 Then KAsb = KAsb + ml.liy()
                    If mh.CadData(ipj, 10) = 7 Then KAsb = KAsb + ml.liw()
                    If mh.CadData(ipj, 10) = 8 Then KAsb = KAsb + ml.liu()
                    If mh.CadData(ipj, 10) = 9 Or mh.CadData(ipj, 10) = 10 Then KAsb = KAsb + ml.lis()
                    If mh.CadData(ipj, 10) = 12 Or mh.CadData(ipj, 10) = 13 Then KAsb = KAsb + ml.liq()
                    If mh.CadData(ipj, 10) = 14 Or mh.CadData(ipj, 10) = 15 Then KAsb = KAsb + ml.lio()
                    If mh.CadData(ipj, 10) = 16 Or mh.CadData(ipj, 10) = 17 Then KAsb = KAsb + ml.lim()
                    If mh.CadData(ipj, 10) = 4 Then KAsb = KAsb + ml.lik()
                ElseIf Val(mh.CadData(ipj, 9)) = 4 Then
                    If mh.CadData(ipj, 10) = 3 Then KAsb = KAsb + ml.liy()
                    If mh.CadData(ipj, 10) = 4 Then KAsb = KAsb + ml.liw()
                    If mh.CadData(ipj, 10) = 8 Then KAsb = KAsb + ml.liu()
                    If mh.CadData(ipj, 10) = 9 Or mh.CadData(ipj, 10) = 10 Then KAsb = KAsb + ml.lis()
                    If mh.CadData(ipj, 10) = 11 Then KAsb = KAsb + ml.liq()
                    If mh.CadData(ipj, 10) = 12 Or mh.CadData(ipj, 10) = 13 Then KAsb = KAsb + ml.lio()
                    If mh.CadData(ipj, 10) = 14 Or mh.CadData(ipj, 10) = 15 Then KAsb = KAsb + ml.lim()
                    If mh.CadData(ipj, 10) = 16 Or mh.CadData(ipj, 10) = 17 Then KAsb = KAsb + ml.lik()
                ElseIf Val(mh.CadData(ipj, 9)) = 4.5 Then
                    If mh.CadData(ipj, 10) = 7 Then KAsb = KAsb + ml.liy()
                    If mh.CadData(ipj, 10) = 8 Then KAsb = KAsb + ml.liw()
                    If mh.CadData(ipj, 10) = 9 Or mh.CadData(ipj, 10) = 10 Then KAsb = KAsb + ml.liu()
                    If mh.CadData(ipj, 10) = 11 Then KAsb = KAsb + ml.lis()
                    If mh.CadData(ipj, 10) = 12 Or mh.CadData(ipj, 10) = 13 Then KAsb = KAsb + ml.liq()
                ElseIf Val(mh.CadData(ipj, 9)) = 5 Then
                    If mh.CadData(ipj, 10) = 3 Then KAsb = KAsb + ml.liy()
                    If mh.CadData(ipj, 10) = 4 Then KAsb = KAsb + ml.liw()
                    If mh.CadData(ipj, 10) = 8 Then KAsb = KAsb + ml.liu()
                    If mh.CadData(ipj, 10) = 9 Or mh.CadData(ipj, 10) = 10 Then KAsb = KAsb + ml.lis()
                    If mh.CadData(ipj, 10) = 11 Then KAsb = KAsb + ml.liq()
                    If mh.CadData(ipj, 10) = 12 Or mh.CadData(ipj, 10) = 13 Then KAsb = KAsb + ml.lio()
                    If mh.CadData(ipj, 10) = 14 Or mh.CadData(ipj, 10) = 15 Then KAsb = KAsb + ml.lim()
                    If mh.CadData(ipj, 10) = 18 Then KAsb = KAsb + ml.lik()
                End If
            End If

            ' Rebuilds the regular 220-based font so this label matches the kind 41 labels,
            ' whatever font object was current.
            WF = 220
            If mh.scaleFactor > 0.04 Then WF = Math.Max(1, Fix(WF * 0.04 / mh.scaleFactor))
            Ft.Dispose()
            Ft = New System.Drawing.Font(ml.kty, WF, System.Drawing.FontStyle.Regular)

            CanvasGraphics.ScaleTransform(1, -1)     ' 図面反転

            ' Measures after the flip, using the same 3000 layout width as kind 41.
            Dim FontBox As System.Drawing.SizeF = CanvasGraphics.MeasureString(KAsb, Ft, 3000, Ns)

            ' Column 12 chooses the side of the wall. Code 1 centres the text on the X midpoint
            ' with its bottom edge 50 units beyond y2 toward larger drawing Y.
            If mh.CadData(ipj, 12) = 1 Then
                '１の時、上に

                mx1 = (Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2 - FontBox.Width / 2
                my1 = -Val(mh.CadData(ipj, 4)) - 50 - FontBox.Height
                CanvasGraphics.DrawString(KAsb, Ft, FS, mx1, my1)

            ElseIf mh.CadData(ipj, 12) = 2 Then '２の時、右に

                ' Code 2 is for vertical walls. The rotated form sits on the opposite side from
                ' the kind 41 label. The upright form ends 50 short of x2 on the smaller-X side
                ' and is nudged 30 units vertically.
                If mh.YkabeMojiHyojiChk = True Then
                    mx1 = Val(mh.CadData(ipj, 3))
                    my1 = -((Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2)
                    CanvasGraphics.TranslateTransform(mx1, my1)        '図形の移動
                    CanvasGraphics.RotateTransform(-90)
                    CanvasGraphics.DrawString(KAsb, Ft, FS, -(FontBox.Width / 2), -FontBox.Height - 50)
                    CanvasGraphics.RotateTransform(90)
                    CanvasGraphics.TranslateTransform(-mx1, -my1)        '図形の移動（元に戻す）
                Else
                    mx1 = Int(Val(mh.CadData(ipj, 3)) - 50) - Math.Round(FontBox.Width, 0)
                    my1 = -Int((Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2) - 30 - Math.Round(FontBox.Height / 2, 0)
                    CanvasGraphics.DrawString(KAsb, Ft, FS, mx1, my1)
                End If

            Else
                ' Other codes fall back to the slanted handling: rotation as in kind 41, but with
                ' the text above the line (-FontBox.Height - 50) instead of 100 below it.
                If mh.NanameMojiHyojiChk = True Then
                    Dim Ta
                    Dim CT
                    Ta = (Val(mh.CadData(ipj, 4)) - Val(mh.CadData(ipj, 2))) / (Val(mh.CadData(ipj, 3)) - Val(mh.CadData(ipj, 1)))
                    Ta = Math.Atan(Ta)
                    CT = Fix(Ta * 1800 / Math.PI) / 10
                    If CT < -45 And CT > -90 Then CT = 180 + CT
                    mx1 = ((Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2)
                    my1 = -((Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2)
                    CanvasGraphics.TranslateTransform(mx1, my1)        '図形の移動
                    CanvasGraphics.RotateTransform(-CT)
                    CanvasGraphics.DrawString(KAsb, Ft, FS, -(FontBox.Width / 2), -FontBox.Height - 50)
                    CanvasGraphics.RotateTransform(CT)
                    CanvasGraphics.TranslateTransform(-mx1, -my1)        '図形の移動（元に戻す）
                Else
                    ' For code 3, the X anchor depends on which way Y runs: the text ends at the
                    ' midpoint when y1 < y2, and starts there otherwise. Code 4 ends 50 short of
                    ' the midpoint. Other codes draw nothing.
                    If mh.CadData(ipj, 12) = 3 Then
                        If mh.CadData(ipj, 2) < mh.CadData(ipj, 4) Then
                            mx1 = (Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2 - FontBox.Width
                            my1 = -(Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2 - 30 - FontBox.Height
                            CanvasGraphics.DrawString(KAsb, Ft, FS, mx1, my1)
                        Else
                            mx1 = (Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2
                            my1 = -(Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2 - 30 - FontBox.Height
                            CanvasGraphics.DrawString(KAsb, Ft, FS, mx1, my1)
                        End If
                    ElseIf mh.CadData(ipj, 12) = 4 Then
                        mx1 = (Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2 - 50 - FontBox.Width
                        my1 = -(Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2 - 30 - FontBox.Height / 2
                        CanvasGraphics.DrawString(KAsb, Ft, FS, mx1, my1)
                    End If
                End If
            End If
            ' Restores the flip applied before this label was measured.
            CanvasGraphics.ScaleTransform(1, -1)     ' 図面反転
        Else
            ' Any other kind is a 1-wide solid line in the default pen, with no label.
            Dim ip As Integer
            For ip = 1 To 4
                Sx(ip) = Int(Val(mh.CadData(ipj, ip)))
            Next
            CanvasGraphics.DrawLine(Pn, Sx(1), Sx(2), Sx(3), Sx(4))
        End If
        Finally
            ' Runs on every exit, including the Exit Sub branches. Ft at this point is whichever
            ' font object the chosen branch created last.
            Ft.Dispose()
            FS.Dispose()
            Pn.Dispose()
        End Try

    End Sub

End Class
