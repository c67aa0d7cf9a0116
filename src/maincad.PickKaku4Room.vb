' Finds which rectangle of the current floor's drawing data contains the cursor point (ClickX,
' ClickY), then erases, highlights or labels it on CanvasGraphics. Rectangles are tried from
' mh.Kaku4Count down to 1. For each one, the start points of its first four matching rows in
' mh.CadData become the corners, and a horizontal probe at ClickY is intersected with the four
' edges. A rectangle is picked when two crossings are found with ClickX strictly between them. The
' method then records selection state in mh fields, moves that rectangle's rows from mh.CadData
' into imz unless mh.WorkStyle is 6, draws by mh.WorkStyle and row type, sets ina to 4 and stops.
' When nothing is picked, mh.SentakuKaku4Count and ina go back to 0, and the font, format, pen and
' brush are disposed on both exits.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments: it reads ClickX, ClickY, mh.Kaisu, mh.WorkSentakuSyile, mh.WorkStyle and
    ''' the menu and radio states, and reports through mh fields, ina and the canvas.
    ''' mh.SentakuZumiChk is cleared up front and set again only by a pick under WorkStyle 4, 5 or
    ''' 6, so a caller can test it afterwards.
    ''' </summary>
    Private Sub PickKaku4Room()
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim S As Integer
        Dim T As Integer
        Dim J2 As Integer
        Dim S2 As Integer
        Dim T2 As Integer

        Dim TX1(1), TY1(1) As Double
        Dim mx_ As Double = 0
        Dim Mx As Double = 0
        Dim Mn_ As Double = 0
        Dim My As Double = 0
        Dim ppx As Double = 0
        Dim ppy As Double = 0
        Dim x2 As Double = 0
        Dim y2 As Double = 0
        ' Tolerance for the parallel test. Since sx works out to 200000 times the edge's Y change,
        ' only edges whose Y change is below 5e-12 in size are skipped as parallel.
        Dim N_ As Double = 0.000001

        ' Slots 0 to 3 hold the corners in row order. Slot 4 repeats corner 0 so that edge 3
        ' closes the loop, and slot 5 is scratch for the current crossing, stored as Single before
        ' it is compared.
        Dim PX(5), PY(5) As Single
        Dim A1, A2, B1, B2, C1, C2, sx As Double
        Dim dx1, dy1, dx2, dy2 As Double
        Dim ClassNo As Integer

        '部屋名を表示する際に使用する変数
        Dim ipw As Integer = 250
        ' Above a scale factor of 0.04 the label size shrinks in proportion: 0.08 gives 125 and
        ' 0.1 gives 100. Above 10 the result falls below 1 and Fix gives 0, which the Font
        ' constructor rejects, so the size is raised to at least 1.
        If mh.scaleFactor > 0.04 Then
            ipw = Math.Max(1, Fix(ipw * 0.04 / mh.scaleFactor))
        End If
        ' ipw is passed as the em size, which this Font constructor measures in points.
        Dim myFont As New System.Drawing.Font(ml.Ό(), ipw, FontStyle.Regular)
        Dim sf As New StringFormat

        '部屋の頂点座標配列
        Dim MousePoly() As Point = New Point() {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)}
        ' Each later change of pen or brush disposes the current object before replacing it, so
        ' the Dispose calls at ennext release whatever is held last.
        Dim myPen As Pen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
        Dim myBrush As SolidBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 255))) '部屋色
        Dim xx(4), yy(4) As Integer  '一線上に３頂点以上ある場合の頂点座標配列

        Dim x, y As Single
        Dim sizeF As SizeF
        ' Stays 0 until a row reached at S >= 4 sets it from that row's type. After a pick, it
        ' chooses the drawing branch.
        Dim klThinCeilKind As Object
        Dim wKaku4 As Object

        mx_ = 0
        Mn_ = 0
        Mx = 0
        My = 0
        klThinCeilKind = 0
        '座標情報の読み込み
        '選択階のデータの中の指示点と一致する最大の四角壁が内法ライン
        mh.SentakuZumiChk = False
        ' VB's And evaluates both sides. If either count is 0, the search is skipped and control
        ' falls through to the reset, leaving ina at 0.
        If mh.LineCount > 0 And mh.Kaku4Count > 0 Then '図形の四角壁の数のループ
            ' Counting down means the highest-numbered rectangle containing the cursor wins; lower
            ' numbers are tried only after it fails.
            For K = mh.Kaku4Count To 1 Step -1
                ' S counts this rectangle's matching rows in mh.CadData order. Rows 1 to 4 supply
                ' the corners.
                S = 0
                For J = 1 To mh.LineCount  '図形の線の数　読み込み
                    ' And binds tighter than Or in VB, so the type test reads (WorkSentakuSyile =
                    ' 0 and type 2) or (WorkSentakuSyile = 6 and type 10). The row must also match
                    ' rectangle K in column 9 and floor mh.Kaisu in column 8, and column 11 must
                    ' be non-zero. Under any other WorkSentakuSyile no row matches.
                    If Val(mh.CadData(J, 9)) = K And Val(mh.CadData(J, 8)) = mh.Kaisu And (mh.WorkSentakuSyile = 0 And Val(mh.CadData(J, 0)) = 2 Or mh.WorkSentakuSyile = 6 And Val(mh.CadData(J, 0)) = 10) And Val(mh.CadData(J, 11)) <> 0 Then  'J行情報と四角壁の点が一致するか
                        '最大の四角壁は小屋裏を選んでいるときは小屋裏範囲だけを探す、太陽の時は小屋裏範囲以外を探す、いずれの場合でもその他の最大の四角壁はOKとする
                        If mh.WorkSentakuSyile = 6 Then
                            ' With Radio小屋裏 checked, a row whose column 15 is 1 ends the scan of
                            ' K's rows through Exit For, which lands on ennext1 and moves on to
                            ' the next K. Any other value goes on to be counted.
                            If Radio小屋裏.Checked = True Then
                                If Val(mh.CadData(J, 15)) <> 1 Then
                                    GoTo next1
                                Else
                                    Exit For
                                End If
                            Else    '太陽日射
                                ' With Radio太陽Ｐ checked the test is reversed: column 15 equal to 0
                                ' ends the scan of K's rows, and any other value is counted. With
                                ' neither radio checked, every matching row is counted.
                                If Radio太陽Ｐ.Checked = True Then
                                    If Val(mh.CadData(J, 15)) <> 0 Then '1=太陽日射不透過の部分（小屋裏）または、2=その他の部分（普通・勾配天井には無関係）
                                        GoTo next1  '次の線へ
                                    Else
                                        Exit For '擬似間仕切りは太陽日射の状況でも使う
                                    End If
                                End If
                            End If
                        End If
' next1 is simply the following statement, so GoTo next1 means the row is counted and used, not
' passed over.
next1:                                              '次の線へ
                        S = S + 1
                        ' Only each row's start point is read: column 1 for X and column 2 for Y.
                        If S = 1 Then
                            PX(0) = Val(mh.CadData(J, 1))   '最大四角壁の１辺目の指示開始点Ｘ座標
                            PY(0) = Val(mh.CadData(J, 2))   '最大四角壁の１辺目の指示開始点Y座標
                            ' The copy of corner 0 in slot 4 lets edge T = 3 run from corner 3
                            ' back to corner 0.
                            PX(4) = Val(mh.CadData(J, 1))   ' 最大四角壁の１辺目の指示開始点Ｘ座標
                            PY(4) = Val(mh.CadData(J, 2))   ' 最大四角壁の１辺目の指示開始点Y座標
                        ElseIf S = 2 Then
                            PX(1) = Val(mh.CadData(J, 1))    ' 最大四角壁の２辺目の指示開始点Ｘ座標
                            PY(1) = Val(mh.CadData(J, 2))    ' 最大四角壁の２辺目の指示開始点Y座標
                        ElseIf S = 3 Then
                            PX(2) = Val(mh.CadData(J, 1))    '最大四角壁の３辺目の指示開始点Ｘ座標
                            PY(2) = Val(mh.CadData(J, 2))    '最大四角壁の３辺目の指示開始点Y座標

                        Else
                            ' From the fourth row on, the corners are fixed, so each later row
                            ' repeats the same probe with the same outcome. A pick can therefore
                            ' come only from the fourth counted row, and its name and attributes
                            ' are the ones drawn. Later rows still overwrite mh.Situmei,
                            ' SitumeiHyoji and YukaZokuSei even when nothing is picked.
                            If S = 4 Then
                                PX(3) = Val(mh.CadData(J, 1))
                                PY(3) = Val(mh.CadData(J, 2))
                            End If

                            ' Type 2 rows take column 5 as the name unchanged. Type 10 rows format
                            ' it with the pattern ml.lmt() and also keep column 15 as ClassNo.
                            If mh.CadData(J, 0) = 2 Then
                                mh.Situmei = mh.CadData(J, 5)
                                klThinCeilKind = 2
                            End If
                            If mh.CadData(J, 0) = 10 Then
                                mh.Situmei = Format(mh.CadData(J, 5), ml.lmt())
                                ClassNo = Val(mh.CadData(J, 15))    ' 01/11/20
                                klThinCeilKind = 10
                            End If
                            If mh.CadData(J, 0) = 21 Then
                                mh.Situmei = mh.CadData(J, 5)
                                klThinCeilKind = 21
                            End If


                            ' A SitumeiHyoji of 1 later suppresses the type 2 label. YukaZokuSei
                            ' comes from column 15, the same column the radio tests read.
                            mh.SitumeiHyoji = mh.CadData(J, 14)
                            mh.YukaZokuSei = mh.CadData(J, 15)


                            ' The probe is a horizontal segment at cursor Y (ClickY) running from X
                            ' -100000 to 100000. Despite their names, mx_ and Mn_ hold its X ends
                            ' and Mx and My hold its Y ends.
                            mx_ = -100000
                            Mx = ClickY    'mainの変数　カーソル点Y
                            Mn_ = 100000
                            My = ClickY    'mainの変数　カーソル点Y

                            ' With these values dx1 = 200000 and dy1 = 0, so A1 = 0, B1 = 200000
                            ' and C1 = -200000 * ClickY. The line A1*x + B1*y + C1 = 0 is therefore y
                            ' = ClickY.
                            dx1 = Mn_ - mx_
                            dy1 = My - Mx
                            A1 = -dy1
                            B1 = dx1
                            C1 = mx_ * My - Mn_ * Mx

                            I = 0
                            ' Each edge runs from corner T to corner T + 1; T = 3 uses slot 4, the
                            ' copy of corner 0.
                            For T = 0 To 3
                                ppx = PX(T)
                                ppy = PY(T)
                                x2 = PX(T + 1)
                                y2 = PY(T + 1)

                                ' Same two-point form as the probe, so A2*x + B2*y + C2 = 0 holds
                                ' at both ends. For ends (0, 0) and (0, 1000) this gives A2 =
                                ' -1000, B2 = 0 and C2 = 0, which is the line x = 0.
                                dx2 = x2 - ppx
                                dy2 = y2 - ppy
                                A2 = -dy2
                                B2 = dx2
                                C2 = ppx * y2 - x2 * ppy

                                ' With A1 = 0 and B1 = 200000, this reduces to 200000 * dy2, so sx
                                ' is zero exactly when the edge is horizontal. In the example
                                ' above, sx = 200000000.
                                sx = A1 * B2 - A2 * B1
                                ' A horizontal edge never yields a crossing, so for an
                                ' axis-aligned rectangle only its two vertical edges can.
                                If Math.Abs(sx) < N_ Then
                                Else

                                    ' The crossing comes from Cramer's rule and is truncated
                                    ' toward zero to one decimal, so 123.47 becomes 123.4 and
                                    ' -123.47 becomes -123.4. On a vertical edge, PY(5) is ClickY
                                    ' truncated the same way.
                                    PX(5) = Fix((B1 * C2 - B2 * C1) / sx * 10) / 10
                                    ' Continuing the example with ClickY = 300, C1 = -60000000.
                                    ' PX(5) = (0 - 0) / 200000000 = 0 and PY(5) = (-1000 *
                                    ' -60000000 - 0) / 200000000 = 300.
                                    PY(5) = Fix((A2 * C1 - A1 * C2) / sx * 10) / 10

                                    ' On a vertical edge only Y is checked. An upward edge accepts
                                    ' its end points, while a downward edge uses strict
                                    ' comparisons and rejects them. With corners (0, 0), (0,
                                    ' 1000), (1000, 1000), (1000, 0) and ClickY = 0, edge 0 yields
                                    ' (0, 0) but edge 2 yields nothing, so no pick results.
                                    If PX(T) = PX(T + 1) Then
                                        If PY(T) <= PY(T + 1) And PY(T) <= PY(5) And PY(5) <= PY(T + 1) Then
                                            GoTo a
                                        Else
                                            If PY(T) > PY(T + 1) And PY(T) > PY(5) And PY(5) > PY(T + 1) Then
                                                GoTo a
                                            Else
                                                GoTo b
                                            End If
                                        End If
                                    Else
                                        ' Other edges need the crossing within both the X and the
                                        ' Y span of the edge. The same rule applies: the range is
                                        ' inclusive when the coordinate rises from T to T + 1 and
                                        ' strict when it falls.
                                        If PX(T) <= PX(T + 1) And PX(T) <= PX(5) And PX(5) <= PX(T + 1) Then
                                            If PY(T) <= PY(T + 1) And PY(T) <= PY(5) And PY(5) <= PY(T + 1) Then
                                                GoTo a
                                            Else
                                                If PY(T) > PY(T + 1) And PY(T) > PY(5) And PY(5) > PY(T + 1) Then
                                                    GoTo a
                                                Else
                                                    GoTo b
                                                End If
                                            End If
                                        Else
                                            If PX(T) > PX(T + 1) And PX(T) > PX(5) And PX(5) > PX(T + 1) Then
                                                If PY(T) <= PY(T + 1) And PY(T) <= PY(5) And PY(5) <= PY(T + 1) Then
                                                    GoTo a
                                                Else
                                                    If PY(T) > PY(T + 1) And PY(T) > PY(5) And PY(5) > PY(T + 1) Then
                                                        GoTo a
                                                    Else
                                                        GoTo b
                                                    End If
                                                End If
                                            Else
                                                GoTo b
                                            End If
                                        End If
                                    End If
' Reached only for an accepted crossing. Rejected crossings jump to b, and the loop moves on to
' the next edge.
a:
                                    TX1(I) = PX(5)
                                    TY1(I) = PY(5)
                                    I = I + 1
                                    ' The first two accepted crossings decide the outcome; no
                                    ' third crossing is ever looked for.
                                    If I = 2 Then
                                        ' The cursor X (ClickX) must lie strictly between the two
                                        ' crossings. A cursor exactly on either crossing leaves
                                        ' this rectangle and moves on to the next lower K.
                                        If TX1(0) <= TX1(1) And TX1(0) < ClickX And ClickX < TX1(1) Then
                                        ElseIf TX1(0) > TX1(1) And TX1(0) > ClickX And ClickX > TX1(1) Then
                                        Else
                                            ' Leaves both inner loops for ennext1, whose Next K
                                            ' tries the next lower rectangle. The rest of K's rows
                                            ' are not examined.
                                            GoTo ennext1
                                        End If

                                        '１辺が壁３つの複数の四角壁と交点を持つ場合の処理
                                        If mh.WorkStyle = 6 Then
                                            ' WorkStyle 6 only records the picked rectangle number
                                            ' and leaves mh.CadData untouched.
                                            mh.SentakuKaku4Count = K

                                            If mh.SentakuKaku4Count = 1 Then       '複数の四角壁の一緒の時
                                                S2 = 0
                                                For J2 = 1 To mh.LineCount  '図形の線の数    読み込み
                                                    ' Looks for any row of rectangle 1 on this floor
                                                    ' with type 2, 21 or 10 and non-zero column 11,
                                                    ' without the WorkSentakuSyile filter used in the
                                                    ' search.
                                                    If Val(mh.CadData(J2, 9)) = 1 And Val(mh.CadData(J2, 8)) = mh.Kaisu And (Val(mh.CadData(J2, 0)) = 2 Or Val(mh.CadData(J2, 0)) = 21 Or Val(mh.CadData(J2, 0)) = 10) And Val(mh.CadData(J2, 11)) <> 0 Then
                                                        S2 = 1
                                                    End If
                                                Next J2
                                                If S2 = 1 Then
                                                    mh.SentakuKaku4Count = 1
                                                Else
                                                    mh.SentakuKaku4Count = mh.Kaku4Count
                                                End If
                                            End If
                                        Else
                                            ' Every other WorkStyle, including 1, 4 and 5, moves
                                            ' the picked rectangle's rows out of mh.CadData before
                                            ' drawing. The corners, name and attributes were read
                                            ' earlier, so the drawing below does not depend on
                                            ' those rows.
                                            wKaku4 = K
                                            If wKaku4 = 1 Then              '複数の四角壁の一緒の時
                                                S2 = 0
                                                For J2 = 1 To mh.LineCount  '図形の線の数    読み込み
                                                    If Val(mh.CadData(J2, 9)) = 1 And Val(mh.CadData(J2, 8)) = mh.Kaisu And (Val(mh.CadData(J2, 0)) = 2 Or Val(mh.CadData(J2, 0)) = 21 Or Val(mh.CadData(J2, 0)) = 10) And Val(mh.CadData(J2, 11)) <> 0 Then
                                                        S2 = 1
                                                    End If
                                                Next J2
                                                If S2 = 1 Then
                                                    wKaku4 = 1
                                                Else
                                                    wKaku4 = mh.Kaku4Count
                                                End If
                                            End If
                                            ' S2 numbers the moved rows from 1 in mh.CadData
                                            ' order. This filter accepts types 2, 21 and 10
                                            ' whatever mh.WorkSentakuSyile is, so it can take rows
                                            ' the search skipped.
                                            S2 = 0
                                            For J2 = 1 To mh.LineCount  '図形の線の数    読み込み
                                                If Val(mh.CadData(J2, 9)) = wKaku4 And Val(mh.CadData(J2, 8)) = mh.Kaisu And (Val(mh.CadData(J2, 0)) = 2 Or Val(mh.CadData(J2, 0)) = 21 Or Val(mh.CadData(J2, 0)) = 10) And Val(mh.CadData(J2, 11)) <> 0 Then
                                                    S2 = S2 + 1
                                                    For T2 = 0 To 15         '四角壁で設定した物を退避
                                                        ' Columns 0 to 15 are saved into row S2 of imz and
                                                        ' zeroed in place. A zeroed row has rectangle number
                                                        ' 0 and column 11 equal to 0, so no later search for
                                                        ' K >= 1 matches it.
                                                        imz(S2, T2) = mh.CadData(J2, T2)
                                                        mh.CadData(J2, T2) = 0
                                                    Next T2
                                                End If
                                            Next J2
                                        End If

                                        ' WorkStyle 1 redraws the outline in white and does
                                        ' nothing else: no fill, no label and no selection fields.
                                        If mh.WorkStyle = 1 Then

                                            ReDim MousePoly(3)
                                            MousePoly(0) = New Point(CInt(PX(0)), CInt(PY(0)))   '指示開始点
                                            MousePoly(1) = New Point(CInt(PX(1)), CInt(PY(1)))   '指示開始点
                                            MousePoly(2) = New Point(CInt(PX(2)), CInt(PY(2)))   '指示開始点
                                            MousePoly(3) = New Point(CInt(PX(3)), CInt(PY(3)))   '指示開始点

                                            'とりあえず他の　内容は処理せず　枠の線のみ　※KTrackに指示点を送れば　印は追加する
                                            '白で上書きする。
                                            CanvasGraphics.DrawPolygon(Pens.White, MousePoly)   '一度白で上書き


                                            '部屋を選択済みに更新（壁と同じ）
                                        ElseIf mh.WorkStyle = 4 Or mh.WorkStyle = 5 Or mh.WorkStyle = 6 Then

                                            '壁、床、部屋等の選択 
                                            mh.wxx1 = PX(0)
                                            ' Corners 0 and 2 are treated as opposite corners,
                                            ' which holds when the rectangle's rows are stored in
                                            ' order around it. The label centre below uses the
                                            ' same pair.
                                            mh.wyy1 = PY(0)
                                            mh.wxx2 = PX(2)
                                            mh.wyy2 = PY(2)

                                            属性編集ToolStripMenuItem.Enabled = True
                                            ' Set only here, so a pick under WorkStyle 1, or a
                                            ' miss, leaves it False.
                                            mh.SentakuZumiChk = True

                                            ' Drawing depends on the type of the fourth matching
                                            ' row.
                                            If klThinCeilKind = 2 Then
                                                ' MousePoly is rebuilt as four points. CInt rounds
                                                ' each Single corner to the nearest integer, sending
                                                ' halves to the even neighbour.
                                                ReDim MousePoly(3)
                                                MousePoly(0) = New Point(CInt(PX(0)), CInt(PY(0)))   '指示開始点
                                                MousePoly(1) = New Point(CInt(PX(1)), CInt(PY(1)))   '指示開始点
                                                MousePoly(2) = New Point(CInt(PX(2)), CInt(PY(2)))   '指示開始点
                                                MousePoly(3) = New Point(CInt(PX(3)), CInt(PY(3)))   '指示開始点


                                                '選択された時は、選択部屋の色と透過度にして予告を行う
                                                If mh.WorkStyle = 4 Or mh.WorkStyle = 5 Or mh.WorkStyle = 6 Then
                                                    ' A pick in these work styles is highlighted with a
                                                    ' magenta outline over a light pink fill.
                                                    myPen.Dispose() : myPen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                                                    myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 204, 255))) '色
                                                    CanvasGraphics.FillPolygon(myBrush, MousePoly, System.Drawing.Drawing2D.FillMode.Winding)
                                                    CanvasGraphics.DrawPolygon(myPen, MousePoly)

                                                    ' The name is drawn only when 部屋名表示ToolStripMenuItem
                                                    ' is checked, mh.SitumeiHyoji is not 1 and
                                                    ' RoomLabelText differs from ml.kfb(). Failing any
                                                    ' one of these skips to next2.
                                                    If 部屋名表示ToolStripMenuItem.Checked = False Then GoTo next2
                                                    If mh.SitumeiHyoji = 1 Then GoTo next2  '部屋名を表示しない時（pp = 0:1を表示する時)
                                                    If RoomLabelText = ml.kfb() Then GoTo next2
                                                    ' ScaleTransform multiplies the current transform by
                                                    ' a Y mirror, so the label's Y is negated to stay at
                                                    ' the room centre, and the second call undoes the
                                                    ' mirror. The two calls must stay paired, or later
                                                    ' drawing on CanvasGraphics comes out mirrored.
                                                    CanvasGraphics.ScaleTransform(1, -1)
                                                    myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))  '文字色

                                                    ' Measured with a layout width of 3000, so a longer
                                                    ' name wraps and its measured height grows.
                                                    sizeF = ioc.MeasureString(mh.Situmei, myFont, 3000, sf)
                                                    ' Centres the text on the midpoint of corners 0 and
                                                    ' 2. With corners (0, 0) and (2000, 1000) and a 400
                                                    ' by 100 label, x = 1000 - 200 = 800 and y = -500 -
                                                    ' 50 = -550.
                                                    x = (PX(0) + PX(2)) / 2 - sizeF.Width / 2
                                                    y = -((PY(0) + PY(2)) / 2) - sizeF.Height / 2
                                                    '不透明な設定の物に合わせてモードを変える
                                                    CanvasGraphics.DrawString(mh.Situmei, myFont, myBrush, x, y)
                                                    CanvasGraphics.ScaleTransform(1, -1)
                                                    ' Skips the rest of the type 2 branch; the label
                                                    ' above is the only text drawn for type 2.
                                                    GoTo next2
                                                Else
                                                    ' 塗床及び部屋名従来方法
                                                    ' 01/11/04　
                                                    If 床入力時塗床表示ToolStripMenuItem.Checked = True Then
                                                        If mh.WorkSentakuSyile = 0 Then
                                                            If mh.YukaZokuSei = 1 Then
                                                                myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(215, 215, 255))) '部屋色
                                                            ElseIf mh.YukaZokuSei = 2 Then
                                                                myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(235, 235, 235))) '部屋色　
                                                            Else
                                                                myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 255))) '部屋色
                                                            End If
                                                        End If
                                                        CanvasGraphics.FillPolygon(myBrush, MousePoly, System.Drawing.Drawing2D.FillMode.Winding)
                                                    End If

                                                    myPen.Dispose() : myPen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                                                    CanvasGraphics.DrawPolygon(myPen, MousePoly)


                                                    If 部屋名表示ToolStripMenuItem.Checked = False Then GoTo next2
                                                    If mh.SitumeiHyoji = 1 Then GoTo next2  '部屋名を表示しない時（pp = 0:1を表示する時)
                                                    If RoomLabelText = ml.kfb() Then GoTo next2
                                                    CanvasGraphics.ScaleTransform(1, -1)
                                                    myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))  '部屋名称文字色
                                                    sizeF = CanvasGraphics.MeasureString(mh.Situmei, myFont, 3000, sf)
                                                    x = (PX(0) + PX(2)) / 2 - sizeF.Width / 2
                                                    y = -((PY(0) + PY(2)) / 2) - sizeF.Height / 2
                                                    '不透明な設定の物に合わせてモードを変える
                                                    CanvasGraphics.DrawString(mh.Situmei, myFont, myBrush, x, y)
                                                    CanvasGraphics.ScaleTransform(1, -1)

                                                End If

                                            ElseIf klThinCeilKind = 10 Then

                                                '天井のとき頂点を取得
                                                ReDim MousePoly(3)
                                                ' Type 10 rows get the same four-point highlight as
                                                ' type 2. Their label is then drawn without the
                                                ' menu, SitumeiHyoji and RoomLabelText checks.
                                                MousePoly(0) = New Point(CInt(PX(0)), CInt(PY(0)))   '指示開始点
                                                MousePoly(1) = New Point(CInt(PX(1)), CInt(PY(1)))   '指示開始点
                                                MousePoly(2) = New Point(CInt(PX(2)), CInt(PY(2)))   '指示開始点
                                                MousePoly(3) = New Point(CInt(PX(3)), CInt(PY(3)))   '指示開始点

                                                'とりあえず他の線は処理せず　部屋の塗り潰し　と　枠の線のみ　※KTrackに指示点を送れば　他は可能
                                                ' 勾配天井（天井の種類が１０の場合）では部屋の芯々と一致した四角を取得している

                                                '選択された時は、選択部屋の色と透過度にして予告を行う
                                                If mh.WorkStyle = 4 Or mh.WorkStyle = 5 Or mh.WorkStyle = 6 Then
                                                    myPen.Dispose() : myPen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                                                    myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 204, 255))) '色
                                                    CanvasGraphics.FillPolygon(myBrush, MousePoly, System.Drawing.Drawing2D.FillMode.Winding)
                                                    CanvasGraphics.DrawPolygon(myPen, MousePoly)
                                                Else


                                                    ' 塗床及び部屋名従来方法
                                                    ' 01/11/04　
                                                    If 床入力時塗床表示ToolStripMenuItem.Checked = True Then
                                                        If mh.WorkSentakuSyile = 0 Then
                                                            If mh.YukaZokuSei = 1 Then
                                                                myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(215, 215, 255))) '部屋色
                                                            ElseIf mh.YukaZokuSei = 2 Then
                                                                myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(235, 235, 235))) '部屋色　
                                                            Else
                                                                myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 255))) '部屋色
                                                            End If
                                                        End If
                                                        CanvasGraphics.FillPolygon(myBrush, MousePoly, System.Drawing.Drawing2D.FillMode.Winding)
                                                    End If

                                                    myPen.Dispose() : myPen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                                                    CanvasGraphics.DrawPolygon(myPen, MousePoly)


                                                End If
                                                CanvasGraphics.ScaleTransform(1, -1)
                                                myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))  '部屋名称文字色
                                                ' ClassNo is column 15 of the fourth row: 1 replaces
                                                ' the name with ml.ouw(), and any other value
                                                ' prefixes ml.oux(). mh.Situmei keeps the new text
                                                ' after the call.
                                                If ClassNo = 1 Then
                                                    mh.Situmei = ml.ouw()
                                                Else
                                                    mh.Situmei = ml.oux() & mh.Situmei
                                                End If

                                                ' Uses the same centring and Y mirroring as the type
                                                ' 2 label, measured on CanvasGraphics.
                                                sizeF = CanvasGraphics.MeasureString(mh.Situmei, myFont, 3000, sf)
                                                x = (PX(0) + PX(2)) / 2 - sizeF.Width / 2
                                                y = -((PY(0) + PY(2)) / 2) - sizeF.Height / 2
                                                '不透明な設定の物に合わせてモードを変える
                                                CanvasGraphics.DrawString(mh.Situmei, myFont, myBrush, x, y)
                                                CanvasGraphics.ScaleTransform(1, -1)
                                            ElseIf klThinCeilKind = 21 Then

                                                '部屋を1pあげて　三角と天井の頂点を取得
                                                ReDim MousePoly(3)
                                                MousePoly(0) = New Point(CInt(PX(0)), CInt(PY(0)))   '指示開始点
                                                MousePoly(1) = New Point(CInt(PX(1)), CInt(PY(1)))   '指示開始点
                                                MousePoly(2) = New Point(CInt(PX(2)), CInt(PY(2)))   '指示開始点
                                                MousePoly(3) = New Point(CInt(PX(3)), CInt(PY(3)))   '指示開始点

                                                '選択された時は、選択部屋の色と透過度にして予告を行う
                                                If mh.WorkStyle = 4 Or mh.WorkStyle = 5 Or mh.WorkStyle = 6 Then
                                                    myPen.Dispose() : myPen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                                                    myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 204, 255))) '色
                                                    CanvasGraphics.FillPolygon(myBrush, MousePoly, System.Drawing.Drawing2D.FillMode.Winding)
                                                    CanvasGraphics.DrawPolygon(myPen, MousePoly)
                                                Else

                                                    ' 塗床及び部屋名従来方法
                                                    ' 01/11/04　
                                                    If 床入力時塗床表示ToolStripMenuItem.Checked = True Then
                                                        If mh.WorkSentakuSyile = 0 Then
                                                            If mh.YukaZokuSei = 1 Then
                                                                myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(215, 215, 255))) '部屋色
                                                            ElseIf mh.YukaZokuSei = 2 Then
                                                                myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(235, 235, 235))) '部屋色　
                                                            Else
                                                                myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 255))) '部屋色
                                                            End If
                                                        End If
                                                        CanvasGraphics.FillPolygon(myBrush, MousePoly, System.Drawing.Drawing2D.FillMode.Winding)
                                                    End If

                                                    myPen.Dispose() : myPen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                                                    CanvasGraphics.DrawPolygon(myPen, MousePoly)
                                                End If

                                                If 部屋名表示ToolStripMenuItem.Checked = False Then GoTo next2
                                                If mh.SitumeiHyoji = 1 Then GoTo next2  '部屋名を表示しない時（pp = 0:1を表示する時)
                                                If mh.Situmei = ml.Γ() Or mh.Situmei = ml.ҹ() Then

                                                    CanvasGraphics.ScaleTransform(1, -1)
                                                    myBrush.Dispose() : myBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))  '文字色
                                                    mh.Situmei = ml.ҹ()

                                                    sizeF = CanvasGraphics.MeasureString(mh.Situmei, myFont, 3000, sf)
                                                    x = (PX(0) + PX(2)) / 2 - sizeF.Width / 2
                                                    y = -((PY(0) + PY(2)) / 2) - sizeF.Height / 2
                                                    '不透明な設定の物に合わせてモードを変える
                                                    CanvasGraphics.DrawString(mh.Situmei, myFont, myBrush, x, y)
                                                    CanvasGraphics.ScaleTransform(1, -1)
                                                End If
                                            End If
                                        End If
' A pick that reaches drawing ends here: ina becomes 4, and the jump to ennext bypasses the reset
' of mh.SentakuKaku4Count and ina.
next2:
                                        ina = 4
                                        GoTo ennext
                                    End If
b:
                                End If
                            Next T
                        End If
                    End If
                Next J
ennext1:
            Next K
        End If

        ' Reached only when no rectangle was picked, including when either count is 0.
        ' mh.SentakuKaku4Count returns to 0 even if an earlier call set it.
        mh.SentakuKaku4Count = 0
        ina = 0
ennext:
        ' Both exits run these disposals, so the font, the string format and the last pen and
        ' brush are released whichever path was taken.
        myFont.Dispose()
        sf.Dispose()
        myPen.Dispose()
        myBrush.Dispose()
    End Sub

End Class
