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
            no = Fix(no * 0.04 / ma.mh.scaleFactor)   '倍率補正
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

    End Sub
    ''' <summary>
    ''' Finishes the band that main_bord_MouseDown started (bDown): the press corner StartUserX/Y
    ''' goes to imi/imm and the release point to imq/imr, converted as MouseDown converts the press
    ''' (viewWidth and viewHeight still hold its plan-unit sizes), then tda applies the band.
    ''' </summary>
    Private Sub main_bord_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles main_bord.MouseUp
        If ma.mh.bDown = False Or e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        imi = StartUserX : imm = StartUserY
        imq = e.X / ma.mh.scaleFactor + Int((-viewWidth) / 2 - viewWidth * ma.mh.GentenX)
        imr = Int(viewHeight / 2 + viewHeight * ma.mh.GentenY) - e.Y / ma.mh.scaleFactor
        tda()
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
