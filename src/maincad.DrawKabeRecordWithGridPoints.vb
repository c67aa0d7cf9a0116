Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Draws one wall record, row ipj of mh.CadData, in which columns 1 to 4 hold the endpoint
    ''' coordinates X1, Y1, X2, Y2. It may first mark both endpoints, then builds a dimension label
    ''' from columns 5, 6, 9, 10, 13 and 15, and places it by column 12. Callers must set ipj and
    ''' CanvasGraphics before calling. The label is drawn only when mh.KanaHyojiCHK is not 2, the
    ''' short-wall test passes and mh.WorkSentakuSyile is 1 or 3.
    ''' </summary>
    Private Sub DrawKabeRecordWithGridPoints()

        Dim j As Integer
        Dim K3() As Integer
        Dim TakasaMojiSize As Integer
        Dim MojiFont As Font

        ' K3 is sized 0 to 4 but only slots 1 to 4 are filled, so each slot index matches the
        ' CadData column it copies.
        ReDim K3(4)

        ' The base size of 220 is used while mh.scaleFactor is 0.04 or less; above that it shrinks
        ' in inverse proportion to the scale.
        TakasaMojiSize = 220
        If mh.scaleFactor > 0.04 Then
            ' For example, scaleFactor 0.08 gives Fix(220*0.04/0.08) = 110 and 0.1 gives 88. At a
            ' scale such as 10 the result Fix(0.88) = 0 is raised to 1 by Math.Max, so the font
            ' size never reaches zero.
            TakasaMojiSize = Math.Max(1, Fix(TakasaMojiSize * 0.04 / mh.scaleFactor))
        End If
        MojiFont = New Font(ml.kty(), TakasaMojiSize, FontStyle.Regular)

        '文字列をどのように描画するかを指定します
        Dim sf As New StringFormat
        Dim Pen1 As New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
        Dim Brush1 As SolidBrush
        ' seiMojiX and seiMojiY hold either the top-left point of the text or the temporary origin
        ' used by the rotated layouts.
        Dim seiMojiX As Single
        Dim seiMojiY As Single

        ' The default light brush stays only when WorkSentakuSyile is not 0, 1 or 3. Mode 1 or 3
        ' switches to black and mode 0 to grey. Each old brush is disposed before it is replaced,
        ' so only the final brush is left for the Finally block.
        Brush1 = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
        If mh.WorkSentakuSyile = 1 Or mh.WorkSentakuSyile = 3 Then
            Brush1.Dispose()
            Brush1 = New SolidBrush(Color.Black)
        ElseIf mh.WorkSentakuSyile = 0 Then
            Brush1.Dispose()
            Brush1 = New SolidBrush(ColorTranslator.FromOle(RGB(100, 100, 100)))
        End If

        ' Every exit path, including the Exit Sub statements below, passes through Finally, so the
        ' font, brush and pen are disposed once per call.
        Try

        If Radio軸組工法.Checked = True Then
            ' Int truncates toward negative infinity, so a stored -2.5 becomes -3 before it is
            ' used as a marker position.
            For j = 1 To 4
                K3(j) = Int(Val(mh.CadData(ipj, j)))
            Next j

            '軸組の通り芯
            CanvasGraphics.FillRectangle(Brushes.Black, K3(1) - 80, K3(2) - 80, 160, 160)
            ' Together with the previous fill, this draws a 160-unit black square centred on each
            ' endpoint; subtracting 80 (half the side) turns the endpoint into the square's
            ' corner.
            CanvasGraphics.FillRectangle(Brushes.Black, K3(3) - 80, K3(4) - 80, 160, 160)
        End If

        ' Mode 2 stops after the endpoint markers, so no dimension label is drawn.
        If mh.KanaHyojiCHK = 2 Then Exit Sub
        '壁寸法
        mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(ipj, 3) - mh.CadData(ipj, 1)) ^ 2 + (mh.CadData(ipj, 4) - mh.CadData(ipj, 2)) ^ 2))


        ' SumSyahen is the straight-line wall length truncated by Fix; for example, endpoints
        ' (0,0) and (600,800) give 1000. When Miman900Chk is on, any wall of at least 599 jumps
        ' past the short-wall check straight to label drawing.
        If mh.Miman900Chk = True AndAlso mh.SumSyahen >= 599 Then
            GoTo 察と判定して壁を表示するかしないかを決める
        End If
        ' Walls shorter than 899 that did not jump get a label only if DFRenkabe is on and
        ' RenkabeChk reports them. For example, a wall of length 700 with Miman900Chk off is
        ' checked here, and so is a wall of length 500 with it on.
        If mh.SumSyahen < 899 Then
            If mh.DFRenkabe = False Then Exit Sub
            ' RenkabeDATAChk is the input to RenkabeChk, so all seven slots must be filled before
            ' the call. They take the ID, both endpoints, column 8 and column 12, and the answer
            ' comes back in mh.Renkabe.
            mh.RenkabeDATAChk(0) = mh.CadData(ipj, 0) '壁ＩＤ
            mh.RenkabeDATAChk(1) = mh.CadData(ipj, 1)
            mh.RenkabeDATAChk(2) = mh.CadData(ipj, 2)
            mh.RenkabeDATAChk(3) = mh.CadData(ipj, 3)
            mh.RenkabeDATAChk(4) = mh.CadData(ipj, 4)
            mh.RenkabeDATAChk(5) = mh.CadData(ipj, 8)
            mh.RenkabeDATAChk(6) = mh.CadData(ipj, 12) '表示位置
            mh.RenkabeChk()
            If mh.Renkabe = False Then Exit Sub
        End If
察と判定して壁を表示するかしないかを決める:
        ' The label is drawn only in modes 1 and 3, and always with a black brush, whatever was
        ' chosen at the top.
        If mh.WorkSentakuSyile = 1 Or mh.WorkSentakuSyile = 3 Then
            Brush1.Dispose()
            Brush1 = New SolidBrush(Color.Black)
            Dim MojiTmp As String
            '壁の寸法数値の表示
            If Val(mh.CadData(ipj, 5)) > 3.2 Then
                If InStr(Str(mh.CadData(ipj, 6)), ml.kfe()) = 0 Then
                    MojiTmp = Format(mh.CadData(ipj, 6), ml.җ()) & ml.osu()
                Else
                    MojiTmp = mh.CadData(ipj, 6) & ml.osu()
                End If
            Else
                If InStr(Str(mh.CadData(ipj, 9)), ml.kfe()) = 0 Then
                    MojiTmp = Format(mh.CadData(ipj, 9), ml.җ())
                Else
                    MojiTmp = mh.CadData(ipj, 9)
                End If
            End If

            ' A column 10 value of 30 takes this branch, and the specification suffix chain below
            ' is then skipped. Column 15 set to 0 gives only the ml.owu() prefix.
            If mh.CadData(ipj, 10) = 30 Then '見上げ配置対応
                If mh.CadData(ipj, 15) = 0 Then
                    MojiTmp = ml.owu() & MojiTmp
                Else

                    ' The ml.luy() suffix is added only when column 13 is positive and differs
                    ' from the value being shown. Column 6 or column 9 is used for that comparison
                    ' by the same 3.2 rule as above. For example, column 5 = 4, column 6 = 12 and
                    ' column 13 = 10 adds the suffix, while column 13 = 0 never does.
                    If Val(mh.CadData(ipj, 13)) > 0 Then

                        If Val(mh.CadData(ipj, 5)) > 3.2 Then
                            If Val(mh.CadData(ipj, 6)) <> Val(mh.CadData(ipj, 13)) Then
                                MojiTmp = MojiTmp & ml.luy()
                            End If
                        Else
                            If Val(mh.CadData(ipj, 9)) <> Val(mh.CadData(ipj, 13)) Then
                                MojiTmp = MojiTmp & ml.luy()
                            End If
                        End If
                    End If
                    ' Each column 15 value from 1 to 20 prepends exactly one prefix, and values
                    ' outside that range add none. The suffix was appended first, so the final
                    ' text reads prefix, value, suffix.
                    If mh.CadData(ipj, 15) = 1 Then
                        MojiTmp = ml.owv() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 2 Then
                        MojiTmp = ml.oww() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 3 Then
                        MojiTmp = ml.owx() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 4 Then
                        MojiTmp = ml.owy() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 5 Then
                        MojiTmp = ml.trd() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 6 Then
                        MojiTmp = ml.owz() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 7 Then
                        MojiTmp = ml.oxa() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 8 Then
                        MojiTmp = ml.oxb() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 9 Then
                        MojiTmp = ml.oxc() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 10 Then
                        MojiTmp = ml.oxd() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 11 Then
                        MojiTmp = ml.oxe() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 12 Then
                        MojiTmp = ml.oxf() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 13 Then
                        MojiTmp = ml.kro() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 14 Then
                        MojiTmp = ml.oxg() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 15 Then
                        MojiTmp = ml.oxh() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 16 Then
                        MojiTmp = ml.oxi() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 17 Then
                        MojiTmp = ml.oxj() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 18 Then
                        MojiTmp = ml.krl() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 19 Then
                        MojiTmp = ml.oxk() & MojiTmp
                    End If
                    If mh.CadData(ipj, 15) = 20 Then
                        MojiTmp = ml.oxl() & MojiTmp
                    End If

                End If

            ElseIf Radio軸組工法.Checked = True And 仕様番号表示ToolStripMenuItem.Checked = True Then

                ' This chain runs only when column 10 is not 30, the frame-construction radio
                ' button is checked and the specification-number menu item is checked. It appends
                ' at most one suffix, chosen by column 9 (from 1 to 5 in steps of 0.5) together
                ' with column 10. Pairs not listed add nothing. Column 9 decides here even when
                ' column 6 is the value displayed. For example, column 9 = 2 with column 10 = 4
                ' appends ml.liu(), while column 9 = 1 with column 10 = 4 appends ml.liw().
                If Val(mh.CadData(ipj, 9)) = 1 Then
                    If mh.CadData(ipj, 10) = 1 Or mh.CadData(ipj, 10) = 2 Then
                        MojiTmp = MojiTmp & ml.liy()
                    ElseIf mh.CadData(ipj, 10) = 4 Then
                        MojiTmp = MojiTmp & ml.liw()
                    End If
                ElseIf Val(mh.CadData(ipj, 9)) = 1.5 Then
                    If mh.CadData(ipj, 10) = 1 Or mh.CadData(ipj, 10) = 2 Then
                        MojiTmp = MojiTmp & ml.liy()
                    ElseIf mh.CadData(ipj, 10) = 4 Then
                        MojiTmp = MojiTmp & ml.liw()
                    ElseIf mh.CadData(ipj, 10) = 5 Or mh.CadData(ipj, 10) = 6 Then
                        MojiTmp = MojiTmp & ml.liu()
                    ElseIf mh.CadData(ipj, 10) = 8 Then
                        MojiTmp = MojiTmp & ml.lis()
                    End If
                ElseIf Val(mh.CadData(ipj, 9)) = 2 Then
                    If mh.CadData(ipj, 10) = 1 Or mh.CadData(ipj, 10) = 2 Then
                        MojiTmp = MojiTmp & ml.liy()
                    ElseIf mh.CadData(ipj, 10) = 3 Then
                        MojiTmp = MojiTmp & ml.liw()
                    ElseIf mh.CadData(ipj, 10) = 4 Then
                        MojiTmp = MojiTmp & ml.liu()
                    ElseIf mh.CadData(ipj, 10) = 5 Or mh.CadData(ipj, 10) = 6 Then
                        MojiTmp = MojiTmp & ml.lis()
                    ElseIf mh.CadData(ipj, 10) = 8 Then
                        MojiTmp = MojiTmp & ml.liq()
                    End If
                ElseIf Val(mh.CadData(ipj, 9)) = 2.5 Then
                    If mh.CadData(ipj, 10) = 4 Then
                        MojiTmp = MojiTmp & ml.liy()
                    ElseIf mh.CadData(ipj, 10) = 5 Or mh.CadData(ipj, 10) = 6 Then
                        MojiTmp = MojiTmp & ml.liw()
                    ElseIf mh.CadData(ipj, 10) = 7 Then
                        MojiTmp = MojiTmp & ml.liu()
                    ElseIf mh.CadData(ipj, 10) = 8 Then
                        MojiTmp = MojiTmp & ml.lis()
                    ElseIf mh.CadData(ipj, 10) = 9 Or mh.CadData(ipj, 10) = 10 Then
                        MojiTmp = MojiTmp & ml.liq()
                    End If
                ElseIf Val(mh.CadData(ipj, 9)) = 3 Then
                    If mh.CadData(ipj, 10) = 1 Or mh.CadData(ipj, 10) = 2 Then
                        MojiTmp = MojiTmp & ml.liy()
                    ElseIf mh.CadData(ipj, 10) = 3 Then
                        MojiTmp = MojiTmp & ml.liw()
                    ElseIf mh.CadData(ipj, 10) = 4 Then
                        MojiTmp = MojiTmp & ml.liu()
                    ElseIf mh.CadData(ipj, 10) = 8 Then
                        MojiTmp = MojiTmp & ml.lis()
                    ElseIf mh.CadData(ipj, 10) = 9 Or mh.CadData(ipj, 10) = 10 Then
                        MojiTmp = MojiTmp & ml.liq()
                    ElseIf mh.CadData(ipj, 10) = 12 Or mh.CadData(ipj, 10) = 13 Then
                        MojiTmp = MojiTmp & ml.lio()
                    ElseIf mh.CadData(ipj, 10) = 14 Or mh.CadData(ipj, 10) = 15 Then
                        MojiTmp = MojiTmp & ml.lim()
                    End If
                ElseIf Val(mh.CadData(ipj, 9)) = 3.5 Then
                    If mh.CadData(ipj, 10) = 5 Or mh.CadData(ipj, 10) = 6 Then
                        MojiTmp = MojiTmp & ml.liy()
                    ElseIf mh.CadData(ipj, 10) = 7 Then
                        MojiTmp = MojiTmp & ml.liw()
                    ElseIf mh.CadData(ipj, 10) = 8 Then
                        MojiTmp = MojiTmp & ml.liu()
                    ElseIf mh.CadData(ipj, 10) = 9 Or mh.CadData(ipj, 10) = 10 Then
                        MojiTmp = MojiTmp & ml.lis()
                    ElseIf mh.CadData(ipj, 10) = 12 Or mh.CadData(ipj, 10) = 13 Then
                        MojiTmp = MojiTmp & ml.liq()
                    ElseIf mh.CadData(ipj, 10) = 14 Or mh.CadData(ipj, 10) = 15 Then
                        MojiTmp = MojiTmp & ml.lio()
                    ElseIf mh.CadData(ipj, 10) = 16 Or mh.CadData(ipj, 10) = 17 Then
                        MojiTmp = MojiTmp & ml.lim()
                    ElseIf mh.CadData(ipj, 10) = 4 Then
                        MojiTmp = MojiTmp & ml.lik()
                    End If
                ElseIf Val(mh.CadData(ipj, 9)) = 4 Then
                    If mh.CadData(ipj, 10) = 3 Then
                        MojiTmp = MojiTmp & ml.liy()
                    ElseIf mh.CadData(ipj, 10) = 4 Then
                        MojiTmp = MojiTmp & ml.liw()
                    ElseIf mh.CadData(ipj, 10) = 8 Then
                        MojiTmp = MojiTmp & ml.liu()
                    ElseIf mh.CadData(ipj, 10) = 9 Or mh.CadData(ipj, 10) = 10 Then
                        MojiTmp = MojiTmp & ml.lis()
                    ElseIf mh.CadData(ipj, 10) = 11 Then
                        MojiTmp = MojiTmp & ml.liq()
                    ElseIf mh.CadData(ipj, 10) = 12 Or mh.CadData(ipj, 10) = 13 Then
                        MojiTmp = MojiTmp & ml.lio()
                    ElseIf mh.CadData(ipj, 10) = 14 Or mh.CadData(ipj, 10) = 15 Then
                        MojiTmp = MojiTmp & ml.lim()
                    ElseIf mh.CadData(ipj, 10) = 16 Or mh.CadData(ipj, 10) = 17 Then
                        MojiTmp = MojiTmp & ml.lik()
                    End If
                ElseIf Val(mh.CadData(ipj, 9)) = 4.5 Then
                    If mh.CadData(ipj, 10) = 7 Then
                        MojiTmp = MojiTmp & ml.liy()
                    ElseIf mh.CadData(ipj, 10) = 8 Then
                        MojiTmp = MojiTmp & ml.liw()
                    ElseIf mh.CadData(ipj, 10) = 9 Or mh.CadData(ipj, 10) = 10 Then
                        MojiTmp = MojiTmp & ml.liu()
                    ElseIf mh.CadData(ipj, 10) = 11 Then
                        MojiTmp = MojiTmp & ml.lis()
                    ElseIf mh.CadData(ipj, 10) = 12 Or mh.CadData(ipj, 10) = 13 Then
                        MojiTmp = MojiTmp & ml.liq()
                    End If
                ElseIf Val(mh.CadData(ipj, 9)) = 5 Then
                    If mh.CadData(ipj, 10) = 3 Then
                        MojiTmp = MojiTmp & ml.liy()
                    ElseIf mh.CadData(ipj, 10) = 4 Then
                        MojiTmp = MojiTmp & ml.liw()
                    ElseIf mh.CadData(ipj, 10) = 8 Then
                        MojiTmp = MojiTmp & ml.liu()
                    ElseIf mh.CadData(ipj, 10) = 9 Or mh.CadData(ipj, 10) = 10 Then
                        MojiTmp = MojiTmp & ml.lis()
                    ElseIf mh.CadData(ipj, 10) = 11 Then
                        MojiTmp = MojiTmp & ml.liq()
                    ElseIf mh.CadData(ipj, 10) = 12 Or mh.CadData(ipj, 10) = 13 Then
                        MojiTmp = MojiTmp & ml.lio()
                    ElseIf mh.CadData(ipj, 10) = 14 Or mh.CadData(ipj, 10) = 15 Then
                        MojiTmp = MojiTmp & ml.lim()
                    ElseIf mh.CadData(ipj, 10) = 18 Then
                        MojiTmp = MojiTmp & ml.lik()
                    End If
                End If

            End If


            ' Reverses the Y direction for the label pass, which is why every Y position below is
            ' a negated model coordinate; for example, a wall at Y = 1000 is placed at -1000. The
            ' matching call before the block ends undoes this.
            CanvasGraphics.ScaleTransform(1, -1)

            '壁の文字を斜め表示する
            Dim Kabe_KasenKakudoA As Double '壁の傾斜角度A
            Dim Kabe_KasenKakudoB As Double '壁の傾斜角度B
            Dim ssizeSab As SizeF

            ' The text is measured with a 3000-unit width limit so that the layouts below can
            ' centre it or align its right edge to a point.
            ssizeSab = CanvasGraphics.MeasureString(MojiTmp, MojiFont, 3000, sf)
            '壁の寸法値について
            If mh.CadData(ipj, 12) = 1 Then
                ' Layout 1 centres the text on the wall's middle X and sets it 50 plus its own
                ' height above Y2. For example, X1 = 0, X2 = 1820 and width 400 give X = 910 - 200
                ' = 710.
                seiMojiX = (Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2 - ssizeSab.Width / 2
                seiMojiY = -Val(mh.CadData(ipj, 4)) - 50 - ssizeSab.Height
                CanvasGraphics.DrawString(MojiTmp, MojiFont, Brush1, seiMojiX, seiMojiY)
            ElseIf mh.CadData(ipj, 12) = 2 Then '裏側で表示
                ' For layout 2 with vertical text enabled, the origin is moved to (X2, middle Y)
                ' and rotated -90 degrees, so the text runs along the wall, centred and 50 units
                ' clear of it. The rotation and the translation are undone in reverse order, so
                ' later drawing sees the transform unchanged.
                If mh.YkabeMojiHyojiChk = True Then
                    seiMojiX = Val(mh.CadData(ipj, 3))
                    seiMojiY = -(Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2
                    CanvasGraphics.TranslateTransform(seiMojiX, seiMojiY)    'これで原点をずらす
                    CanvasGraphics.RotateTransform(-90)
                    CanvasGraphics.DrawString(MojiTmp, MojiFont, Brush1, -ssizeSab.Width / 2, -ssizeSab.Height - 50)
                    CanvasGraphics.RotateTransform(90) 'もとに戻す。これはする
                    CanvasGraphics.TranslateTransform(-seiMojiX, -seiMojiY)

                Else
                    ' Horizontal fallback: the text's right edge sits 50 left of X2 and it is
                    ' roughly centred on the middle Y, lifted by 30. Int and Math.Round snap the
                    ' position to whole units.
                    ssizeSab = CanvasGraphics.MeasureString(MojiTmp, MojiFont, 3000, sf)
                    seiMojiX = Int(Val(mh.CadData(ipj, 3)) - 50) - Math.Round(ssizeSab.Width, 0)
                    seiMojiY = -Int((Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2) - 30 - Math.Round(ssizeSab.Height / 2, 0)
                    CanvasGraphics.DrawString(MojiTmp, MojiFont, Brush1, seiMojiX, seiMojiY)
                End If
            ElseIf mh.NanameMojiHyojiChk = True Then
                ' This is reached only when column 12 is neither 1 nor 2. The slope dy/dx becomes
                ' an angle in degrees, truncated to one decimal by Fix(rad*1800/π)/10. For
                ' example, (0,0)-(1000,1000) gives 45.0. A vertical wall with dy positive and dx 0
                ' gives an infinite slope and 90.
                Kabe_KasenKakudoB = (Val(mh.CadData(ipj, 4)) - Val(mh.CadData(ipj, 2))) / (Val(mh.CadData(ipj, 3)) - Val(mh.CadData(ipj, 1)))
                Kabe_KasenKakudoB = Math.Atan(Kabe_KasenKakudoB)
                Kabe_KasenKakudoA = Fix(Kabe_KasenKakudoB * 1800 / Math.PI) / 10

                ' Angles strictly between -45 and -90 are turned by 180 degrees. For example, dy =
                ' -2000 and dx = 1000 give -63.4, which becomes 116.6. Exactly -45 is left
                ' unchanged.
                If Kabe_KasenKakudoA < -45 And Kabe_KasenKakudoA > -90 Then
                    Kabe_KasenKakudoA = 180 + Kabe_KasenKakudoA
                End If

                seiMojiX = (Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2
                seiMojiY = -(Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2
                ' The text is rotated about the wall midpoint, centred on it and lifted 50 plus
                ' its height; the angle is negated because Y is reversed in this pass. Afterwards
                ' the rotation and translation are undone in reverse order.
                CanvasGraphics.TranslateTransform(seiMojiX, seiMojiY)    'これで原点をずらす
                CanvasGraphics.RotateTransform(-Kabe_KasenKakudoA)
                CanvasGraphics.DrawString(MojiTmp, MojiFont, Brush1, -ssizeSab.Width / 2, -ssizeSab.Height - 50)
                CanvasGraphics.RotateTransform(Kabe_KasenKakudoA) 'もとに戻す。これはする
                CanvasGraphics.TranslateTransform(-seiMojiX, -seiMojiY)
            ElseIf mh.CadData(ipj, 12) = 3 Then
                ' Layout 3 ends the text at the middle X when Y1 < Y2 and starts it there
                ' otherwise. In both cases it sits 30 plus its height above the middle Y.
                If mh.CadData(ipj, 2) < mh.CadData(ipj, 4) Then
                    seiMojiX = (Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2 - ssizeSab.Width
                    seiMojiY = -(Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2 - 30 - ssizeSab.Height
                    CanvasGraphics.DrawString(MojiTmp, MojiFont, Brush1, seiMojiX, seiMojiY)
                Else
                    seiMojiX = (Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2
                    seiMojiY = -(Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2 - 30 - ssizeSab.Height
                    CanvasGraphics.DrawString(MojiTmp, MojiFont, Brush1, seiMojiX, seiMojiY)
                End If
            ElseIf mh.CadData(ipj, 12) = 4 Then
                ' Layout 4 ends the text 50 left of the midpoint and centres it on the middle Y,
                ' lifted by 30. Any other column 12 value draws nothing when slanted text is off.
                seiMojiX = (Val(mh.CadData(ipj, 1)) + Val(mh.CadData(ipj, 3))) / 2 - 50 - ssizeSab.Width
                seiMojiY = -(Val(mh.CadData(ipj, 2)) + Val(mh.CadData(ipj, 4))) / 2 - 30 - ssizeSab.Height / 2
                CanvasGraphics.DrawString(MojiTmp, MojiFont, Brush1, seiMojiX, seiMojiY)
            End If

            ' Restores the Y direction, so the canvas leaves this block with the transform it had
            ' on entry.
            CanvasGraphics.ScaleTransform(1, -1)
        End If

        Finally
        'フォントを破棄します
        MojiFont.Dispose()
        ' Brush1 is whichever brush was assigned last, since every earlier one was disposed when
        ' it was replaced.
        Brush1.Dispose()
        Pen1.Dispose()
        End Try
    End Sub


End Class
