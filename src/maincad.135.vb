Imports System.Drawing.Printing
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    '   寸法の配置
    '-------------------------------------------------------------------------------
    Private inb As Integer

    '-------------------------------------------------------------------------------
    Private Sub tcz()

        Dim fp As System.Drawing.Pen
        fp = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(255, 255, 230)))
        Dim br As SolidBrush
        br = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))

        Dim hb As System.Drawing.Drawing2D.HatchBrush
        hb = New System.Drawing.Drawing2D.HatchBrush( _
                System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal, _
                ColorTranslator.FromOle(RGB(255, 153, 204)), _
                ColorTranslator.FromOle(RGB(255, 255, 230)))

        Dim hb2 As System.Drawing.Drawing2D.HatchBrush
        hb2 = New System.Drawing.Drawing2D.HatchBrush( _
        System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal, _
        ColorTranslator.FromOle(RGB(255, 153, 204)), _
        ColorTranslator.FromOle(RGB(255, 255, 230)))

        Dim rectface As System.Drawing.Rectangle

        Dim datl, datt As Single

        Dim no As Integer
        Dim st As String = ""

        Dim gf As StringFormat
        Dim gs As SizeF
        Dim fnt As Font

        Dim ker(), ci As Integer

        ' Font size is 200 at scaleFactor 0.04 or below and shrinks in proportion above it, e.g.
        ' 0.08 gives Fix(200*0.04/0.08) = 100.
        no = 200
        If ma.mh.scaleFactor > 0.04 Then
            no = Math.Max(1, Fix(no * 0.04 / ma.mh.scaleFactor))   '倍率補正
        End If
        fnt = New System.Drawing.Font(ma.ml.kty, no, FontStyle.Regular)
        gf = New StringFormat()

        ReDim ker(4)
        ci = 1
        Do
            ker(ci) = Int(Val(imz(inb, ci)))
            ci = ci + 1
        Loop While ci <= 4

        rectface.X = ker(1)
        rectface.Y = ker(2)
        rectface.Width = Math.Abs(ker(3) - ker(1))
        rectface.Height = Math.Abs(ker(4) - ker(2))
        inz.FillRectangle(br, rectface)

        ' Flip Y so the text is not drawn mirrored; the label's Y position is negated to match.
        inz.ScaleTransform(1, -1)

        ' Column 9 picks one of five prefixes; any other value leaves only the formatted number.
        If imz(inb, 9) = 1 Then
            st = ma.ml.osm
        ElseIf imz(inb, 9) = 2 Then
            st = ma.ml.osn
        ElseIf imz(inb, 9) = 3 Then
            st = ma.ml.oso
        ElseIf imz(inb, 9) = 4 Then
            st = ma.ml.osp
        ElseIf imz(inb, 9) = 5 Then
            st = ma.ml.osq
        End If

        st = st & Format(Val(imz(inb, 6)), ma.ml.kfa)

        gs = iny.MeasureString(st, fnt, 4000, gf)
        ' Centres the text on the X midpoint, e.g. X 100 and 300 with width 50 gives 175.
        datl = Int((Val(imz(inb, 1)) + Val(imz(inb, 3))) / 2) - Math.Round(gs.Width / 2, 0)  '右方向
        datt = -(Int((Val(imz(inb, 2)) + Val(imz(inb, 4))) / 2)) + Math.Round(gs.Height * 2, 0)   '下方向
        inz.DrawString(st, fnt, Brushes.Black, datl, datt)

        ' A second flip cancels the first, leaving inz as it was for later drawing.
        inz.ScaleTransform(1, -1)

        fp.Dispose()
        br.Dispose()
        hb.Dispose()
        hb2.Dispose()
        fnt.Dispose()
        gf.Dispose()

    End Sub
    ''' <summary>
    ''' Hands a left click on the board to the routine of the current tool (WorkStyle within the
    ''' mode WorkSentakuSyile). The release point is turned into plan units in imq/imr as
    ''' MouseDown turns the press (viewWidth and viewHeight still hold its plan-unit sizes); the
    ''' routines snap it themselves through tli. A band that MouseDown started (bDown) gets its
    ''' press corner StartUserX/Y in imi/imm and is applied by tda, or by tjl for the wall-length
    ''' lines of mode 13; a press and release without a band in WorkStyle 110 is a pick (tja).
    ''' Walls, quasi-walls, rectangles and 計測 take two clicks: the first keeps the snapped point in
    ''' imi/imm and starts the rubber band that MouseMove follows, the second hands the figure to
    ''' tdw as offsets WWxx1..WWyy2 from that point, the form in which tdw stores a numeric entry
    ''' (計測 shows the length in Label計測表示 instead).
    ''' </summary>
    Private Sub main_bord_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles main_bord.MouseUp
        Dim leftX, topY, mae As Integer
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        ' A DXF move, temporary points (KaritenCount) and the extend/connect modes (ijb) have no
        ' click routine in the files.
        If ma.mh.DXF_IdoChk = True Or KaritenCount > 0 Or ijb > 0 Then Exit Sub
        leftX = Int((-viewWidth) / 2 - viewWidth * ma.mh.GentenX)
        topY = Int(viewHeight / 2 + viewHeight * ma.mh.GentenY)
        imq = e.X / ma.mh.scaleFactor + leftX
        imr = topY - e.Y / ma.mh.scaleFactor

        If ma.mh.bDown = True Then
            imi = StartUserX : imm = StartUserY
            If ma.mh.WorkStyle = 110 And ma.mh.ptEnd.X = -500000 Then
                ma.mh.bDown = False
                ma.mh.drawFlag = False
                tja()
            ElseIf ma.mh.WorkSentakuSyile = 13 Then
                ma.mh.bDown = False
                imk = imq : imo = imr
                tjl()
            Else
                tda()
            End If
            ' The next press starts a new band.
            ma.mh.drawFlag = False
            Exit Sub
        End If

        Select Case ma.mh.WorkStyle
            Case 1
                '単線削除
                If ma.mh.WorkSentakuSyile = 20 Then
                    tlr()
                ElseIf ma.mh.WorkSentakuSyile = 4 Then
                    ' 梁 (type 7)
                    tiz()
                Else
                    tis()
                    ' tis leaves TansenSakujoChk False only when it hit nothing; modes 12 and 13
                    ' then try their area and wall-length lines.
                    If (ma.mh.WorkSentakuSyile = 12 Or ma.mh.WorkSentakuSyile = 13) And ma.mh.TansenSakujoChk = False Then tle()
                End If
                GamenSaihyoji()
            Case 6
                '選択
                If ma.mh.WorkSentakuSyile = 13 Then
                    tlb()
                ElseIf ma.mh.WorkSentakuSyile = 20 Then
                    tlf()
                ElseIf ma.mh.WorkSentakuSyile = 3 Then
                    ' 柱 and 金物 points
                    tjd()
                ElseIf ma.mh.WorkSentakuSyile = 4 Then
                    ' 梁 (type 7)
                    tjh()
                ElseIf ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 6 Then
                    ' A line is picked first; a click on no line picks the floor under it.
                    ma.mh.SentakuZumiChk = False
                    tja()
                    If ma.mh.SentakuZumiChk = False Then tjg()
                ElseIf ma.mh.WorkSentakuSyile <> 2 Then
                    tja()
                End If
            Case 21, 22
                '通り芯入力: a click on a label or beside an axis toggles that label, elsewhere adds an axis
                If ma.mh.WorkSentakuSyile = 2 Then
                    teg()
                    If iqo = True Then
                        tef()
                        GamenSaihyoji()
                    Else
                        thr()
                    End If
                End If
            Case 35
                '数値入力
                tdw()
            Case 3, 8 To 17, 25 To 30, 40 To 59, 78, 111
                '四角床・耐力壁・準耐力壁・計測
                If ma.mh.WorkStyle = 3 And ma.mh.WorkSentakuSyile <> 0 And ma.mh.WorkSentakuSyile <> 6 Then Exit Sub
                If ma.mh.drawFlag = False Then
                    tli()
                    imi = imq : imm = imr
                    ma.mh.ptStart.X = (imq - leftX) * ma.mh.scaleFactor
                    ma.mh.ptStart.Y = (topY - imr) * ma.mh.scaleFactor
                    ma.mh.drawFlag = True
                    ma.mh.ptEnd.X = -500000
                    ma.mh.ptEnd.Y = -500000
                Else
                    If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)
                    tli()
                    imk = imq : imo = imr
                    If ma.mh.WorkStyle = 111 Then
                        ' The measured length, cut to 0.1 as the delta labels are.
                        Label計測表示.Text = CStr(Fix(Math.Sqrt((imk - imi) ^ 2 + (imo - imm) ^ 2) * 10) / 10)
                        ma.mh.drawFlag = False
                        Exit Sub
                    End If
                    ' Shift locks the line as MouseMove locks the band.
                    If ma.mh.ShiftDownChk = True And ma.mh.WorkStyle <> 3 Then
                        If Math.Abs(imi - imk) <= Math.Abs(imm - imo) Then
                            imk = imi
                        Else
                            imo = imm
                        End If
                    End If
                    ma.mh.WWxx1 = 0 : ma.mh.WWyy1 = 0
                    ma.mh.WWxx2 = imk - imi : ma.mh.WWyy2 = imo - imm
                    imq = imi : imr = imm
                    mae = ma.mh.LineCount
                    tdw()
                    ma.mh.drawFlag = False
                    ' A quasi-wall just added is checked against the earlier ones, and may be taken back.
                    If ma.mh.WorkSentakuSyile = 9 And ma.mh.LineCount > mae Then tdy()
                    If ma.mh.LineCount > mae Then
                        ' Undo is enabled because a line has just been added.
                        ToolStrip戻る.Enabled = True
                        戻るToolStripMenuItem.Enabled = True
                    End If
                End If
        End Select
    End Sub
    Private Sub tda()
        ma.mh.bDown = False
        ' The held position becomes the current one before snapping or redrawing.
        imk = imq : imo = imr
        If ma.mh.drawFlag = True Then   '寸法スナップのみあり

            If ma.mh.WorkSentakuSyile = 3 Then
                If ma.mh.WorkStyle <> 110 Then
                    tjn()
                End If
                tjo()

            Else
                tjj()
            End If
        Else

            RadioButton選択.Checked = True

        End If
        ' Every branch ends with a screen redraw.
        GamenSaihyoji()
    End Sub
End Class
