' Draws floor-related CAD records onto the shared grph surface: dotted or solid wall centre lines
' from the floor below, numbered triangles from mh.CadData with centred text, and a second set of
' triangles from tmpCadData. Each record row keeps its kind in column 0, coordinates from column
' 1, text in column 5, floor value in column 8 and triangle number in column 9, and every routine
' filters on these. grph, workX and workY must be set up before any routine runs. The routines
' share workX, workY and workText as scratch space, and the mh.CadData triangle routine also
' writes columns 7 and 10 back into the rows it reads.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Same row-and-column layout as mh.CadData. Only the second triangle routine reads it, over
    ''' rows 1 to tmpLineCount and column indices up to 14, so it must be dimensioned at least that
    ''' far.
    ''' </summary>
    Private tmpCadData(,) As Object            'CADデータ（エスケープシーケンス、一時作業用）
    Private tmpLineCount As Integer            '線数（室内展開図上表示する線の数－エスケープシーケンス、一時作業用）
    ''' <summary>
    ''' Must be assigned before any routine here is called. The routines draw through it but never
    ''' create or dispose it.
    ''' </summary>
    Private grph As Graphics                   'グラフィックスオブジェクト
    ''' <summary>
    ''' Indices 0 to 2 hold a triangle's corners and index 3 repeats corner 0, so both arrays must
    ''' already hold at least four elements.
    ''' </summary>
    Private workX() As Single                  '作業用座標X
    Private workY() As Single                  '作業用座標Y
    Private workText As String                 '文字列（一時作業用）
    '2014/2/3　それ以前は室内側展開図にて表示
    Private Sub 外壁中心線Lineモード()
        Dim i As Integer                '汎用カウンター
        ' One gray pen is reused for every line, with only its dash style changing. It is disposed
        ' on both exit paths.
        Dim sakP1 As New Pen(ColorTranslator.FromOle(RGB(100, 100, 100)))
        Dim sp_xy(4) As Integer           'セグメント点作業領域（４要素－外壁中心線）
        Dim hens As String = ""             '文字列（汎用）
        '------------------------------------------------------------------------------------------------
        If mh.LineCount = 0 Then sakP1.Dispose() : Exit Sub
        For i = 1 To mh.LineCount
            ' Nothing is drawn unless Kaisu is 2 or 3. Only rows whose column 8 equals Kaisu - 1
            ' qualify, so Kaisu 3 draws the rows with floor value 2.
            If mh.Kaisu <> 2 And mh.Kaisu <> 3 Then Continue For
            If mh.CadData(i, 8) <> mh.Kaisu - 1 Then Continue For '階図　170612
            hens = ""
            ' Column 5 is copied into hens only when Val reads it as zero, so a numeric text like
            ' "150" never enters the comparison with ml.ҹ().
            If (mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 5 Or mh.CadData(i, 0) = 500) And Val(mh.CadData(i, 5)) = 0 Then
                hens = mh.CadData(i, 5)
            End If
            ' Kinds 2, 5 and 500 whose hens matches ml.ҹ() are dotted, other rows of those kinds
            ' are solid, and all remaining kinds are skipped.
            If (mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 5 Or mh.CadData(i, 0) = 500) And hens = ml.ҹ() Then
                ' Val parses the leading number and Int rounds toward negative infinity, so "12.7"
                ' gives 12 and "-2.5" gives -3.
                sp_xy(1) = Int(Val(mh.CadData(i, 1)))           'セグメント点１（簡易３次元壁）のX座標値
                sp_xy(2) = Int(Val(mh.CadData(i, 2)))           'セグメント点１（簡易３次元壁）のY座標値
                sp_xy(3) = Int(Val(mh.CadData(i, 3)))           'セグメント点２（簡易３次元壁）のX座標値
                sp_xy(4) = Int(Val(mh.CadData(i, 4)))           'セグメント点２（簡易３次元壁）のY座標値
                sakP1.Width = 1
                sakP1.DashStyle = Drawing2D.DashStyle.Dot
                grph.DrawLine(sakP1, sp_xy(1), sp_xy(2), sp_xy(3), sp_xy(4))
            ElseIf mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 5 Or mh.CadData(i, 0) = 500 Then
                sp_xy(1) = Int(Val(mh.CadData(i, 1)))           'セグメント点１（簡易３次元壁）のX座標値
                sp_xy(2) = Int(Val(mh.CadData(i, 2)))           'セグメント点１（簡易３次元壁）のY座標値
                sp_xy(3) = Int(Val(mh.CadData(i, 3)))           'セグメント点２（簡易３次元壁）のX座標値
                sp_xy(4) = Int(Val(mh.CadData(i, 4)))           'セグメント点２（簡易３次元壁）のY座標値
                sakP1.Width = 1
                sakP1.DashStyle = Drawing2D.DashStyle.Solid
                grph.DrawLine(sakP1, sp_xy(1), sp_xy(2), sp_xy(3), sp_xy(4))
            End If
        Next i
        sakP1.Dispose()
    End Sub
    ''' <summary>
    ''' Draws each numbered triangle of mh.CadData on the current floor as an outlined, optionally
    ''' filled polygon with its column 5 text centred inside, and marks the rows it used.
    ''' </summary>
    Private Sub 塗床cadデータのデフォルトメニュー床材質仕上名モード()
        Dim sp_axy(3) As Integer              'セグメント点作業領域（X座標－３角形用４要素）
        Dim sp_bxy(3) As Integer              'セグメント点作業領域（Y座標－３角形用４要素）
        Dim ret As Integer                  '汎用
        Dim s As Integer                    '開始
        Dim e As Integer                    '終点
        Dim i As Integer                    '汎用カウンター
        Dim fonts As Integer = 250          'フォントサイズ
        ' 250*0.04 = 10, so scaleFactor 0.08 gives 125, while scaleFactor 20 gives Fix(0.5) = 0,
        ' which Math.Max lifts to 1. At 0.04 or below the size stays 250.
        If mh.scaleFactor > 0.04 Then
            fonts = Math.Max(1, Fix(fonts * 0.04 / mh.scaleFactor))
        End If
        Dim fo1 As New Font(ml.Ό(), fonts, FontStyle.Regular)
        ' Each fill colour and the label colour dispose and replace this brush, so iro1 always
        ' holds the last brush created.
        Dim iro1 As New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
        Dim сP1 As Pen = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
        Dim yp() As Point = {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)}
        Dim sFormat As New StringFormat()
        Dim lx, ly As Single
        Dim kon2 As SizeF                   '画面上に表示する文字の幅(最大３０００ピクセル）
        '------------------------------------------------------------------------------------------------
        If mh.LineCount = 0 Or mh.Kaku3Count = 0 Then fo1.Dispose() : iro1.Dispose() : сP1.Dispose() : sFormat.Dispose() : Exit Sub

        ' For each triangle number, rows of kind 5 with column 8 equal to Kaisu and column 9 equal
        ' to the number supply the corners in row order.
        For s = 1 To mh.Kaku3Count
            ret = 0
            For e = 1 To mh.LineCount
                If mh.CadData(e, 9) <> s Then Continue For
                If mh.CadData(e, 8) <> mh.Kaisu Then Continue For
                If mh.CadData(e, 0) <> 5 Then Continue For
                ret = ret + 1
                If ret = 1 Then                              '１回目ループなら
                    workX(0) = mh.CadData(e, 1)   'x1
                    workY(0) = mh.CadData(e, 2)   'y1
                    workX(3) = mh.CadData(e, 1)   'x1
                    workY(3) = mh.CadData(e, 2)   'y1
                    ' Marking is skipped when WorkStyle is 6 and SankakuChk is nonzero. Rows are
                    ' marked even for a triangle that never gets a third row and so is never
                    ' drawn.
                    If mh.WorkStyle = 6 And mh.SankakuChk <> 0 Then Continue For
                    mh.CadData(e, 7) = 7 : mh.CadData(e, 10) = 8
                ElseIf ret = 2 Then                             '２回目ループなら
                    workX(1) = mh.CadData(e, 1)   'x2
                    workY(1) = mh.CadData(e, 2)   'y2
                    If mh.WorkStyle = 6 And mh.SankakuChk <> 0 Then Continue For
                    mh.CadData(e, 7) = 7 : mh.CadData(e, 10) = 8
                Else
                    ' Reached on the third matching row. Every path through this branch ends in
                    ' Exit For, so later rows with the same number are ignored.
                    If ret = 3 Then                            '３回目ループなら
                        workX(2) = mh.CadData(e, 1)   'x3
                        workY(2) = mh.CadData(e, 2)   'y3
                        If Not (mh.WorkStyle = 6 And mh.SankakuChk <> 0) Then
                            mh.CadData(e, 7) = 7 : mh.CadData(e, 10) = 8
                        End If
                    End If
                    '''--------------------------------------------------------------------------------------------------
                    For i = 0 To 3
                        sp_axy(i) = Int(Val(workX(i)))                   'セグメント点４（３角）のX座標値
                        sp_bxy(i) = Int(Val(workY(i)))                   'セグメント点４（３角）のY座標値
                    Next i
                    yp = New Point() {New Point(sp_axy(0), sp_bxy(0)), New Point(sp_axy(1), sp_bxy(1)), New Point(sp_axy(2), sp_bxy(2))}
                    ' Fill happens only when this menu item is checked, with the colour chosen by
                    ' column 15 of the third row (1, 2 or any other value). The outline is drawn
                    ' either way.
                    If 床入力時塗床表示ToolStripMenuItem.Checked = False Then
                    Else
                        ' The old brush is disposed before reassignment so brushes do not pile up
                        ' across triangles.
                        iro1.Dispose()
                        If mh.CadData(e, 15) = 1 Then
                            iro1 = New SolidBrush(ColorTranslator.FromOle(RGB(215, 215, 255)))
                        ElseIf mh.CadData(e, 15) = 2 Then
                            iro1 = New SolidBrush(ColorTranslator.FromOle(RGB(235, 235, 235)))
                        Else
                            iro1 = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
                        End If
                        grph.FillPolygon(iro1, yp, Drawing2D.FillMode.Winding)
                    End If
                    grph.DrawPolygon(сP1, yp)
                    workText = mh.CadData(e, 5)                      '面積の表示
                    ' Column 14 of the third row is left in the shared mh.SitumeiHyoji after the
                    ' routine returns.
                    mh.SitumeiHyoji = mh.CadData(e, 14)
                    ' The label is skipped when the room name item is unchecked, when column 14 is
                    ' 1 or when the text equals ml.kfb(). The outline has already been drawn.
                    If 部屋名表示ToolStripMenuItem.Checked = False Then Exit For
                    If mh.SitumeiHyoji = 1 Then Exit For '170623
                    If workText = ml.kfb() Then Exit For
                    ' ScaleTransform(1, -1) negates Y, so the label is placed at the negated
                    ' centroid y. The second call restores the transform before Exit For, and
                    ' without it every later triangle would be drawn flipped.
                    grph.ScaleTransform(1.0!, -1.0!)                      'モデル座標系を左右に反転
                    iro1.Dispose()
                    iro1 = New SolidBrush(ColorTranslator.FromOle(RGB(51, 0, 204)))

                    ' The label anchor is the integer centroid: corners (0,0), (300,0) and (0,600)
                    ' give (100,200).
                    sp_axy(0) = Int((Val(workX(0)) + Val(workX(1)) + Val(workX(2))) / 3)
                    sp_bxy(0) = Int((Val(workY(0)) + Val(workY(1)) + Val(workY(2))) / 3)

                    ' Subtracting half the measured size centres the text, and Math.Round rounds
                    ' halves to even. A width of 85 gives 42.5, which rounds to 42, so lx = 100 -
                    ' 42 = 58.
                    kon2 = grph.MeasureString(workText, fo1, 3000, sFormat)
                    lx = sp_axy(0) - Math.Round(kon2.Width / 2, 0)
                    ly = -sp_bxy(0) - Math.Round(kon2.Height / 2, 0)
                    grph.DrawString(workText, fo1, iro1, lx, ly)      '文字列表示
                    grph.ScaleTransform(1.0!, -1.0!)                      'モデル座標系を左右に反転
                    Exit For
                End If
            Next e
        Next s
        fo1.Dispose() : iro1.Dispose() : сP1.Dispose() : sFormat.Dispose()
    End Sub
    ''' <summary>
    ''' Does the same triangle drawing over tmpCadData, for rows 1 to tmpLineCount and triangle
    ''' numbers 1 to ItijiKaku3Count. It always fills pink with a magenta outline and label, and
    ''' never writes back into the rows.
    ''' </summary>
    Private Sub 塗床cadデータ表示デフォルトメニュー２モード()
        Dim sp_axy(3) As Integer              'セグメント点作業領域（X座標－３角形用４要素）
        Dim sp_bxy(3) As Integer              'セグメント点作業領域（Y座標－３角形用４要素）
        Dim ret As Integer                  '汎用
        Dim s As Integer                    '開始
        Dim e As Integer                    '終点
        Dim i As Integer                    '汎用カウンター
        Dim fonts As Integer = 250          'フォントサイズ
        If mh.scaleFactor > 0.04 Then
            fonts = Math.Max(1, Fix(fonts * 0.04 / mh.scaleFactor))
        End If
        Dim fo1 As New Font(ml.Ό(), fonts, FontStyle.Regular)
        Dim yp() As Point = {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)}
        Dim sFormat As New StringFormat()
        Dim lx, ly As Single
        Dim kon2 As SizeF                   '画面上に表示する文字の幅(最大３０００ピクセル）
        Dim iro As New SolidBrush(ColorTranslator.FromOle(RGB(255, 204, 255)))      '表示作業用カラー
        Dim сP As Pen = New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))  '外周の色
        '------------------------------------------------------------------------------------------------
        If mh.LineCount <= 0 Or mh.Kaku3Count <= 0 Or mh.ItijiKaku3Count <= 0 Then fo1.Dispose() : iro.Dispose() : сP.Dispose() : sFormat.Dispose() : Exit Sub
        For s = 1 To mh.ItijiKaku3Count
            ret = 0
            For e = 1 To tmpLineCount
                If tmpCadData(e, 9) <> s Then Continue For
                If tmpCadData(e, 8) <> mh.Kaisu Then Continue For
                If tmpCadData(e, 0) <> 5 Then Continue For
                ret = ret + 1
                If ret = 1 Then                              '１回目ループなら
                    workX(0) = tmpCadData(e, 1)   'x1
                    workY(0) = tmpCadData(e, 2)   'y1
                    workX(3) = tmpCadData(e, 1)   'x1
                    workY(3) = tmpCadData(e, 2)   'y1
                ElseIf ret = 2 Then                             '２回目ループなら
                    workX(1) = tmpCadData(e, 1)   'x2
                    workY(1) = tmpCadData(e, 2)   'y2
                Else
                    If ret = 3 Then                            '３回目ループなら
                        workX(2) = tmpCadData(e, 1)   'x3
                        workY(2) = tmpCadData(e, 2)   'y3
                    End If
                    '''--------------------------------------------------------------------------------------------------
                    For i = 0 To 3
                        sp_axy(i) = Int(Val(workX(i)))                   'セグメント点４（３角）のX座標値
                        sp_bxy(i) = Int(Val(workY(i)))                   'セグメント点４（３角）のY座標値
                    Next i
                    yp = New Point() {New Point(sp_axy(0), sp_bxy(0)), New Point(sp_axy(1), sp_bxy(1)), New Point(sp_axy(2), sp_bxy(2))}
                    ' The brush is recreated for every triangle because the label step switches it
                    ' to the magenta text colour.
                    iro.Dispose()
                    iro = New SolidBrush(ColorTranslator.FromOle(RGB(255, 204, 255)))
                    grph.FillPolygon(iro, yp, Drawing2D.FillMode.Winding)
                    grph.DrawPolygon(сP, yp)
                    workText = tmpCadData(e, 5)                      '面積の表示
                    mh.SitumeiHyoji = tmpCadData(e, 14)
                    If 部屋名表示ToolStripMenuItem.Checked = False Then Exit For
                    If mh.SitumeiHyoji = 1 Then Exit For '170623
                    If workText = ml.kfb() Then Exit For
                    ' This flip and its undo must stay paired around DrawString, as in the routine
                    ' above.
                    grph.ScaleTransform(1.0!, -1.0!)                      'モデル座標系を左右に反転
                    iro.Dispose()
                    iro = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 255)))

                    sp_axy(0) = Int((Val(workX(0)) + Val(workX(1)) + Val(workX(2))) / 3)
                    sp_bxy(0) = Int((Val(workY(0)) + Val(workY(1)) + Val(workY(2))) / 3)

                    kon2 = grph.MeasureString(workText, fo1, 3000, sFormat)
                    lx = sp_axy(0) - Math.Round(kon2.Width / 2, 0)
                    ly = -sp_bxy(0) - Math.Round(kon2.Height / 2, 0)
                    grph.DrawString(workText, fo1, iro, lx, ly)      '文字列表示
                    grph.ScaleTransform(1.0!, -1.0!)                      'モデル座標系を左右に反転
                    Exit For
                End If
            Next e
        Next s
        fo1.Dispose() : iro.Dispose() : сP.Dispose() : sFormat.Dispose()
    End Sub
End Class
