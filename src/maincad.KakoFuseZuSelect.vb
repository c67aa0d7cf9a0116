' Two routines on the form work on the shared row table mh.CadData, restricted to rows whose
' column 8 equals mh.Kaisu. Kako_Select tests rows of a chosen type against the four edges of the
' rectangle in mh.wxx1, wyy1, wxx2, wyy2. Each crossing row is either marked and copied into mk,
' or copied and cleared, followed by a redraw. CantaKen_Hiritu_Hyoji_Kako builds a bounding box
' from each group of four type-2 rows and draws it, with an optional fill and label, through g.
' That drawing routine overwrites the same mh.wxx/wyy fields Kako_Select reads as its frame, so
' the order of calls matters.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are written from index 1 upward, one per crossing found, each holding columns 0 to 15
    ''' of a CadData row; nothing here resizes it, so it must already be large enough.
    ''' </summary>
    Dim mk(,) As Object  'REDキーコピー用
    ''' <summary>
    ''' Incremented before each write and never reset in this file, so it keeps counting across all
    ''' four edges and across calls.
    ''' </summary>
    Dim mkcnt As Integer  'REDキーコピー件数
    ''' <summary>
    ''' Must be assigned before the drawing routine runs; that routine flips its Y axis and flips it
    ''' back around each label.
    ''' </summary>
    Dim g As System.Drawing.Graphics
    ''' <summary>
    ''' Holds the label of the last rectangle drawn.
    ''' </summary>
    Dim hyoji_moji As String

    ''' <summary>
    ''' Scans the rows once per frame edge, in the order left, right, bottom, top; kaku records the
    ''' current edge so kake_kanry can jump to the next one.
    ''' </summary>
    Private Sub Kako_Select()        '過去伏図用　現在表示している以降分の検索
        Dim X1, Y1, X2, Y2, X3, Y3, X4, Y4 As Double   '入力点カーソルX,Y
        Dim A, B, C, D, E, F, Det, H, J, check, T As Double
        Dim i As Integer            'ループ用
        Dim kaku As Object

        X1 = 0
        Y1 = 0
        X2 = 0
        Y2 = 0
        X3 = 0
        Y3 = 0
        X4 = 0
        Y4 = 0
        ' Tolerance below which the determinant counts as zero, meaning the two lines are
        ' parallel.
        check = 0.000001

        '-----システム面の対角２点を読込-----
        X1 = mh.wxx1  'X1
        ' Left edge: the vertical line x = wxx1 from wyy1 to wyy2.
        Y1 = mh.wyy1  'Y1
        X2 = mh.wxx1  'X2
        Y2 = mh.wyy2  'Y2
        kaku = 1
        GoTo kake1_3

kake1: '-----範囲内の交差判定　外れ判定-----
        ' Right edge: x = wxx2.
        X1 = mh.wxx2  'X1
        Y1 = mh.wyy1  'Y1
        X2 = mh.wxx2  'X2
        Y2 = mh.wyy2  'Y2
        kaku = 2
        GoTo kake1_3

kake1_1: '-----範囲内の交差判定　外れ判定-----
        ' Bottom edge: y = wyy1 from wxx1 to wxx2.
        X1 = mh.wxx1  'X1
        Y1 = mh.wyy1  'Y1
        X2 = mh.wxx2  'X2
        Y2 = mh.wyy1  'Y2
        kaku = 3
        GoTo kake1_3

kake1_2: '-----範囲内の交差判定　外れ判定-----
        ' Top edge: y = wyy2.
        X1 = mh.wxx1  'X1
        Y1 = mh.wyy2  'Y1
        X2 = mh.wxx2  'X2
        Y2 = mh.wyy2  'Y2
        kaku = 4
        GoTo kake1_3

kake1_3: '-----範囲内の交差判定　外れ判定-----
        ' With no rows there is nothing to test, and the remaining edges are skipped too.
        If mh.LineCount = 0 Then Exit Sub
        ' Coefficients of the edge line written as C*x + A*y + E = 0; for the edge (0,0)-(0,10)
        ' this gives -10x = 0, so x = 0.
        A = X2 - X1
        C = -(Y2 - Y1)
        E = X1 * Y2 - X2 * Y1

        For i = 1 To mh.LineCount   '過去伏図データ読込
            ' Row type is column 0: mode 7 takes type 11; mode 9 takes 41; mode 0 takes 2; mode 1
            ' takes 4. Modes 9, 0 and mode 1 outside work style 112 also take type 1 when the
            ' auxiliary-line menu item is checked.
            If mh.WorkSentakuSyile = 7 Then
                If Val(mh.CadData(i, 8)) = mh.Kaisu And Val(mh.CadData(i, 0)) = 11 Then
                    X3 = Val(mh.CadData(i, 1))  '始点X3
                    Y3 = Val(mh.CadData(i, 2))  '始点Y3
                    X4 = Val(mh.CadData(i, 3))  '終点X4
                    Y4 = Val(mh.CadData(i, 4))  '終点Y4
                Else
                    GoTo kake1_3_kita
                End If
            ElseIf mh.WorkSentakuSyile = 9 Then
                ' And binds tighter than Or, so this reads (Checked And type = 1) Or type = 41.
                If Val(mh.CadData(i, 8)) = mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And Val(mh.CadData(i, 0)) = 1 Or Val(mh.CadData(i, 0)) = 41) Then
                    X3 = Val(mh.CadData(i, 1))  '始点X3
                    Y3 = Val(mh.CadData(i, 2))  '始点Y3
                    X4 = Val(mh.CadData(i, 3))  '終点X4
                    Y4 = Val(mh.CadData(i, 4))  '終点Y4
                Else
                    GoTo kake1_3_kita
                End If
            ElseIf mh.WorkSentakuSyile = 0 Then
                If Val(mh.CadData(i, 8)) = mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And Val(mh.CadData(i, 0)) = 1 Or Val(mh.CadData(i, 0)) = 2) Then
                    X3 = Val(mh.CadData(i, 1))  '始点X3
                    Y3 = Val(mh.CadData(i, 2))  '始点Y3
                    X4 = Val(mh.CadData(i, 3))  '終点X4
                    Y4 = Val(mh.CadData(i, 4))  '終点Y4
                Else
                    GoTo kake1_3_kita
                End If
            ElseIf mh.WorkSentakuSyile = 1 Then
                If mh.WorkStyle = 112 Then
                    If Val(mh.CadData(i, 8)) = mh.Kaisu And Val(mh.CadData(i, 0)) = 4 Then
                        X3 = Val(mh.CadData(i, 1))  '始点X3
                        Y3 = Val(mh.CadData(i, 2))  '始点Y3
                        X4 = Val(mh.CadData(i, 3))  '終点X4
                        Y4 = Val(mh.CadData(i, 4))  '終点Y4
                    Else
                        GoTo kake1_3_kita
                    End If
                Else
                    If Val(mh.CadData(i, 8)) = mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And Val(mh.CadData(i, 0)) = 1 Or Val(mh.CadData(i, 0)) = 4) Then
                        X3 = Val(mh.CadData(i, 1))  '始点X3
                        Y3 = Val(mh.CadData(i, 2))  '始点Y3
                        X4 = Val(mh.CadData(i, 3))  '終点X4
                        Y4 = Val(mh.CadData(i, 4))  '終点Y4
                    Else
                        GoTo kake1_3_kita
                    End If
                End If
            ElseIf mh.WorkSentakuSyile = 9 Then
                If Val(mh.CadData(i, 8)) = mh.Kaisu And Val(mh.CadData(i, 0)) = 41 Then
                    X3 = Val(mh.CadData(i, 1))  '始点X3
                    Y3 = Val(mh.CadData(i, 2))  '始点Y3
                    X4 = Val(mh.CadData(i, 3))  '終点X4
                    Y4 = Val(mh.CadData(i, 4))  '終点Y4
                Else
                    GoTo kake1_3_kita
                End If
            End If

            ' Same line form for the candidate segment: D*x + B*y + F = 0.
            B = X4 - X3
            D = -(Y4 - Y3)
            F = X3 * Y4 - X4 * Y3
            ' A zero determinant means the two lines are parallel or identical, so no single
            ' crossing exists.
            Det = C * B - D * A
            If Math.Abs(Det) < check Then GoTo kake1_3_kita

            ' The crossing point comes from Cramer's rule. For edge (0,0)-(0,10) and segment
            ' (-5,3)-(5,3): Det = -100, H = 0, J = -300/-100 = 3. Fix truncates toward zero at one
            ' decimal, so 12.37 becomes 12.3 and -12.37 becomes -12.3.
            H = Fix((A * F - B * E) / Det * 10) / 10
            J = Fix((D * E - C * F) / Det * 10) / 10
            '枠の範囲内に収まっているか？
            If X1 <> X2 Then
                If H < X1 Or X2 < H Then GoTo kake1_3_kita
            End If
            If Y1 <> Y2 Then
                If J < Y1 Or Y2 < J Then GoTo kake1_3_kita
            End If

            ' The point must also lie within the candidate's own extent, whichever endpoint is
            ' smaller; an axis on which both endpoints are equal is not checked.
            If Val(mh.CadData(i, 1)) < Val(mh.CadData(i, 3)) Then
                If H < Val(mh.CadData(i, 1)) Or Val(mh.CadData(i, 3)) < H Then GoTo kake1_3_kita
            Else
                If Val(mh.CadData(i, 1)) > Val(mh.CadData(i, 3)) Then
                    If H < Val(mh.CadData(i, 3)) Or Val(mh.CadData(i, 1)) < H Then GoTo kake1_3_kita
                End If
            End If
            If Val(mh.CadData(i, 2)) < Val(mh.CadData(i, 4)) Then
                If J < Val(mh.CadData(i, 2)) Or Val(mh.CadData(i, 4)) < J Then GoTo kake1_3_kita
            Else
                If Val(mh.CadData(i, 2)) > Val(mh.CadData(i, 4)) Then
                    If J < Val(mh.CadData(i, 4)) Or Val(mh.CadData(i, 2)) < J Then GoTo kake1_3_kita
                End If
            End If

            ''テンポラリー
            If mh.WorkStyle = 112 Then      '李伏図作成
                ''データを追加する
                mkcnt += 1
                ' In work style 112 the row stays in CadData, marked with 5 in column 7, and a
                ' copy goes into mk.
                mh.CadData(i, 7) = 5   '選択マーク
                ' Keeps the first matched row; later matches do not overwrite it.
                If mh.WWorkLine = 0 Then mh.WWorkLine = i
                For n As Integer = 0 To 15
                    mk(mkcnt, n) = mh.CadData(i, n)
                Next
            Else                            ''検索のみ
                ' Otherwise the row is moved out: copied into mk, then all sixteen columns are
                ' zeroed.
                mkcnt += 1
                For n As Integer = 0 To 15
                    mk(mkcnt, n) = mh.CadData(i, n)
                    ' A zeroed row no longer carries any of the filtered type codes, so later
                    ' edges skip it. In style 112 a row crossing two edges is copied twice.
                    mh.CadData(i, n) = 0
                Next

            End If
kake1_3_kita:
            'そのままの状態で一時保存を行う
        Next i
        ' The screen is redrawn after each edge scan, so up to four times per call.
        If mh.WorkStyle <> 112 Then
            GamenSaihyoji()
        End If
        GoTo kake_kanry

kake_kanry:

        ' After the top edge (kaku 4) no case matches and the method ends.
        Select Case kaku
            Case 1
                GoTo kake1
            Case 2
                GoTo kake1_1
            Case 3
                GoTo kake1_2
        End Select

    End Sub

    ''' <summary>
    ''' Draws one rectangle per group number in column 9, from 1 to mh.Kaku4Count, using the
    ''' bounding box of that group's first four type-2 rows with column 11 equal to 0.
    ''' </summary>
    Private Sub CantaKen_Hiritu_Hyoji_Kako()

        Dim HyoujiKey(4) As Integer
        Dim Font As System.Drawing.Font
        Dim moji_x, moji_y As Single
        Dim rect As Rectangle
        Dim pn As Pen
        Dim bs As SolidBrush
        Dim i, kk, kcnt As Integer
        Dim daim1 As Integer = 250


        ' The font shrinks as the scale grows: with scaleFactor 0.1 the size is 250*0.4 = 100,
        ' with 0.5 it is 20, and it never drops below 1.
        If mh.scaleFactor > 0.04 Then
            daim1 = Math.Max(1, Fix(daim1 * 0.04 / mh.scaleFactor))
        End If
        Font = New System.Drawing.Font(ml.GetFontName(), daim1, FontStyle.Regular)    '文字ﾌｫﾝﾄ、サイズ、スタイル書き込み

        Dim sf As New StringFormat()

        pn = New Pen(ColorTranslator.FromOle(RGB(&H33, 0, &HCC)))
        bs = New SolidBrush(ColorTranslator.FromOle(RGB(&HF5, &HFF, &HFF)))

        If mh.LineCount > 0 And mh.Kaku4Count > 0 Then
            For kk = 1 To mh.Kaku4Count
                kcnt = 0
                For i = 1 To mh.LineCount
                    If mh.CadData(i, 9) = kk And mh.CadData(i, 8) = mh.Kaisu And mh.CadData(i, 0) = 2 And mh.CadData(i, 11) = 0 Then
                        kcnt = kcnt + 1

                        ' The first matching row seeds the box, ordering each endpoint pair so
                        ' wxx1 <= wxx2 and wyy1 <= wyy2.
                        If kcnt = 1 Then        '１折れ点目の座標を仮設定
                            If Val(mh.CadData(i, 1)) <= Val(mh.CadData(i, 3)) Then
                                mh.wxx1 = Val(mh.CadData(i, 1))
                                mh.wxx2 = Val(mh.CadData(i, 3))
                            Else
                                mh.wxx2 = Val(mh.CadData(i, 1))
                                mh.wxx1 = Val(mh.CadData(i, 3))
                            End If
                            If Val(mh.CadData(i, 2)) <= Val(mh.CadData(i, 4)) Then
                                mh.wyy1 = Val(mh.CadData(i, 2))
                                mh.wyy2 = Val(mh.CadData(i, 4))
                            Else
                                mh.wyy2 = Val(mh.CadData(i, 2))
                                mh.wyy1 = Val(mh.CadData(i, 4))
                            End If
                        ElseIf kcnt = 2 Or kcnt = 3 Or kcnt = 4 Then
                            If Val(mh.CadData(i, 1)) <= Val(mh.CadData(i, 3)) Then
                                If mh.wxx1 > Val(mh.CadData(i, 1)) Then
                                    mh.wxx1 = Val(mh.CadData(i, 1))
                                End If
                                If mh.wxx2 < Val(mh.CadData(i, 3)) Then
                                    mh.wxx2 = Val(mh.CadData(i, 3))
                                End If
                            Else
                                If mh.wxx1 > Val(mh.CadData(i, 3)) Then
                                    mh.wxx1 = Val(mh.CadData(i, 3))
                                End If
                                If mh.wxx2 < Val(mh.CadData(i, 1)) Then
                                    mh.wxx2 = Val(mh.CadData(i, 1))
                                End If
                            End If
                            If Val(mh.CadData(i, 2)) <= Val(mh.CadData(i, 4)) Then
                                If mh.wyy1 > Val(mh.CadData(i, 2)) Then
                                    mh.wyy1 = Val(mh.CadData(i, 2))
                                End If
                                If mh.wyy2 < Val(mh.CadData(i, 4)) Then
                                    mh.wyy2 = Val(mh.CadData(i, 4))
                                End If
                            Else
                                If mh.wyy1 > Val(mh.CadData(i, 4)) Then
                                    mh.wyy1 = Val(mh.CadData(i, 4))
                                End If
                                If mh.wyy2 < Val(mh.CadData(i, 2)) Then
                                    mh.wyy2 = Val(mh.CadData(i, 2))
                                End If
                            End If
                        End If

                        ' The rectangle is complete at the fourth row; Int floors each value, so
                        ' -3.5 becomes -4.
                        If kcnt = 4 Then
                            rect.X = Int(Val(mh.wxx1))
                            rect.Y = Int(Val(mh.wyy1))
                            rect.Width = Int(Math.Abs(Val(mh.wxx1) - Val(mh.wxx2)))
                            rect.Height = Int(Math.Abs(Val(mh.wyy1) - Val(mh.wyy2)))
                            If 床入力時塗床表示ToolStripMenuItem.Checked = True Then

                                bs.Dispose()
                                ' The fill colour depends on column 15: value 1, value 2, or any
                                ' other value.
                                If mh.CadData(i, 15) = 1 Then
                                    bs = New SolidBrush(ColorTranslator.FromOle(RGB(&HD7, &HD7, &HFF)))
                                ElseIf mh.CadData(i, 15) = 2 Then
                                    bs = New SolidBrush(ColorTranslator.FromOle(RGB(&HEB, &HEB, &HEB)))
                                Else
                                    bs = New SolidBrush(ColorTranslator.FromOle(RGB(&HF5, &HFF, &HFF)))
                                End If

                                g.FillRectangle(bs, rect)
                            End If
                            ' The pen is recreated for each rectangle, and the brush is disposed
                            ' before each replacement, so only the last ones remain for the final
                            ' disposal.
                            pn.Dispose()
                            pn = New Pen(ColorTranslator.FromOle(RGB(&H33, 0, &HCC)))
                            g.DrawRectangle(pn, rect)

                            hyoji_moji = mh.CadData(i, 5)
                            mh.SitumeiHyoji = mh.CadData(i, 14)
                            If 部屋名表示ToolStripMenuItem.Checked = True Then
                                If mh.SitumeiHyoji <> 1 Then

                                    ' Flipping Y keeps the text upright; the label's Y is
                                    ' therefore negated, and the second flip restores the
                                    ' transform.
                                    g.ScaleTransform(1.0!, -1.0!)  'Y方向反転

                                    bs.Dispose()
                                    bs = New SolidBrush(ColorTranslator.FromOle(RGB(&H33, 0, &HCC)))
                                    HyoujiKey(1) = Int((Val(mh.wxx1) + Val(mh.wxx2)) / 2)  'centerX
                                    HyoujiKey(2) = Int((Val(mh.wyy1) + Val(mh.wyy2)) / 2)  'centerY
                                    Dim drawSize As SizeF = g.MeasureString(hyoji_moji, Font, 3000, sf)

                                    ' Centers the text on the box: for a centre at (100, 50) and a
                                    ' 40x20 text size, the text is drawn at (80, -60) in the
                                    ' flipped space.
                                    moji_x = CSng(HyoujiKey(1) - Math.Round(drawSize.Width / 2, 0))
                                    moji_y = CSng(-HyoujiKey(2) - Math.Round(drawSize.Height / 2, 0))
                                    g.DrawString(hyoji_moji, Font, bs, moji_x, moji_y)

                                    g.ScaleTransform(1.0!, -1.0!)  'Y方向反転
                                End If
                            End If
                            ' Each group stops after four rows. A group with fewer than four draws
                            ' nothing, but its partial box is still left in the mh fields.
                            Exit For
                        End If

                    End If
                Next
            Next
        End If
        ' Releases the last brush, pen, format and font created during the call.
        bs.Dispose()
        pn.Dispose()
        sf.Dispose()
        Font.Dispose()
    End Sub

End Class
