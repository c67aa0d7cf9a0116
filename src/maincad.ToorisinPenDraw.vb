' Draws the current floor's grid lines (records whose column 0 is 41 and whose column 8 equals
' mh.Kaisu) onto the board Graphics that the cad property returns. Toorisin_PenDraw12 draws each
' line as a dashed copy offset 80 units and coloured by column 7, marks both ends with orange
' squares, filters by length and height, and writes a label. It then makes a second pass that
' hands records whose column 7 is 5 to DrawKabeRecordLabel through the shared field ipj. Labels
' are drawn inside a temporary Y flip that every record undoes before the next one. Toorisin_Shin
' draws only the dashed lines, in one grey pen.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' The board's Graphics: the one GamenSaihyoji takes from main_bord's image as CanvasGraphics, with its
    ''' translation and scale already set.
    ''' </summary>
    Private ReadOnly Property cad As Graphics
        Get
            Return CanvasGraphics
        End Get
    End Property
#Region "通り芯線と通り芯記号の表示"
    ''' <summary>
    ''' Full grid drawing with end markers and labels. The label text comes from ml, and the check
    ''' menu item picks between a name-and-height label and a numeric label.
    ''' </summary>
    Private Sub Toorisin_PenDraw12()
        Dim Xpencil As Integer
        Dim Ypencil As Integer
        Dim FontX As Single
        Dim FontY As Single
        Dim line_width As Double
        Dim ss As Double
        Dim Data(6) As Integer
        Dim jmojifont As Font
        Dim ProNumTori As Integer
        Dim ProNumTate As Integer
        Dim w1, w2 As Double
        Dim Syasenpen As New Pen(Color.FromArgb(100, 100, 100))
        Dim Syasen0BR As New SolidBrush(Color.FromArgb(255, 102, 0))

        Dim sf As StringFormat
        Dim SizeF_1 As SizeF
        Dim JunkabeAllDATAMoji2 As String = ""

        Dim fsize As Integer = 200 + 20

        ' Font size is 220 up to a scaleFactor of 0.04 and shrinks in inverse proportion above
        ' that, with a floor of 1. For example, a scaleFactor of 0.08 gives Fix(220*0.04/0.08) =
        ' 110.
        If mh.scaleFactor > 0.04 Then fsize = Math.Max(1, Fix(fsize * 0.04 / mh.scaleFactor))
        jmojifont = New Font(ml.kty, fsize, FontStyle.Regular)
        sf = New StringFormat

        ' CalcJusin runs before the empty check, so it runs even when there are no records.
        Call CalcJusin()

        ' With no records, all four GDI objects are disposed here, as they are at the end of the
        ' method.
        If mh.LineCount = 0 Then
            jmojifont.Dispose() : sf.Dispose() : Syasenpen.Dispose() : Syasen0BR.Dispose()
            Exit Sub
        End If
        For ProNumTori = 1 To mh.LineCount '図形登録
            If mh.CadData(ProNumTori, 8) = mh.Kaisu And mh.CadData(ProNumTori, 0) = 41 Then

                ' Only codes 36 to 41 and 89 set a colour. Any other code keeps the colour of the
                ' previously drawn record, or the initial grey for the first one.
                If mh.CadData(ProNumTori, 7) = 36 Then Syasenpen.Color = Color.FromArgb(204, 0, 204)
                If mh.CadData(ProNumTori, 7) = 37 Then Syasenpen.Color = Color.FromArgb(0, 0, 204)
                If mh.CadData(ProNumTori, 7) = 38 Then Syasenpen.Color = Color.FromArgb(0, 153, 153)
                If mh.CadData(ProNumTori, 7) = 39 Then Syasenpen.Color = Color.FromArgb(204, 51, 51)
                If mh.CadData(ProNumTori, 7) = 40 Then Syasenpen.Color = Color.FromArgb(51, 0, 0)
                If mh.CadData(ProNumTori, 7) = 41 Then Syasenpen.Color = Color.FromArgb(128, 128, 0)
                If mh.CadData(ProNumTori, 7) = 89 Then Syasenpen.Color = Color.FromArgb(0, 125, 0)

                Syasenpen.DashStyle = Drawing2D.DashStyle.Dash
                ' Assigning Val's Double to an Integer rounds to the nearest whole number, unlike
                ' Toorisin_Shin, which floors.
                For ProNumTate = 1 To 4 : Data(ProNumTate) = Val(mh.CadData(ProNumTori, ProNumTate)) : Next ProNumTate

                If mh.CadData(ProNumTori, 1) = mh.CadData(ProNumTori, 3) Then 'X始点とX終点が等しい時（縦の通り芯なら）
                    cad.DrawLine(Syasenpen, Data(1) + 80, Data(2), Data(3) + 80, Data(4))
                ElseIf mh.CadData(ProNumTori, 2) = mh.CadData(ProNumTori, 4) Then 'Y始点とY終点が等しい時（横の通り芯なら）
                    cad.DrawLine(Syasenpen, Data(1), Data(2) - 80, Data(3), Data(4) - 80)
                Else 'その他（斜めの時）X始点とX終点の差と、Y始点とY終点の差から、距離80pixelのオフセット量を計算
                    w1 = Val(mh.CadData(ProNumTori, 1)) - Val(mh.CadData(ProNumTori, 3))
                    w2 = Val(mh.CadData(ProNumTori, 2)) - Val(mh.CadData(ProNumTori, 4))
                    ' ss scales the reversed direction vector to length 80, and the line is moved
                    ' by (-Data(6), Data(5)), which is perpendicular to it. For (0,0) to
                    ' (300,400): w1=-300, w2=-400, ss=0.16, Data(5)=-48, Data(6)=-64, so the
                    ' offset is (64,-48), whose length is 80. This branch is reached only when
                    ' both differences are nonzero, so the square root is never zero.
                    ss = 80 / Math.Sqrt(w1 ^ 2 + w2 ^ 2)
                    Data(5) = w1 * ss : Data(6) = w2 * ss
                    cad.DrawLine(Syasenpen, Data(1) - Data(6), Data(2) + Data(5), Data(3) - Data(6), Data(4) + Data(5))

                End If

                Syasen0BR.Color = Color.FromArgb(255, 102, 0)
                ' The 160-unit squares are centred on each endpoint. They are drawn before the
                ' length and strength filters, so filtered-out lines still get them.
                cad.FillRectangle(Syasen0BR, Data(1) - 80, Data(2) - 80, 160, 160)
                cad.FillRectangle(Syasen0BR, Data(3) - 80, Data(4) - 80, 160, 160)
                ' Length is truncated to an integer. For example, (0,0) to (300,400) gives 500,
                ' which fails the 900 minimum below.
                mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(ProNumTori, 3) - mh.CadData(ProNumTori, 1)) ^ 2 + (mh.CadData(ProNumTori, 4) - mh.CadData(ProNumTori, 2)) ^ 2)) '通り全長取得-----------

                ' With a height code of 1, only lines of at least 900 are labelled. Any other code
                ' also needs the length to be at most 2000, so 2500 is skipped for code 2 but
                ' labelled for code 1.
                If mh.CadData(ProNumTori, 9) = 1 Then '通り高さが1(普通)
                    If mh.SumSyahen >= 900 Then
                    Else
                        Continue For
                    End If
                Else '通り高さが2-4(高さ制限無効ではない)
                    If mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                    Else
                        Continue For
                    End If
                End If

                ' For height codes above 1, the record's type, coordinates, floor, column 12 and
                ' height are copied into JunkabeDATAChk. The label is then drawn only if
                ' KaikokabeTairyokuChk leaves KaikokabeKeisanChk True.
                If mh.CadData(ProNumTori, 9) > 1 Then
                    mh.JunkabeDATAChk(0) = mh.CadData(ProNumTori, 0)
                    mh.JunkabeDATAChk(1) = mh.CadData(ProNumTori, 1)
                    mh.JunkabeDATAChk(2) = mh.CadData(ProNumTori, 2)
                    mh.JunkabeDATAChk(3) = mh.CadData(ProNumTori, 3)
                    mh.JunkabeDATAChk(4) = mh.CadData(ProNumTori, 4)
                    mh.JunkabeDATAChk(5) = mh.CadData(ProNumTori, 8)
                    mh.JunkabeDATAChk(6) = mh.CadData(ProNumTori, 12)
                    mh.JunkabeDATAChk(7) = mh.CadData(ProNumTori, 9)
                    Call mh.KaikokabeTairyokuChk()
                    If mh.KaikokabeKeisanChk = False Then Continue For

                End If

                JunkabeAllDATAMoji2 = ""
                ' Unchecked: the label is the column 10 name plus the column 9 height text, in the
                ' line's colour. Checked: the label is the column 10 name plus the column 6 value.
                If 準耐壁倍率ToolStripMenuItem.Checked = False Then

                    If mh.CadData(ProNumTori, 7) = 36 Then Syasen0BR.Color = Color.FromArgb(204, 0, 204) '通り芯記号表示
                    If mh.CadData(ProNumTori, 7) = 37 Then Syasen0BR.Color = Color.FromArgb(0, 0, 204)
                    If mh.CadData(ProNumTori, 7) = 38 Then Syasen0BR.Color = Color.FromArgb(0, 153, 153)
                    If mh.CadData(ProNumTori, 7) = 39 Then Syasen0BR.Color = Color.FromArgb(204, 51, 51)
                    If mh.CadData(ProNumTori, 7) = 40 Then Syasen0BR.Color = Color.FromArgb(51, 0, 0)
                    If mh.CadData(ProNumTori, 7) = 41 Then Syasen0BR.Color = Color.FromArgb(128, 128, 0)
                    If mh.CadData(ProNumTori, 7) = 89 Then Syasen0BR.Color = Color.FromArgb(0, 125, 0)

                    ' Flips Y so text renders upright, which is why every label Y below is
                    ' negated. Each Continue For comes before this flip, so every flip is matched
                    ' by the one after the placement block.
                    cad.ScaleTransform(1, -1) '------------------------------
                    'mh.CadData(Commd@(10) 0=軸線名 1=大梁名 2=間柱名 3=斜め梁　4＝筋交い　5＝構造壁　6=小梁 
                    If mh.CadData(ProNumTori, 10) = 1 Then
                        JunkabeAllDATAMoji2 = ml.liy
                    ElseIf mh.CadData(ProNumTori, 10) = 2 Then
                        JunkabeAllDATAMoji2 = ml.liw
                    ElseIf mh.CadData(ProNumTori, 10) = 3 Then
                        JunkabeAllDATAMoji2 = ml.liu
                    ElseIf mh.CadData(ProNumTori, 10) = 4 Then
                        JunkabeAllDATAMoji2 = ml.lis
                    ElseIf mh.CadData(ProNumTori, 10) = 5 Then
                        JunkabeAllDATAMoji2 = ml.liq
                    ElseIf mh.CadData(ProNumTori, 10) = 6 Then
                        JunkabeAllDATAMoji2 = ml.lio
                    ElseIf mh.CadData(ProNumTori, 10) = 54 Then
                        JunkabeAllDATAMoji2 = ml.lim
                    End If

                    ' A height code outside 1 to 5 adds no suffix.
                    If mh.CadData(ProNumTori, 9) = 1 Then
                        JunkabeAllDATAMoji2 = JunkabeAllDATAMoji2 + ml.osm
                    ElseIf mh.CadData(ProNumTori, 9) = 2 Then
                        JunkabeAllDATAMoji2 = JunkabeAllDATAMoji2 + ml.osn
                    ElseIf mh.CadData(ProNumTori, 9) = 3 Then
                        JunkabeAllDATAMoji2 = JunkabeAllDATAMoji2 + ml.oso
                    ElseIf mh.CadData(ProNumTori, 9) = 4 Then
                        JunkabeAllDATAMoji2 = JunkabeAllDATAMoji2 + ml.osp
                    ElseIf mh.CadData(ProNumTori, 9) = 5 Then
                        JunkabeAllDATAMoji2 = JunkabeAllDATAMoji2 + ml.osq
                    Else
                    End If


                Else

                    ' Values above 1.5 are shown in red and all others in black.
                    If Val(mh.CadData(ProNumTori, 6)) > 1.5 Then '表示色変更"■耐震部"１．５らしい。
                        Syasen0BR.Color = Color.FromArgb(255, 0, 0)
                    Else
                        Syasen0BR.Color = Color.FromArgb(0, 0, 0)
                    End If

                    cad.ScaleTransform(1, -1) '------------------------------
                    'mh.CadData(Commd@(10) 0=軸線名 1=大梁名 2=間柱名 3=斜め梁　4＝筋交い　5＝構造壁　6=小梁 
                    If mh.CadData(ProNumTori, 10) = 1 Then
                        JunkabeAllDATAMoji2 = ml.liy
                    ElseIf mh.CadData(ProNumTori, 10) = 2 Then
                        JunkabeAllDATAMoji2 = ml.liw
                    ElseIf mh.CadData(ProNumTori, 10) = 3 Then
                        JunkabeAllDATAMoji2 = ml.liu
                    ElseIf mh.CadData(ProNumTori, 10) = 4 Then
                        JunkabeAllDATAMoji2 = ml.lis
                    ElseIf mh.CadData(ProNumTori, 10) = 5 Then
                        JunkabeAllDATAMoji2 = ml.liq
                    ElseIf mh.CadData(ProNumTori, 10) = 6 Then
                        JunkabeAllDATAMoji2 = ml.lio
                    ElseIf mh.CadData(ProNumTori, 10) = 54 Then
                        JunkabeAllDATAMoji2 = ml.lim
                    End If

                    ' The number is formatted with ml.kfa.
                    JunkabeAllDATAMoji2 = JunkabeAllDATAMoji2 & Format(Val(mh.CadData(ProNumTori, 6)), ml.kfa)
                End If

                ' The measured width and height centre the label against the line. Text is wrapped
                ' at 3000 units.
                SizeF_1 = cad.MeasureString(JunkabeAllDATAMoji2, jmojifont, 3000, sf)

                ' Horizontal line: the label is centred on the midpoint X, 100 units beyond the
                ' line's Y in the flipped space.
                If mh.CadData(ProNumTori, 2) = mh.CadData(ProNumTori, 4) Then
                    FontX = (Data(1) + Data(3)) / 2 - SizeF_1.Width / 2
                    FontY = 0 - (Data(4)) + 100
                    cad.DrawString(JunkabeAllDATAMoji2, jmojifont, Syasen0BR, FontX, FontY)

                ElseIf mh.CadData(ProNumTori, 1) = mh.CadData(ProNumTori, 3) Then
                    ' Vertical line, rotated mode: the label is drawn turned -90° about the end X
                    ' and the mid Y, centred along the line.
                    If mh.YkabeMojiHyojiChk = True Then
                        FontX = Data(3)
                        FontY = 0 - (Data(2) + Data(4)) / 2
                        cad.TranslateTransform(FontX, FontY)
                        cad.RotateTransform(-90)
                        cad.DrawString(JunkabeAllDATAMoji2, jmojifont, Syasen0BR, -SizeF_1.Width / 2, 100)
                        ' The rotation is undone before the translation, the reverse of how they
                        ' were applied, so the transform returns exactly to the flipped state.
                        cad.RotateTransform(90)
                        cad.TranslateTransform(-FontX, -FontY)

                    Else
                        ' Unrotated mode: the label sits 100 units right of the line, centred
                        ' vertically on its midpoint.
                        FontX = Int(Data(3)) + 100
                        FontY = 0 - Int((Data(2) + Data(4)) / 2) - Math.Round(SizeF_1.Height / 2, 0)
                        cad.DrawString(JunkabeAllDATAMoji2, jmojifont, Syasen0BR, FontX, FontY)

                    End If

                ElseIf mh.NanameMojiHyojiChk = True Then
                    ' Angle in degrees, truncated to a tenth. A slope of 1 gives Atan = 0.7854
                    ' rad, then Fix(450)/10 = 45.0.
                    ss = (Data(4) - Data(2)) / (Data(3) - Data(1))
                    ss = Math.Atan(ss)
                    w1 = Fix(ss * 1800 / Math.PI) / 10
                    ' Angles between -45 and -90 are turned by 180, so -60 becomes 120. That keeps
                    ' steep downward lines from showing text the other way up.
                    If w1 < -45 And w1 > -90 Then w1 = 180 + w1
                    FontX = (Data(1) + Data(3)) / 2
                    FontY = 0 - (Data(2) + Data(4)) / 2
                    cad.TranslateTransform(FontX, FontY)
                    cad.RotateTransform(-w1)
                    cad.DrawString(JunkabeAllDATAMoji2, jmojifont, Syasen0BR, -SizeF_1.Width / 2, 100)
                    cad.RotateTransform(w1)
                    cad.TranslateTransform(-FontX, -FontY)

                ElseIf mh.CadData(ProNumTori, 12) = 3 Then
                    '--------------
                    If Data(2) < Data(4) Then
                        FontX = (Data(1) + Data(3)) / 2 - SizeF_1.Width / 2
                        FontY = 0 - (Data(2) + Data(4)) / 2 + SizeF_1.Height / 2
                        cad.DrawString(JunkabeAllDATAMoji2, jmojifont, Syasen0BR, FontX, FontY)
                        '------------------------
                    Else
                        FontX = (Data(1) + Data(3)) / 2 - SizeF_1.Width / 2
                        FontY = 0 - (Data(2) + Data(4)) / 2 + SizeF_1.Height / 2
                        cad.DrawString(JunkabeAllDATAMoji2, jmojifont, Syasen0BR, FontX, FontY)
                        '------------------------
                    End If
                ElseIf mh.CadData(ProNumTori, 12) = 4 Then '斜交平行

                    ' Column 12 value 4: the label starts 100 units right of the midpoint and is
                    ' centred vertically on it.
                    FontX = (Data(1) + Data(3)) / 2 + 100
                    FontY = 0 - (Data(2) + Data(4)) / 2 - SizeF_1.Height / 2
                    cad.DrawString(JunkabeAllDATAMoji2, jmojifont, Syasen0BR, FontX, FontY)
                    '------------------------

                End If


                ' This second flip cancels the one above. It runs for every record that passed the
                ' filters, even when no placement branch drew text.
                cad.ScaleTransform(1, -1)

            End If
        Next ProNumTori

        ' This runs after every label, so the frames drawn by DrawKabeRecordLabel go on top. DrawKabeRecordLabel gets the line
        ' index through ipj, not through a parameter.
        For ProNumTori = 1 To mh.LineCount '通り芯複合材の枠を表示
            If mh.CadData(ProNumTori, 8) = mh.Kaisu And mh.CadData(ProNumTori, 0) = 41 And mh.CadData(ProNumTori, 7) = 5 Then
                ipj = ProNumTori : Call DrawKabeRecordLabel()
            End If
        Next ProNumTori
        ' Disposes the font, format, pen and brush created at the top.
        jmojifont.Dispose() : sf.Dispose() : Syasenpen.Dispose() : Syasen0BR.Dispose()

    End Sub

    ''' <summary>
    ''' Draws only the dashed offset lines of the current floor's grid records, in a fixed grey,
    ''' with no markers, filters or labels.
    ''' </summary>
    Private Sub Toorisin_Shin()
        Dim Xpencil As Integer
        Dim Ypencil As Integer
        Dim line_width As Double
        Dim Data(6) As Integer
        Dim ProNumTori As Integer
        Dim ProNumTate As Integer
        Dim Syasenpen As New Pen(Color.FromArgb(100, 100, 100))


        If mh.LineCount = 0 Then Exit Sub

        For ProNumTori = 1 To mh.LineCount  '図形登録
            If mh.CadData(ProNumTori, 8) = mh.Kaisu And mh.CadData(ProNumTori, 0) = 41 Then
                Syasenpen.DashStyle = Drawing2D.DashStyle.Dash
                If mh.CadData(ProNumTori, 1) = mh.CadData(ProNumTori, 3) Then  'X始点とX終点が等しい時（縦の通り芯なら）
                    ' Int floors the value. For example, 12.7 becomes 12 here, where
                    ' Toorisin_PenDraw12 would round it to 13.
                    For ProNumTate = 1 To 4 : Data(ProNumTate) = Int(CDbl(Val(mh.CadData(ProNumTori, ProNumTate)))) : Next ProNumTate
                    cad.DrawLine(Syasenpen, Data(1) + 80, Data(2), Data(3) + 80, Data(4))
                ElseIf mh.CadData(ProNumTori, 2) = mh.CadData(ProNumTori, 4) Then  'Y始点とY終点が等しい時（横の通り芯なら）
                    For ProNumTate = 1 To 4 : Data(ProNumTate) = Int(CDbl(Val(mh.CadData(ProNumTori, ProNumTate)))) : Next ProNumTate
                    cad.DrawLine(Syasenpen, Data(1), Data(2) - 80, Data(3), Data(4) - 80)
                Else
                    For ProNumTate = 1 To 4 : Data(ProNumTate) = Int(CDbl(Val(mh.CadData(ProNumTori, ProNumTate)))) : Next ProNumTate
                    ' Diagonals here get a fixed (+80,-80) shift rather than the perpendicular
                    ' 80-unit offset used by Toorisin_PenDraw12.
                    cad.DrawLine(Syasenpen, Data(1) + 80, Data(2) - 80, Data(3) + 80, Data(4) - 80)
                End If
            End If
        Next ProNumTori
        Exit Sub

    End Sub



#End Region

End Class
