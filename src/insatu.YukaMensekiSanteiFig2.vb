' Renders one printed plan page from the rows in ma.mh.CadData. In those rows, column 0 gives the
' row type, columns 1 to 4 the line endpoints, column 8 the floor, column 9 the group number
' within a type, and column 5 a kind or label text. Each label pass walks every row once per group
' number and collects the first three or four rows of that group that qualify. It then centres
' text on a bounding-box centre, a diagonal midpoint, a triangle centroid or a stored point.
' Backdrop passes select rows by the floor kai derived from bpn, and current-floor passes select
' by bpn itself. The method reads bpn, bpk, PlanScale and the room-name menu check on maincad, and
' it leaves wxx1 to wyy2, SitumeiHyoji, bqa, bsl and bsm holding values from the last group
' visited.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one floor's plan onto g. When bpn is not 1, the floor below (ClearJunTairyokuKabeHighlight) is drawn first as a
    ''' backdrop: its room lines and labels, then its code-10 lines. Floor bpn is then drawn over it
    ''' in teal with room names. Last, bpk chooses between area lines (1) and wall-length lines (2).
    ''' Anything drawn later lands on top, so this order keeps the current floor above the backdrop
    ''' and the thick area and wall-length lines above both.
    ''' </summary>
    Private Sub 床面積算定図描画2(ByVal g As Graphics)
        Dim workVal As Double

        ' Only indices 1 to 4 are used. They hold x1, y1, x2, y2 of the line about to be drawn,
        ' or, in 1 and 2 alone, the x and y of a label centre.
        Dim xy(4) As Integer
        Dim workData(30, 4) As Object
        Dim KabeST(3) As Single '壁倍率文字位置
        Dim KabeEN(3) As Single '壁倍率文字位置
        '*BrushesオブジェクトからBrushオブジェクトを生成
        Dim hatch As System.Drawing.Drawing2D.HatchBrush
        Dim fnt As Font
        Dim labelText As String
        Dim i As Integer
        Dim k As Integer
        Dim posX As Single
        Dim posY As Single
        Dim kai As Integer
        Dim workSize As Double
        Dim p As Integer
        Dim cnt As Integer
        Dim fontSize As Single
        '描写色
        Dim txtBrush As System.Drawing.SolidBrush
        ' These black defaults are replaced before every line and label is drawn, so the colour of
        ' each element comes from its own block below.
        Dim linePen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        txtBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        hatch = New System.Drawing.Drawing2D.HatchBrush( _
            System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, _
            Color.Black, _
            Color.White)

        '文字フォントを作成
        fontSize = 9
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        Dim KabeSA() As Point = {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)}

        '指定位置に描画する文字列の位置を調整
        Dim strX As Single
        Dim strY As Single
        '文字列描画時のオプションを設定
        Dim sf As New StringFormat
        Dim strSize As SizeF
        Dim workStr As String
        Dim kind As String

        i = 0
        k = 0
        kai = 0
        p = 0
        cnt = 0
        workSize = 0

        workVal = 0
        labelText = ""
        workStr = ""
        kind = ""
        ' With no CadData rows the method returns before anything is drawn, including the bpk area
        ' and wall-length lines at the end.
        If ma.mh.LineCount = 0 Then Exit Sub
        ' The label size is in the units of g and shrinks as PlanScale grows: PlanScale 0 gives 800, PlanScale 1
        ' gives 400 and PlanScale 3 gives 200. PlanScale must stay above -1 for the size to be positive.
        fontSize = 800 / (1 + PlanScale)
        ' The font family depends on whether InsatuFont equals ma.ml.Ό(). Only the size computed
        ' above carries over into the chosen font.
        If ma.mh.InsatuFont = ma.ml.Ό() Then
            fnt = New Font(ma.ml.kty(), fontSize, FontStyle.Regular)
        Else
            fnt = New Font(ma.ml.nri(), fontSize, FontStyle.Regular)
        End If
        ' When bpn is 1 the backdrop block is skipped, and drawing starts at the current-floor
        ' lines.
        If bpn <> 1 Then
            ' For bpn 4, kai comes from Kaidate: 0 gives 1, 1 gives 2 and 2 gives 3. Any other
            ' Kaidate value leaves kai at 0. For all other bpn, kai is simply bpn - 1, so bpn 3
            ' gives 2.
            If bpn = 4 Then
                '壁・ブレース強制設定
                If ma.mh.Kaidate = 0 Then kai = 1
                If ma.mh.Kaidate = 1 Then kai = 2
                If ma.mh.Kaidate = 2 Then kai = 3
            Else
                kai = bpn - 1
            End If

            ' CadData rows are 1-based and run to LineCount inclusive. Row types 2, 5 and 500 are
            ' the outline lines drawn here.
            For i = 1 To ma.mh.LineCount
                If ma.mh.CadData(i, 8) = kai Then
                    If ma.mh.CadData(i, 0) = 2 Or _
                    ma.mh.CadData(i, 0) = 5 Or _
                    ma.mh.CadData(i, 0) = 500 Then
                        kind = ""
                        ' kind takes column 5 only when Val reads it as 0, which is when the text
                        ' has no leading number or is zero. For example "12" gives Val 12 and
                        ' leaves kind at "", while a text with no leading digits is copied in
                        ' whole.
                        If Val(ma.mh.CadData(i, 5)) = 0 Then kind = ma.mh.CadData(i, 5)
                        ' Rows whose kind differs from ma.ml.ҹ() get a thin black 20-wide line.
                        ' Rows that match get a 30-wide purple line, so they stand out in the
                        ' backdrop.
                        If kind <> ma.ml.ҹ() Then
                            linePen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
                            linePen.Width = 20
                            linePen.DashStyle = Drawing2D.DashStyle.Solid
                            For p = 1 To 4
                                ' Int floors toward negative infinity, so 12.7 becomes 12 and
                                ' -12.3 becomes -13 before DrawLine gets integer coordinates.
                                xy(p) = Int(Val(ma.mh.CadData(i, p)))
                            Next
                            g.DrawLine(linePen, xy(1), xy(2), xy(3), xy(4))
                        Else
                            linePen = New Pen(ColorTranslator.FromOle(RGB(153, 0, 204)))
                            linePen.Width = 30
                            linePen.DashStyle = Drawing2D.DashStyle.Solid
                            For p = 1 To 4
                                xy(p) = Int(Val(ma.mh.CadData(i, p)))
                            Next
                            g.DrawLine(linePen, xy(1), xy(2), xy(3), xy(4))
                        End If
                    End If
                End If
            Next

            ' This purple brush serves every backdrop label until the code-10 labels below replace
            ' it.
            txtBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(153, 0, 204)))
            If ma.mh.Kaku4Count > 0 Then
                ' Each group k is scanned over all rows. Only type-2 rows on floor kai with column
                ' 11 equal to 0 belong to this pass; column 11 non-zero groups are handled in the
                ' next loop.
                For k = 1 To ma.mh.Kaku4Count
                    cnt = 0
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 9) = k And _
                        ma.mh.CadData(i, 8) = kai And _
                        ma.mh.CadData(i, 0) = 2 And _
                        ma.mh.CadData(i, 11) = 0 Then
                            kind = ""
                            If Val(ma.mh.CadData(i, 5)) = 0 Then kind = ma.mh.CadData(i, 5)
                            ' The first row of the group whose kind is not ma.ml.ҹ() ends the scan
                            ' through the Else branch. A group is labelled only when its first
                            ' four qualifying rows all match.
                            If kind = ma.ml.ҹ() Then
                                cnt = cnt + 1
                                ' The first row starts the box from its own endpoints, ordered so
                                ' that wxx1 <= wxx2 and wyy1 <= wyy2 whatever direction the line
                                ' was drawn in.
                                If cnt = 1 Then
                                    If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                        ma.mh.wxx1 = Val(ma.mh.CadData(i, 1))
                                        ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                                    Else
                                        ma.mh.wxx2 = Val(ma.mh.CadData(i, 1))
                                        ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                                    End If
                                    If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                        ma.mh.wyy1 = Val(ma.mh.CadData(i, 2))
                                        ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                                    Else
                                        ma.mh.wyy2 = Val(ma.mh.CadData(i, 2))
                                        ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                                    End If
                                ElseIf cnt = 2 Or cnt = 3 Or cnt = 4 Then
                                    If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                        If ma.mh.wxx1 > Val(ma.mh.CadData(i, 1)) Then
                                            ma.mh.wxx1 = Val(ma.mh.CadData(i, 1))
                                        End If
                                        If ma.mh.wxx2 < Val(ma.mh.CadData(i, 3)) Then
                                            ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                                        End If
                                    Else
                                        If ma.mh.wxx1 > Val(ma.mh.CadData(i, 3)) Then
                                            ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                                        End If
                                        If ma.mh.wxx2 < Val(ma.mh.CadData(i, 1)) Then
                                            ma.mh.wxx2 = Val(ma.mh.CadData(i, 1))
                                        End If
                                    End If


                                    If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                        If ma.mh.wyy1 > Val(ma.mh.CadData(i, 2)) Then
                                            ma.mh.wyy1 = Val(ma.mh.CadData(i, 2))
                                        End If
                                        If ma.mh.wyy2 < Val(ma.mh.CadData(i, 4)) Then
                                            ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                                        End If
                                    Else
                                        If ma.mh.wyy1 > Val(ma.mh.CadData(i, 4)) Then
                                            ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                                        End If
                                        If ma.mh.wyy2 < Val(ma.mh.CadData(i, 2)) Then
                                            ma.mh.wyy2 = Val(ma.mh.CadData(i, 2))
                                        End If
                                    End If
                                End If
                                ' The label goes at the box centre. Sides spanning x 0..1000 and y
                                ' 0..800 give centre (500, 400). Int rounds odd sums down, so (100
                                ' + 301) / 2 = 200.5 becomes 200.
                                If cnt = 4 Then
                                    labelText = ma.ml.ҹ()
                                    If My.Forms.maincad.部屋名表示ToolStripMenuItem.Checked = True Then
                                        ' Text drawn under the plan's Y direction would come out
                                        ' upside down. The axis is mirrored for this call only and
                                        ' mirrored back right after, so that y is passed negated.
                                        g.ScaleTransform(1.0F, -1.0F)
                                        xy(1) = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2)
                                        xy(2) = Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2)
                                        '指定位置に描画する文字列の位置を調整
                                        strSize = g.MeasureString(labelText, fnt, 3000, sf)
                                        ' Subtracting half the measured size centres the text. A
                                        ' centre y of 1000 and a text height of 200 give strY =
                                        ' -1100, which spans 1100 down to 900 once the flip is
                                        ' undone. MeasureString wraps at a width of 3000.
                                        strX = CSng((xy(1) - Math.Round(strSize.Width / 2, 0)))
                                        strY = CSng((-xy(2) - Math.Round(strSize.Height / 2, 0)))
                                        '指定座標に描画するジオメトリック・シェイプの上に文字列を描く ※指定位置を中心にしたい場合、文字列描画時のオプションを設定する
                                        g.DrawString(labelText, fnt, txtBrush, strX, strY)
                                        ' A second ScaleTransform(1, -1) cancels the first,
                                        ' restoring the transform g had before the label.
                                        g.ScaleTransform(1.0F, -1.0F)
                                    End If
                                    ' This ends the row scan for group k once its label is placed,
                                    ' so later rows of the same group are ignored.
                                    Exit For
                                End If
                            Else
                                Exit For
                            End If
                        End If
                    Next
                Next

                ' Groups with a non-zero column 11 store only the start point (columns 1 and 2) of
                ' each side in bqa. Their centre is taken from the first and third start points
                ' instead of a box.
                For k = 1 To ma.mh.Kaku4Count
                    cnt = 0
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 9) = k And _
                        ma.mh.CadData(i, 8) = kai And _
                        ma.mh.CadData(i, 0) = 2 And _
                        ma.mh.CadData(i, 11) <> 0 Then
                            kind = ""
                            If Val(ma.mh.CadData(i, 5)) = 0 Then kind = ma.mh.CadData(i, 5)
                            If kind = ma.ml.ҹ() Then
                                cnt = cnt + 1
                                If cnt = 1 Then
                                    bqa(0, 0) = ma.mh.CadData(i, 1)
                                    bqa(0, 1) = ma.mh.CadData(i, 2)
                                ElseIf cnt = 2 Then
                                    bqa(1, 0) = ma.mh.CadData(i, 1)
                                    bqa(1, 1) = ma.mh.CadData(i, 2)
                                ElseIf cnt = 3 Then
                                    bqa(2, 0) = ma.mh.CadData(i, 1)
                                    bqa(2, 1) = ma.mh.CadData(i, 2)
                                ElseIf cnt = 4 Then
                                    bqa(3, 0) = ma.mh.CadData(i, 1)
                                    bqa(3, 1) = ma.mh.CadData(i, 2)
                                End If
                                If cnt = 4 Then
                                    labelText = ma.ml.ҹ()
                                    If My.Forms.maincad.部屋名表示ToolStripMenuItem.Checked = True Then
                                        g.ScaleTransform(1.0F, -1.0F)
                                        ' This is the midpoint of start points one and three,
                                        ' which is the centre when those are opposite corners.
                                        ' Corners (0,0), (1000,0), (1000,800), (0,800) give (500,
                                        ' 400).
                                        xy(1) = Int((Val(bqa(0, 0)) + Val(bqa(2, 0))) / 2)
                                        xy(2) = Int((Val(bqa(0, 1)) + Val(bqa(2, 1))) / 2)
                                        '指定位置に描画する文字列の位置を調整
                                        strSize = g.MeasureString(labelText, fnt, 3000, sf)
                                        strX = CSng((xy(1) - Math.Round(strSize.Width / 2, 0)))
                                        strY = CSng((-xy(2) - Math.Round(strSize.Height / 2, 0)))
                                        '指定座標に描画するジオメトリック・シェイプの上に文字列を描く ※指定位置を中心にしたい場合、文字列描画時のオプションを設定する
                                        g.DrawString(labelText, fnt, txtBrush, strX, strY)
                                        g.ScaleTransform(1.0F, -1.0F)
                                    End If
                                    Exit For
                                End If
                            Else
                                Exit For
                            End If
                        End If
                    Next
                Next
            End If

            If ma.mh.Kaku3Count > 0 Then
                ' Type-5 groups are labelled after three rows, using the start point of each row
                ' as a triangle corner.
                For k = 1 To ma.mh.Kaku3Count
                    cnt = 0
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 9) = k And _
                        ma.mh.CadData(i, 8) = kai And _
                         ma.mh.CadData(i, 0) = 5 Then
                            kind = ""
                            If Val(ma.mh.CadData(i, 5)) = 0 Then kind = ma.mh.CadData(i, 5)
                            If kind = ma.ml.ҹ() Then
                                cnt = cnt + 1
                                If cnt = 1 Then
                                    ' The first corner is written to slot 0 and again to slot 3.
                                    bsl(0) = ma.mh.CadData(i, 1)
                                    bsm(0) = ma.mh.CadData(i, 2)
                                    bsl(3) = ma.mh.CadData(i, 1)
                                    bsm(3) = ma.mh.CadData(i, 2)
                                ElseIf cnt = 2 Then
                                    bsl(1) = ma.mh.CadData(i, 1)
                                    bsm(1) = ma.mh.CadData(i, 2)
                                ElseIf cnt = 3 Then
                                    bsl(2) = ma.mh.CadData(i, 1)
                                    bsm(2) = ma.mh.CadData(i, 2)
                                End If
                                If cnt = 3 Then
                                    labelText = ma.ml.ҹ()
                                    If My.Forms.maincad.部屋名表示ToolStripMenuItem.Checked = True Then
                                        g.ScaleTransform(1.0F, -1.0F)
                                        ' The label sits at the centroid of the three corners.
                                        ' (0,0), (900,0) and (0,600) give (300, 200).
                                        xy(1) = Int((Val(bsl(0)) + Val(bsl(1)) + Val(bsl(2))) / 3)
                                        xy(2) = Int((Val(bsm(0)) + Val(bsm(1)) + Val(bsm(2))) / 3)
                                        '指定位置に描画する文字列の位置を調整
                                        strSize = g.MeasureString(labelText, fnt, 3000, sf)
                                        strX = CSng((xy(1) - Math.Round(strSize.Width / 2, 0)))
                                        strY = CSng((-xy(2) - Math.Round(strSize.Height / 2, 0)))
                                        '指定座標に描画するジオメトリック・シェイプの上に文字列を描く ※指定位置を中心にしたい場合、文字列描画時のオプションを設定する
                                        g.DrawString(labelText, fnt, txtBrush, strX, strY)
                                        g.ScaleTransform(1.0F, -1.0F)
                                    End If
                                    Exit For
                                End If
                            Else
                                Exit For
                            End If
                        End If
                    Next
                Next
            End If

            If ma.mh.TakakuYukaCount > 0 Then
                For k = 1 To ma.mh.TakakuYukaCount
                    ' For type-500 groups only the first matching row counts, since both branches
                    ' leave the scan. The label point comes from columns 12 and 13, not from the
                    ' line endpoints.
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 9) = k And _
                          ma.mh.CadData(i, 8) = kai And _
                         ma.mh.CadData(i, 0) = 500 Then
                            kind = ""
                            If Val(ma.mh.CadData(i, 5)) = 0 Then kind = ma.mh.CadData(i, 5)
                            If kind = ma.ml.ҹ() Then
                                posX = ma.mh.CadData(i, 12)
                                posY = ma.mh.CadData(i, 13)
                                labelText = ma.ml.ҹ()
                                If My.Forms.maincad.部屋名表示ToolStripMenuItem.Checked = True Then
                                    g.ScaleTransform(1.0F, -1.0F)
                                    '指定位置に描画する文字列の位置を調整
                                    strSize = g.MeasureString(labelText, fnt, 3000, sf)
                                    strX = CSng((posX - Math.Round(strSize.Width / 2, 0)))
                                    strY = CSng((-posY - Math.Round(strSize.Height / 2, 0)))
                                    '指定座標に描画するジオメトリック・シェイプの上に文字列を描く ※指定位置を中心にしたい場合、文字列描画時のオプションを設定する
                                    g.DrawString(labelText, fnt, txtBrush, strX, strY)
                                    g.ScaleTransform(1.0F, -1.0F)
                                End If
                                Exit For
                            Else
                                Exit For
                            End If
                        End If
                    Next
                Next
            End If
            ' Code-10 rows on floor kai are drawn 40 wide. Rows with column 15 equal to 1 are
            ' green and are skipped entirely while TaiyoPmenseki is 0; all other code-10 rows are
            ' red.
            For i = 1 To ma.mh.LineCount
                If ma.mh.CadData(i, 8) = kai AndAlso _
                ma.mh.CadData(i, 0) = 10 Then
                    If ma.mh.CadData(i, 15) = 1 Then
                        If ma.mh.TaiyoPmenseki = 0 Then Continue For
                        linePen = New Pen(ColorTranslator.FromOle(RGB(4, 124, 32)))
                        linePen.DashStyle = Drawing2D.DashStyle.Solid
                        linePen.Width = 40
                    Else
                        linePen = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        linePen.DashStyle = Drawing2D.DashStyle.Solid
                        linePen.Width = 40
                    End If
                    For p = 1 To 4
                        xy(p) = Int(Val(ma.mh.CadData(i, p)))
                    Next
                    g.DrawLine(linePen, xy(1), xy(2), xy(3), xy(4))
                End If
            Next

            ' Code-10 groups are labelled without any kind test, so every code-10 row of the group
            ' counts toward the four sides. The box is built exactly as in the type-2 pass.
            If ma.mh.Kaku4Count > 0 Then
                For k = 1 To ma.mh.Kaku4Count
                    cnt = 0
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 9) = k And _
                        ma.mh.CadData(i, 8) = kai And _
                        ma.mh.CadData(i, 0) = 10 And _
                        ma.mh.CadData(i, 11) = 0 Then
                            cnt = cnt + 1
                            If cnt = 1 Then
                                If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                    ma.mh.wxx1 = Val(ma.mh.CadData(i, 1))
                                    ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                                Else
                                    ma.mh.wxx2 = Val(ma.mh.CadData(i, 1))
                                    ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                                End If
                                If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                    ma.mh.wyy1 = Val(ma.mh.CadData(i, 2))
                                    ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                                Else
                                    ma.mh.wyy2 = Val(ma.mh.CadData(i, 2))
                                    ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                                End If
                            ElseIf cnt = 2 Or cnt = 3 Or cnt = 4 Then
                                If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                    If ma.mh.wxx1 > Val(ma.mh.CadData(i, 1)) Then
                                        ma.mh.wxx1 = Val(ma.mh.CadData(i, 1))
                                    End If
                                    If ma.mh.wxx2 < Val(ma.mh.CadData(i, 3)) Then
                                        ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                                    End If
                                Else
                                    If ma.mh.wxx1 > Val(ma.mh.CadData(i, 3)) Then
                                        ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                                    End If
                                    If ma.mh.wxx2 < Val(ma.mh.CadData(i, 1)) Then
                                        ma.mh.wxx2 = Val(ma.mh.CadData(i, 1))
                                    End If
                                End If


                                If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                    If ma.mh.wyy1 > Val(ma.mh.CadData(i, 2)) Then
                                        ma.mh.wyy1 = Val(ma.mh.CadData(i, 2))
                                    End If
                                    If ma.mh.wyy2 < Val(ma.mh.CadData(i, 4)) Then
                                        ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                                    End If
                                Else
                                    If ma.mh.wyy1 > Val(ma.mh.CadData(i, 4)) Then
                                        ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                                    End If
                                    If ma.mh.wyy2 < Val(ma.mh.CadData(i, 2)) Then
                                        ma.mh.wyy2 = Val(ma.mh.CadData(i, 2))
                                    End If
                                End If
                            End If
                            If cnt = 4 Then
                                ' The fourth row decides the colour and text. When column 15 is 1
                                ' and TaiyoPmenseki is 0, the group gets no label, matching the
                                ' skipped green lines above.
                                If ma.mh.CadData(i, 15) = 1 Then
                                    If ma.mh.TaiyoPmenseki = 0 Then Exit For
                                    ' The brush is replaced per group, and whichever colour the
                                    ' last group used remains until the teal brush below.
                                    txtBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(4, 124, 32))) '文字など描写色設定
                                    labelText = ma.ml.mrc()
                                Else
                                    txtBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(200, 0, 0))) '文字など描写色設定
                                    labelText = ma.ml.nrj()
                                End If
                                If My.Forms.maincad.部屋名表示ToolStripMenuItem.Checked = True Then
                                    g.ScaleTransform(1.0F, -1.0F)
                                    xy(1) = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2)
                                    xy(2) = Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2)
                                    '指定位置に描画する文字列の位置を調整
                                    strSize = g.MeasureString(labelText, fnt, 3000, sf)
                                    strX = CSng((xy(1) - Math.Round(strSize.Width / 2, 0)))
                                    strY = CSng((-xy(2) - Math.Round(strSize.Height / 2, 0)))
                                    '指定座標に描画するジオメトリック・シェイプの上に文字列を描く ※指定位置を中心にしたい場合、文字列描画時のオプションを設定する
                                    g.DrawString(labelText, fnt, txtBrush, strX, strY)
                                    g.ScaleTransform(1.0F, -1.0F)
                                End If
                                Exit For
                            End If
                        End If
                    Next
                Next

                ' This is the column 11 non-zero counterpart, placing the code-10 label at the
                ' midpoint of the first and third start points.
                For k = 1 To ma.mh.Kaku4Count
                    cnt = 0
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 9) = k And _
                        ma.mh.CadData(i, 8) = kai And _
                        ma.mh.CadData(i, 0) = 10 And _
                        ma.mh.CadData(i, 11) <> 0 Then
                            cnt = cnt + 1
                            If cnt = 1 Then
                                bqa(0, 0) = ma.mh.CadData(i, 1)
                                bqa(0, 1) = ma.mh.CadData(i, 2)
                            ElseIf cnt = 2 Then
                                bqa(1, 0) = ma.mh.CadData(i, 1)
                                bqa(1, 1) = ma.mh.CadData(i, 2)
                            ElseIf cnt = 3 Then
                                bqa(2, 0) = ma.mh.CadData(i, 1)
                                bqa(2, 1) = ma.mh.CadData(i, 2)
                            ElseIf cnt = 4 Then
                                bqa(3, 0) = ma.mh.CadData(i, 1)
                                bqa(3, 1) = ma.mh.CadData(i, 2)
                            End If
                            If cnt = 4 Then
                                If ma.mh.CadData(i, 15) = 1 Then
                                    If ma.mh.TaiyoPmenseki = 0 Then Exit For
                                    txtBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(4, 124, 32))) '文字など描写色設定
                                    labelText = ma.ml.mrc()
                                Else
                                    txtBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(200, 0, 0))) '文字など描写色設定
                                    labelText = ma.ml.nrj()
                                End If
                                If My.Forms.maincad.部屋名表示ToolStripMenuItem.Checked = True Then
                                    g.ScaleTransform(1.0F, -1.0F)
                                    xy(1) = Int((Val(bqa(0, 0)) + Val(bqa(2, 0))) / 2)
                                    xy(2) = Int((Val(bqa(0, 1)) + Val(bqa(2, 1))) / 2)
                                    '指定位置に描画する文字列の位置を調整
                                    strSize = g.MeasureString(labelText, fnt, 3000, sf)
                                    strX = CSng((xy(1) - Math.Round(strSize.Width / 2, 0)))
                                    strY = CSng((-xy(2) - Math.Round(strSize.Height / 2, 0)))
                                    '指定座標に描画するジオメトリック・シェイプの上に文字列を描く ※指定位置を中心にしたい場合、文字列描画時のオプションを設定する
                                    g.DrawString(labelText, fnt, txtBrush, strX, strY)
                                    g.ScaleTransform(1.0F, -1.0F)
                                End If
                                Exit For
                            End If
                        End If
                    Next
                Next
            End If
            ' When Kaisu is 4 the method stops after the backdrop, so neither the current floor
            ' nor the bpk area and wall-length lines are drawn.
            If ma.mh.Kaisu = 4 Then Exit Sub
        End If

        ' Current-floor outlines are drawn 50 wide in teal. Unlike the backdrop, rows whose kind
        ' equals ma.ml.ҹ() are not drawn at all here.
        For i = 1 To ma.mh.LineCount
            If ma.mh.CadData(i, 8) = bpn Then
                If ma.mh.CadData(i, 0) = 2 Or _
                ma.mh.CadData(i, 0) = 5 Or _
                ma.mh.CadData(i, 0) = 500 Then
                    kind = ""
                    If Val(ma.mh.CadData(i, 5)) = 0 Then kind = ma.mh.CadData(i, 5)
                    If kind <> ma.ml.ҹ() Then '壁種類
                        linePen = New Pen(ColorTranslator.FromOle(RGB(0, 128, 128)))
                        linePen.Width = 50
                        linePen.DashStyle = Drawing2D.DashStyle.Solid
                        For p = 1 To 4
                            xy(p) = Int(Val(ma.mh.CadData(i, p)))
                        Next
                        g.DrawLine(linePen, xy(1), xy(2), xy(3), xy(4))
                    End If
                End If
            End If
        Next
        ' Every current-floor label uses this teal brush.
        txtBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(0, 128, 128)))
        If ma.mh.Kaku4Count > 0 Then
            For k = 1 To ma.mh.Kaku4Count
                cnt = 0
                For i = 1 To ma.mh.LineCount
                    If ma.mh.CadData(i, 9) = k And _
                    ma.mh.CadData(i, 8) = bpn And _
                    ma.mh.CadData(i, 0) = 2 And _
                    ma.mh.CadData(i, 11) = 0 Then
                        kind = ""
                        If Val(ma.mh.CadData(i, 5)) = 0 Then kind = ma.mh.CadData(i, 5)
                        ' The test is the reverse of the backdrop's. Groups whose kind differs
                        ' from ma.ml.ҹ() are labelled, and a matching row ends the group scan.
                        If kind <> ma.ml.ҹ() Then '壁種類
                            cnt = cnt + 1
                            If cnt = 1 Then
                                If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                    ma.mh.wxx1 = Val(ma.mh.CadData(i, 1))
                                    ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                                Else
                                    ma.mh.wxx2 = Val(ma.mh.CadData(i, 1))
                                    ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                                End If
                                If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                    ma.mh.wyy1 = Val(ma.mh.CadData(i, 2))
                                    ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                                Else
                                    ma.mh.wyy2 = Val(ma.mh.CadData(i, 2))
                                    ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                                End If
                            ElseIf cnt = 2 Or cnt = 3 Or cnt = 4 Then
                                If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                    If ma.mh.wxx1 > Val(ma.mh.CadData(i, 1)) Then
                                        ma.mh.wxx1 = Val(ma.mh.CadData(i, 1))
                                    End If
                                    If ma.mh.wxx2 < Val(ma.mh.CadData(i, 3)) Then
                                        ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                                    End If
                                Else
                                    If ma.mh.wxx1 > Val(ma.mh.CadData(i, 3)) Then
                                        ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                                    End If
                                    If ma.mh.wxx2 < Val(ma.mh.CadData(i, 1)) Then
                                        ma.mh.wxx2 = Val(ma.mh.CadData(i, 1))
                                    End If
                                End If

                                If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                    If ma.mh.wyy1 > Val(ma.mh.CadData(i, 2)) Then
                                        ma.mh.wyy1 = Val(ma.mh.CadData(i, 2))
                                    End If
                                    If ma.mh.wyy2 < Val(ma.mh.CadData(i, 4)) Then
                                        ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                                    End If
                                Else
                                    If ma.mh.wyy1 > Val(ma.mh.CadData(i, 4)) Then
                                        ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                                    End If
                                    If ma.mh.wyy2 < Val(ma.mh.CadData(i, 2)) Then
                                        ma.mh.wyy2 = Val(ma.mh.CadData(i, 2))
                                    End If
                                End If
                            End If
                            If cnt = 4 Then
                                ' The label is column 5 of the fourth row itself, not a fixed
                                ' text.
                                labelText = ma.mh.CadData(i, 5)
                                ' SitumeiHyoji is written before the menu check, so it changes
                                ' even when room names are switched off. A value of 1 suppresses
                                ' this group's label.
                                ma.mh.SitumeiHyoji = ma.mh.CadData(i, 14)
                                If My.Forms.maincad.部屋名表示ToolStripMenuItem.Checked = True Then
                                    If ma.mh.SitumeiHyoji = 1 Then
                                        Exit For
                                    End If
                                    g.ScaleTransform(1.0F, -1.0F)
                                    xy(1) = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2)
                                    xy(2) = Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2)
                                    '指定位置に描画する文字列の位置を調整
                                    strSize = g.MeasureString(labelText, fnt, 3000, sf)
                                    strX = CSng((xy(1) - Math.Round(strSize.Width / 2, 0)))
                                    strY = CSng((-xy(2) - Math.Round(strSize.Height / 2, 0)))
                                    '指定座標に描画するジオメトリック・シェイプの上に文字列を描く ※指定位置を中心にしたい場合、文字列描画時のオプションを設定する
                                    g.DrawString(labelText, fnt, txtBrush, strX, strY)
                                    g.ScaleTransform(1.0F, -1.0F)
                                End If
                                Exit For
                            End If
                        Else
                            Exit For
                        End If
                    End If
                Next
            Next
            For k = 1 To ma.mh.Kaku4Count
                cnt = 0
                For i = 1 To ma.mh.LineCount
                    If ma.mh.CadData(i, 9) = k And _
                    ma.mh.CadData(i, 8) = bpn And _
                    ma.mh.CadData(i, 0) = 2 And _
                    ma.mh.CadData(i, 11) <> 0 Then
                        kind = ""
                        If Val(ma.mh.CadData(i, 5)) = 0 Then kind = ma.mh.CadData(i, 5)
                        If kind <> ma.ml.ҹ() Then '壁種類
                            cnt = cnt + 1
                            If cnt = 1 Then
                                bqa(0, 0) = ma.mh.CadData(i, 1)
                                bqa(0, 1) = ma.mh.CadData(i, 2)
                            ElseIf cnt = 2 Then
                                bqa(1, 0) = ma.mh.CadData(i, 1)
                                bqa(1, 1) = ma.mh.CadData(i, 2)
                            ElseIf cnt = 3 Then
                                bqa(2, 0) = ma.mh.CadData(i, 1)
                                bqa(2, 1) = ma.mh.CadData(i, 2)
                            ElseIf cnt = 4 Then
                                bqa(3, 0) = ma.mh.CadData(i, 1)
                                bqa(3, 1) = ma.mh.CadData(i, 2)
                            End If
                            If cnt = 4 Then
                                labelText = ma.mh.CadData(i, 5)
                                ma.mh.SitumeiHyoji = ma.mh.CadData(i, 14)
                                If My.Forms.maincad.部屋名表示ToolStripMenuItem.Checked = True Then
                                    If ma.mh.SitumeiHyoji = 1 Then
                                        Exit For
                                    End If
                                    ' Labels equal to ma.ml.kfb() are left undrawn in this pass.
                                    If labelText = ma.ml.kfb() Then Exit For
                                    g.ScaleTransform(1.0F, -1.0F)
                                    xy(1) = Int((Val(bqa(0, 0)) + Val(bqa(2, 0))) / 2)
                                    xy(2) = Int((Val(bqa(0, 1)) + Val(bqa(2, 1))) / 2)
                                    '指定位置に描画する文字列の位置を調整
                                    strSize = g.MeasureString(labelText, fnt, 3000, sf)
                                    strX = CSng((xy(1) - Math.Round(strSize.Width / 2, 0)))
                                    strY = CSng((-xy(2) - Math.Round(strSize.Height / 2, 0)))
                                    '指定座標に描画するジオメトリック・シェイプの上に文字列を描く ※指定位置を中心にしたい場合、文字列描画時のオプションを設定する
                                    g.DrawString(labelText, fnt, txtBrush, strX, strY)
                                    g.ScaleTransform(1.0F, -1.0F)
                                End If
                                Exit For
                            End If
                        Else
                            Exit For
                        End If
                    End If
                Next
            Next
        End If

        If ma.mh.Kaku3Count > 0 Then
            ' Type-5 groups on the current floor are labelled at the triangle centroid, following
            ' the same SitumeiHyoji and ma.ml.kfb() rules as the pass above.
            For k = 1 To ma.mh.Kaku3Count
                cnt = 0
                For i = 1 To ma.mh.LineCount
                    If ma.mh.CadData(i, 9) = k And _
                    ma.mh.CadData(i, 8) = bpn And _
                     ma.mh.CadData(i, 0) = 5 Then
                        kind = ""
                        If Val(ma.mh.CadData(i, 5)) = 0 Then kind = ma.mh.CadData(i, 5)
                        If kind <> ma.ml.ҹ() Then '壁種類
                            cnt = cnt + 1
                            If cnt = 1 Then
                                bsl(0) = ma.mh.CadData(i, 1)
                                bsm(0) = ma.mh.CadData(i, 2)
                                bsl(3) = ma.mh.CadData(i, 1)
                                bsm(3) = ma.mh.CadData(i, 2)
                            ElseIf cnt = 2 Then
                                bsl(1) = ma.mh.CadData(i, 1)
                                bsm(1) = ma.mh.CadData(i, 2)
                            ElseIf cnt = 3 Then
                                bsl(2) = ma.mh.CadData(i, 1)
                                bsm(2) = ma.mh.CadData(i, 2)
                            End If
                            If cnt = 3 Then
                                labelText = ma.mh.CadData(i, 5)
                                ma.mh.SitumeiHyoji = ma.mh.CadData(i, 14)
                                If My.Forms.maincad.部屋名表示ToolStripMenuItem.Checked = True Then
                                    If ma.mh.SitumeiHyoji = 1 Then
                                        Exit For
                                    End If
                                    If labelText = ma.ml.kfb() Then Exit For
                                    g.ScaleTransform(1.0F, -1.0F)
                                    xy(1) = Int((Val(bsl(0)) + Val(bsl(1)) + Val(bsl(2))) / 3)
                                    xy(2) = Int((Val(bsm(0)) + Val(bsm(1)) + Val(bsm(2))) / 3)
                                    '指定位置に描画する文字列の位置を調整
                                    strSize = g.MeasureString(labelText, fnt, 3000, sf)
                                    strX = CSng((xy(1) - Math.Round(strSize.Width / 2, 0)))
                                    strY = CSng((-xy(2) - Math.Round(strSize.Height / 2, 0)))
                                    '指定座標に描画するジオメトリック・シェイプの上に文字列を描く ※指定位置を中心にしたい場合、文字列描画時のオプションを設定する
                                    g.DrawString(labelText, fnt, txtBrush, strX, strY)
                                    g.ScaleTransform(1.0F, -1.0F)
                                End If
                                Exit For
                            End If
                        Else
                            Exit For
                        End If
                    End If
                Next
            Next
        End If

        If ma.mh.TakakuYukaCount > 0 Then
            ' Each type-500 group uses its first row whose kind differs from ma.ml.ҹ(), with the
            ' label placed at the stored point in columns 12 and 13.
            For k = 1 To ma.mh.TakakuYukaCount
                cnt = 0
                For i = 1 To ma.mh.LineCount
                    If ma.mh.CadData(i, 9) = k And _
                    ma.mh.CadData(i, 8) = bpn And _
                    ma.mh.CadData(i, 0) = 500 Then
                        kind = ""
                        If Val(ma.mh.CadData(i, 5)) = 0 Then kind = ma.mh.CadData(i, 5)
                        If kind <> ma.ml.ҹ() Then '壁種類
                            labelText = ma.mh.CadData(i, 5)
                            ma.mh.SitumeiHyoji = ma.mh.CadData(i, 14)
                            posX = ma.mh.CadData(i, 12)
                            posY = ma.mh.CadData(i, 13)
                            If My.Forms.maincad.部屋名表示ToolStripMenuItem.Checked = True Then
                                If ma.mh.SitumeiHyoji = 1 Then
                                    Exit For
                                End If
                                If labelText = ma.ml.kfb() Then Exit For
                                g.ScaleTransform(1.0F, -1.0F)
                                '指定位置に描画する文字列の位置を調整
                                strSize = g.MeasureString(labelText, fnt, 3000, sf)
                                strX = CSng((posX - Math.Round(strSize.Width / 2, 0)))
                                strY = CSng((-posY - Math.Round(strSize.Height / 2, 0)))
                                '指定座標に描画するジオメトリック・シェイプの上に文字列を描く ※指定位置を中心にしたい場合、文字列描画時のオプションを設定する
                                g.DrawString(labelText, fnt, txtBrush, strX, strY)
                                g.ScaleTransform(1.0F, -1.0F)
                            End If
                            Exit For
                        Else
                            Exit For
                        End If
                    End If
                Next
            Next
        End If

        ' MensekiData rows are 0-based, running from 0 to MensekiCount - 1. Column 0 is matched
        ' against bpn and column 7 selects the colour. Any bpk other than 1 or 2 draws nothing
        ' further.
        If bpk = 1 Then
            If ma.mh.MensekiCount = 0 Then Exit Sub
            ' The first pass draws types 2 (purple) and 3 (tan) and skips every other type with
            ' Continue For, so those are laid down first and end up underneath.
            For i = 0 To ma.mh.MensekiCount - 1
                If Val(ma.mh.MensekiData(i, 0)) = bpn Then
                    If Val(ma.mh.MensekiData(i, 7)) = 2 Then
                        linePen = New Pen(ColorTranslator.FromOle(RGB(153, 51, 204)))
                    ElseIf Val(ma.mh.MensekiData(i, 7)) = 3 Then
                        linePen = New Pen(ColorTranslator.FromOle(RGB(204, 153, 102)))
                    Else
                        Continue For
                    End If
                    linePen.Width = 120
                    ' Endpoints come from columns 1, 2 and 4, 5; column 3 is not read. Every area
                    ' line is 120 wide.
                    xy(1) = Int(Val(ma.mh.MensekiData(i, 1)))
                    xy(2) = Int(Val(ma.mh.MensekiData(i, 2)))
                    xy(3) = Int(Val(ma.mh.MensekiData(i, 4)))
                    xy(4) = Int(Val(ma.mh.MensekiData(i, 5)))
                    g.DrawLine(linePen, xy(1), xy(2), xy(3), xy(4))
                End If
            Next

            ' Type 4 lines are drawn in green in their own pass, so they sit over types 2 and 3.
            For i = 0 To ma.mh.MensekiCount - 1
                If Val(ma.mh.MensekiData(i, 0)) = bpn Then
                    If Val(ma.mh.MensekiData(i, 7)) = 4 Then
                        linePen = New Pen(ColorTranslator.FromOle(RGB(0, 128, 0)))
                        linePen.Width = 120
                        xy(1) = Int(Val(ma.mh.MensekiData(i, 1)))
                        xy(2) = Int(Val(ma.mh.MensekiData(i, 2)))
                        xy(3) = Int(Val(ma.mh.MensekiData(i, 4)))
                        xy(4) = Int(Val(ma.mh.MensekiData(i, 5)))
                        g.DrawLine(linePen, xy(1), xy(2), xy(3), xy(4))
                    End If
                End If
            Next

            ' Type 1 lines are drawn in blue last, so they lie on top wherever they overlap the
            ' other types.
            For i = 0 To ma.mh.MensekiCount - 1
                If Val(ma.mh.MensekiData(i, 0)) = bpn Then
                    If Val(ma.mh.MensekiData(i, 7)) = 1 Then
                        linePen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
                        linePen.Width = 120
                        xy(1) = Int(Val(ma.mh.MensekiData(i, 1)))
                        xy(2) = Int(Val(ma.mh.MensekiData(i, 2)))
                        xy(3) = Int(Val(ma.mh.MensekiData(i, 4)))
                        xy(4) = Int(Val(ma.mh.MensekiData(i, 5)))
                        g.DrawLine(linePen, xy(1), xy(2), xy(3), xy(4))
                    End If
                End If
            Next

        ElseIf bpk = 2 Then

            If ma.mh.KabetyoCount = 0 Then Exit Sub
            ' KabetyoData follows the same 0-based layout. Type 2 is drawn in purple first and
            ' type 1 in blue over it, and other types are not drawn.
            For i = 0 To ma.mh.KabetyoCount - 1
                If Val(ma.mh.KabetyoData(i, 0)) = bpn AndAlso Val(ma.mh.KabetyoData(i, 7)) = 2 Then
                    linePen = New Pen(ColorTranslator.FromOle(RGB(153, 51, 204)))
                    linePen.Width = 120
                    xy(1) = Int(Val(ma.mh.KabetyoData(i, 1)))
                    xy(2) = Int(Val(ma.mh.KabetyoData(i, 2)))
                    xy(3) = Int(Val(ma.mh.KabetyoData(i, 4)))
                    xy(4) = Int(Val(ma.mh.KabetyoData(i, 5)))
                    g.DrawLine(linePen, xy(1), xy(2), xy(3), xy(4))
                End If
            Next
            For i = 0 To ma.mh.KabetyoCount - 1
                If Val(ma.mh.KabetyoData(i, 0)) = bpn AndAlso Val(ma.mh.KabetyoData(i, 7)) = 1 Then
                    linePen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
                    linePen.Width = 120
                    xy(1) = Int(Val(ma.mh.KabetyoData(i, 1)))
                    xy(2) = Int(Val(ma.mh.KabetyoData(i, 2)))
                    xy(3) = Int(Val(ma.mh.KabetyoData(i, 4)))
                    xy(4) = Int(Val(ma.mh.KabetyoData(i, 5)))
                    g.DrawLine(linePen, xy(1), xy(2), xy(3), xy(4))
                End If
            Next
        End If
    End Sub


End Class
