' Draws annotations onto a plan on a Graphics whose transform is already set up: axis labels from
' mh.SinData, damper triangles from mh.CadData, and a reversal of the plan scale and shift. The
' label routine flips the Y axis around each string so text is measured and drawn upright, then
' flips it back, leaving the transform as it found it. The damper routine draws in plan units and
' never changes the transform. 図要素描画12 removes the plan scale the other two draw in, so their
' output lands on the plan only when they run before it.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Dim DanmenNo As Integer
    Dim Sin_startX As Integer
    Dim Sin_startY As Integer
    Dim ScaleXdot As Object
    Dim ScaleYdot As Object
    Dim scale_ As Object
    Dim JupperFlg As Boolean
    Dim Shiyousi As Object
    Dim sinJikuUmu As Object
    Private urahan As Boolean
    Dim scale_mode As Object
    ''' <summary>
    ''' Holds the label text of the row being drawn in 図要素描画02; each row overwrites it, so after the
    ''' loop it keeps the last label.
    ''' </summary>
    Private GetJikumei As String
    Private Sub 図要素描画02(ByVal cg As Graphics)

        Dim myBrush3 As New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim f_size As Single
        f_size = 9
        Dim drawFont As New System.Drawing.Font(mh.InsatuFont, f_size, System.Drawing.FontStyle.Regular)
        Dim baseFont As Font
        Dim i As Integer
        Dim drawPoint As New System.Drawing.PointF
        Dim sf As New System.Drawing.StringFormat
        Dim StringSize As SizeF
        ' SinData rows are read from index 1 through SinCount, so a count of zero means there is
        ' nothing to label.
        If mh.SinCount = 0 Then Exit Sub
        '文字列を描画する
        f_size = CSng(900 / (1 + PlanScale))
        If YousiBairitu = 1.4 Then f_size = Fix(f_size / 1.4)


        ' Only the font family depends on mh.InsatuFont; the size computed above is used either
        ' way.
        If mh.InsatuFont = ml.Ό Then
            baseFont = New System.Drawing.Font(ml.kty, f_size, System.Drawing.FontStyle.Regular)

        Else
            baseFont = New System.Drawing.Font(ml.nri, f_size, System.Drawing.FontStyle.Regular)
        End If

        For i = 1 To mh.SinCount
            ' Column 0 selects the label kind: 1 labels by the column 1 coordinate, 2 by the
            ' column 2 coordinate, and any other value draws nothing.
            If mh.SinData(i, 0) = 1 Then
                ' Colour is used only when bta is False and colour printing is checked: column 7
                ' equal to 9 gives dark green, anything else red. Every other case prints black.
                If bta = False Then
                    If Checkカラー印刷.Checked = True Then
                        If mh.SinData(i, 7) = 9 Then
                            myBrush3 = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 125, 0)))
                        Else
                            myBrush3 = New SolidBrush(System.Drawing.Color.Red)
                        End If
                    Else
                        myBrush3 = New SolidBrush(System.Drawing.Color.Black)
                    End If
                Else
                    myBrush3 = New SolidBrush(System.Drawing.Color.Black)
                End If
                ' Label text comes from column 18 when custom names are chosen, where ml.kfb there
                ' yields an empty label. The default item prefixes ml.kjh to column 9. Otherwise
                ' mh.XJikumei picks: 0 prefixes, 3 uses column 9 bare, any other value converts
                ' it.
                If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                    If mh.SinData(i, 18) = ml.kfb Then
                        GetJikumei = ""
                    Else
                        GetJikumei = mh.SinData(i, 18)
                    End If

                ElseIf (maincad.デフォルトToolStripMenuItem.Checked = True) Then '選択中デフォルト'
                    GetJikumei = ml.kjh & mh.SinData(i, 9)


                Else

                    If mh.XJikumei = 0 Then
                        GetJikumei = ml.kjh & mh.SinData(i, 9)
                    ElseIf mh.XJikumei = 3 Then
                        GetJikumei = mh.SinData(i, 9)

                    Else
                        ' JikumeiHoko and JikumeiSuji must be set before JikumeiHenko runs, and
                        ' JikuNameHen is read only after it returns.
                        mh.JikumeiHoko = 1
                        mh.JikumeiSuji = mh.SinData(i, 9)
                        mh.JikumeiHenko()
                        GetJikumei = mh.JikuNameHen
                    End If
                End If

                ' Measuring and drawing happen inside the flip so glyphs come out upright; every
                ' flip is paired with the one after DrawString.
                cg.ScaleTransform(1, -1)
                StringSize = cg.MeasureString(GetJikumei, baseFont, 4000, sf)
                '描画位置

                drawPoint.X = CSng(Int(Val(mh.SinData(i, 1))) - Math.Round(StringSize.Width / 2, 0))
                ' The text's far edge sits 50 units short of PlanFrameHalfHeight in the flipped
                ' space, whatever the string height.
                drawPoint.Y = CSng(Int(PlanFrameHalfHeight) - Math.Round(StringSize.Height, 0) - 50)

                '指定された位置に文字列を描画する
                cg.DrawString(GetJikumei, baseFont, myBrush3, drawPoint.X, drawPoint.Y)

                ' Restores the orientation so the next row and later drawing see the caller's
                ' transform.
                cg.ScaleTransform(1, -1)
            ElseIf mh.SinData(i, 0) = 2 Then
                If bta = False Then
                    If Checkカラー印刷.Checked = True Then
                        If mh.SinData(i, 7) = 9 Then
                            myBrush3 = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 125, 0)))
                        Else
                            myBrush3 = New SolidBrush(System.Drawing.Color.Red)
                        End If
                    Else
                        myBrush3 = New SolidBrush(System.Drawing.Color.Black)
                    End If
                Else
                    myBrush3 = New SolidBrush(System.Drawing.Color.Black)
                End If
                If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                    If mh.SinData(i, 18) = ml.kfb Then
                        GetJikumei = ""
                    Else
                        GetJikumei = mh.SinData(i, 18)
                    End If

                ElseIf (maincad.デフォルトToolStripMenuItem.Checked = True) Then '選択中デフォルト'
                    GetJikumei = ml.kji & mh.SinData(i, 9)


                Else
                    ' Same choice as the column 1 branch, but with the ml.kji prefix, mh.YJikumei
                    ' and conversion direction 2.
                    If mh.YJikumei = 0 Then
                        GetJikumei = ml.kji & mh.SinData(i, 9)
                    ElseIf mh.YJikumei = 3 Then
                        GetJikumei = mh.SinData(i, 9)

                    Else
                        mh.JikumeiHoko = 2
                        mh.JikumeiSuji = mh.SinData(i, 9)
                        mh.JikumeiHenko()
                        GetJikumei = mh.JikuNameHen
                    End If
                End If

                cg.ScaleTransform(1, -1)
                StringSize = cg.MeasureString(GetJikumei, baseFont, 4000, sf)

                '描画位置

                drawPoint.X = CSng(Int(PlanFrameHalfWidth) - 150 - Math.Round(StringSize.Width, 0))
                ' Column 2 is negated because Y is flipped here, then the text is centred on it:
                ' "3000" with a height of 200 gives −3000 − 100 = −3100.
                drawPoint.Y = CSng(-Int(Val(mh.SinData(i, 2))) - Math.Round(StringSize.Height / 2, 0))

                '指定された位置に文字列を描画する
                cg.DrawString(GetJikumei, baseFont, myBrush3, drawPoint.X, drawPoint.Y)

                cg.ScaleTransform(1, -1)
            End If

        Next

    End Sub
    ''' <summary>
    ''' Draws damper markers only for rows of type 200 in the current section DanmenNo. Codes 0–3 give
    ''' a white (hollow-looking) fill and 4–7 a black fill. Codes 0/4, 1/5, 2/6 and 3/7 point the
    ''' base toward +Y, +X, −Y and −X. Other codes draw nothing.
    ''' </summary>
    Private Sub 図要素描画11(ByVal cg As Graphics)

        Dim myPen2 As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim brsh3 As New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim Triangle(2) As Point
        Triangle(0) = New Point(-3000, -3000)
        Triangle(1) = New Point(-1000, -3000)
        Triangle(2) = New Point(-2500, -500)
        Dim x(3) As Single ' 座標データ
        Dim y(3) As Single  ' 座標データ
        Dim i As Integer
        ' Nothing is drawn unless mh.DanperUMUchk is set and CadData has rows.
        If mh.DanperUMUchk = False Then Exit Sub
        If mh.LineCount = 0 Then Exit Sub
        For i = 1 To mh.LineCount
            ' Only rows whose column 8 equals bpn and whose type is 200 are markers; column 10
            ' then gives fill and orientation.
            If mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 200 Then
                If mh.CadData(i, 10) = 0 Or mh.CadData(i, 10) = 4 Then
                    If mh.CadData(i, 10) = 0 Then
                        brsh3 = New SolidBrush(Color.White)
                    Else
                        brsh3 = New SolidBrush(Color.Black)
                    End If
                    ' For codes 0 and 4, the base spans ±Yhaba at Ykiten + Ytaka beyond the point,
                    ' with the apex at Ykiten. Point (1000, 2000) with Yhaba 300, Ykiten 200 and
                    ' Ytaka 500 gives base (700, 2700)–(1300, 2700) and apex (1000, 2200).
                    x(0) = Int(Val(mh.CadData(i, 1)) - mh.Yhaba) : y(0) = Int(Val(mh.CadData(i, 2)) + mh.Ykiten + mh.Ytaka)
                    x(1) = Int(Val(mh.CadData(i, 1)) + mh.Yhaba) : y(1) = Int(Val(mh.CadData(i, 2)) + mh.Ykiten + mh.Ytaka)
                    x(2) = Int(Val(mh.CadData(i, 1))) : y(2) = Int(Val(mh.CadData(i, 2)) + mh.Ykiten)
                    myPen2.Width = 30
                    myPen2.DashStyle = Drawing2D.DashStyle.Solid
                    Triangle = New Point() {New Point(x(0), y(0)), New Point(x(1), y(1)), New Point(x(2), y(2))}
                    ' Filling before outlining keeps the 30-unit border visible on top of the
                    ' fill, including the white fill.
                    cg.FillPolygon(brsh3, Triangle)
                    cg.DrawPolygon(myPen2, Triangle)
                ElseIf mh.CadData(i, 10) = 1 Or mh.CadData(i, 10) = 5 Then
                    If mh.CadData(i, 10) = 1 Then
                        brsh3 = New SolidBrush(Color.White)
                    Else
                        brsh3 = New SolidBrush(Color.Black)
                    End If
                    ' Same triangle rotated: the offsets move to X and the ±Yhaba spread to Y.
                    x(0) = Int(Val(mh.CadData(i, 1)) + mh.Ykiten + mh.Ytaka) : y(0) = Int(Val(mh.CadData(i, 2)) - mh.Yhaba)
                    x(1) = Int(Val(mh.CadData(i, 1)) + mh.Ykiten + mh.Ytaka) : y(1) = Int(Val(mh.CadData(i, 2)) + mh.Yhaba)
                    x(2) = Int(Val(mh.CadData(i, 1)) + mh.Ykiten) : y(2) = Int(Val(mh.CadData(i, 2)))
                    myPen2.Width = 30
                    myPen2.DashStyle = Drawing2D.DashStyle.Solid
                    Triangle = New Point() {New Point(x(0), y(0)), New Point(x(1), y(1)), New Point(x(2), y(2))}
                    cg.FillPolygon(brsh3, Triangle)
                    cg.DrawPolygon(myPen2, Triangle)
                ElseIf mh.CadData(i, 10) = 2 Or mh.CadData(i, 10) = 6 Then
                    If mh.CadData(i, 10) = 2 Then
                        brsh3 = New SolidBrush(Color.White)
                    Else
                        brsh3 = New SolidBrush(Color.Black)
                    End If
                    ' Mirror of codes 0/4: the offsets are subtracted from Y.
                    x(0) = Int(Val(mh.CadData(i, 1)) - mh.Yhaba) : y(0) = Int(Val(mh.CadData(i, 2)) - mh.Ykiten - mh.Ytaka)
                    x(1) = Int(Val(mh.CadData(i, 1)) + mh.Yhaba) : y(1) = Int(Val(mh.CadData(i, 2)) - mh.Ykiten - mh.Ytaka)
                    x(2) = Int(Val(mh.CadData(i, 1))) : y(2) = Int(Val(mh.CadData(i, 2)) - mh.Ykiten)
                    myPen2.Width = 30
                    myPen2.DashStyle = Drawing2D.DashStyle.Solid
                    Triangle = New Point() {New Point(x(0), y(0)), New Point(x(1), y(1)), New Point(x(2), y(2))}
                    cg.FillPolygon(brsh3, Triangle)
                    cg.DrawPolygon(myPen2, Triangle)
                ElseIf mh.CadData(i, 10) = 3 Or mh.CadData(i, 10) = 7 Then
                    If mh.CadData(i, 10) = 3 Then
                        brsh3 = New SolidBrush(Color.White)
                    Else
                        brsh3 = New SolidBrush(Color.Black)
                    End If
                    ' Mirror of codes 1/5: the offsets are subtracted from X.
                    x(0) = Int(Val(mh.CadData(i, 1)) - mh.Ykiten - mh.Ytaka) : y(0) = Int(Val(mh.CadData(i, 2)) - mh.Yhaba)
                    x(1) = Int(Val(mh.CadData(i, 1)) - mh.Ykiten - mh.Ytaka) : y(1) = Int(Val(mh.CadData(i, 2)) + mh.Yhaba)
                    x(2) = Int(Val(mh.CadData(i, 1)) - mh.Ykiten) : y(2) = Int(Val(mh.CadData(i, 2)))
                    myPen2.Width = 30
                    myPen2.DashStyle = Drawing2D.DashStyle.Solid
                    Triangle = New Point() {New Point(x(0), y(0)), New Point(x(1), y(1)), New Point(x(2), y(2))}
                    cg.FillPolygon(brsh3, Triangle)
                    cg.DrawPolygon(myPen2, Triangle)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Undoes the plan frame of 図要素描画03 in reverse order, so the next drawing on the page (the
    ''' second floor of a shared sheet, or a title in millimetres) starts from the page again. It
    ''' needs the PlanScale, PrintableWidth, PrintableHeight, 縮小印刷Flg, bri and brj that 図要素描画03 used.
    ''' </summary>
    Private Sub 図要素描画12(ByVal cg As Graphics)
        ' Takes out both the plan scale and the Y flip in one step, returning to page units before
        ' the shift is undone.
        cg.ScaleTransform(1 / PlanScale, -1 / PlanScale)

        ' The vertical shift is 図要素描画03's: two floors on a sheet (縮小印刷Flg 1 with bri) put the first
        ' (brj 1) high and the second low; otherwise one plan sits in the middle.
        If 縮小印刷Flg = 1 And bri Then
            If brj = 1 Then
                cg.TranslateTransform(-PrintableWidth / 2, -PrintableHeight / 2 + 74)
            Else
                cg.TranslateTransform(-PrintableWidth / 2, -PrintableHeight / 2 - 46)
            End If
        Else
            cg.TranslateTransform(-PrintableWidth / 2, -PrintableHeight / 2 + 33)
        End If

        ' Blocks the thread for 100 ms, then lets pending window messages run, so other handlers
        ' on this form can execute before the method returns.
        System.Threading.Thread.Sleep(100)
        Application.DoEvents()

    End Sub

End Class
