' Repaints the ritumen_bord picture into a fresh bitmap. It sets a world transform with Y pointing
' up and the origin placed by ma.mh.GentenX/GentenY, and calls DrawRitumenDxfData() for the
' content. It then masks a white margin, draws an orange frame and adds text labels. Text is drawn
' after flipping Y back so glyphs come out upright, which is why each text Y is a negated world
' height. In DXF display mode a green summary string replaces the level and grid labels and the
' method returns early.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    'ImageオブジェクトのGraphicsオブジェクトを作成する
    Private RitumenGraphics As Graphics
    ''' <summary>
    ''' These hold the view size in pixels at first and are overwritten with world units once the
    ''' scale is known.
    ''' </summary>
    Private RitumenViewWidth As Integer
    Private RitumenViewHeight As Integer


    Private Sub RedrawRitumenView()

        ' A failing statement is skipped and the rest still runs, so an error leaves a partly
        ' drawn view instead of an exception.
        On Error Resume Next

        ' A view under 10 pixels on either side is left as it is, so no zero-sized Bitmap, which
        ' would throw, is ever made.
        If ritumen_bord.Width < 10 Then Exit Sub
        If ritumen_bord.Height < 10 Then Exit Sub

        Dim canvas As New Bitmap(ritumen_bord.Width, ritumen_bord.Height)

        ' The new bitmap goes into the control before the old one is disposed, so the control
        ' never shows a disposed image. The old Graphics is disposed too because it drew on that
        ' old bitmap.
        Dim oldImage As Image = ritumen_bord.Image
        ritumen_bord.Image = canvas
        If oldImage IsNot Nothing Then oldImage.Dispose()
        If RitumenGraphics IsNot Nothing Then RitumenGraphics.Dispose()
        RitumenGraphics = Graphics.FromImage(ritumen_bord.Image)
        RitumenGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit        '文字に緩やかなエッジ


        ' The origin lands at half the width and four fifths down, shifted by GentenX/GentenY as
        ' fractions of the view. The negative Y scale makes world Y grow upward. For example, 800
        ' px at scaleFactor 0.05 becomes 16000 world units.
        RitumenViewWidth = ritumen_bord.Width
        RitumenViewHeight = ritumen_bord.Height

        '原点設定

        '(原点は底部中央)
        RitumenGraphics.TranslateTransform(CSng(RitumenViewWidth / 2.0# + RitumenViewWidth * ma.mh.GentenX), CSng(RitumenViewHeight * 4 / 5.0# + RitumenViewHeight * ma.mh.GentenY))


        'スケール設定
        RitumenGraphics.ScaleTransform(CSng(ma.mh.scaleFactor), CSng(-ma.mh.scaleFactor))

        '画面表示範囲
        RitumenViewWidth = Int(RitumenViewWidth / ma.mh.scaleFactor)
        RitumenViewHeight = Int(RitumenViewHeight / ma.mh.scaleFactor)

        Dim fnt As Font
        Dim gridPos As Integer
        Dim bottomY As Integer
        Dim sideMargin As Integer
        Dim topMargin As Integer
        Dim topY As Integer
        Dim i As Integer
        Dim fontSize As Integer
        Dim gridPen As Pen
        Dim textX As Single
        Dim textY As Single
        Dim strFormat As StringFormat
        Dim textSize As SizeF
        Dim text As String


        Dim leftX As Integer
        Dim rightX As Integer

        ' These are the visible edges in world units. With RitumenViewWidth 16000 and GentenX 0 they run from
        ' -8000 to 8000.
        leftX = Int(0 - RitumenViewWidth / 2.0# - RitumenViewWidth * ma.mh.GentenX)
        rightX = Int(RitumenViewWidth / 2.0# - RitumenViewWidth * ma.mh.GentenX)

        ' The origin is four fifths down, so four fifths of the height lie above Y=0 and one fifth
        ' below. With 12000 world units and GentenY 0 this gives topY 9600 and bottomY -2400.
        topY = Int(RitumenViewHeight * 4 / 5.0# + RitumenViewHeight * ma.mh.GentenY)
        bottomY = Int(0 - RitumenViewHeight / 5.0# + RitumenViewHeight * ma.mh.GentenY)

        gridPen = New Pen(ColorTranslator.FromOle(RGB(240, 240, 240)))

        '原点に一本線
        If bottomY < 0 And topY > 0 Then
            ' The axis through the origin is drawn only when Y=0 is within the visible height.
            RitumenGraphics.DrawLine(Pens.Orange, leftX, 0, rightX, 0)
        End If

        ' The margins are painted after DrawRitumenDxfData(), so anything it draws outside the frame is covered.
        DrawRitumenDxfData()

        ' Margins are fixed in pixels (30 at the sides and bottom, 20 at the top) and converted to
        ' world units, so they keep their screen size at any zoom. At 0.05 they are 600 and 400.
        sideMargin = Int(30.0# / ma.mh.scaleFactor)
        topMargin = Int(20.0# / ma.mh.scaleFactor)

        RitumenGraphics.FillRectangle(Brushes.White, leftX, topY - topMargin, rightX - leftX, topMargin)

        ' These are the bottom, left and right bands. sideMargin serves as both the side width and
        ' the bottom height.
        RitumenGraphics.FillRectangle(Brushes.White, leftX, bottomY, rightX - leftX, sideMargin)
        RitumenGraphics.FillRectangle(Brushes.White, leftX, bottomY, sideMargin, topY - bottomY)
        RitumenGraphics.FillRectangle(Brushes.White, rightX - sideMargin, bottomY, sideMargin, topY - bottomY)

        gridPen.DashStyle = DashStyle.Solid

        ' The frame runs along the inner edge of the white bands.
        RitumenGraphics.DrawRectangle(Pens.Orange, leftX + sideMargin, bottomY + sideMargin, rightX - leftX - sideMargin * 2, topY - bottomY - sideMargin - topMargin)

        text = ""

        ' Font sizes pass through the world transform, so size times scaleFactor is the screen
        ' size. Above 0.04 the size is cut to hold that at 300*0.04 = 12; for example, 0.08 gives
        ' 150.
        fontSize = 300
        If ma.mh.scaleFactor > 0.04 Then fontSize = CInt(Math.Max(1, Fix(fontSize * 0.04 / ma.mh.scaleFactor)))
        fnt = New Font(ma.ml.Ό(), fontSize, FontStyle.Regular)

        strFormat = New StringFormat

        ' Y is flipped back so text is not mirrored. From here a drawing Y of t lands at world
        ' height -t.
        RitumenGraphics.ScaleTransform(1, -1)

        fontSize = 250
        If ma.mh.scaleFactor > 0.04 Then fontSize = CInt(Math.Max(1, Fix(fontSize * 0.04 / ma.mh.scaleFactor)))
        If fnt IsNot Nothing Then fnt.Dispose()
        fnt = New Font(ma.ml.kty(), fontSize, FontStyle.Regular)

        '孫②高さ文字
        If bottomY + sideMargin < 0 And topY - topMargin > 0 Then
            text = ma.ml.ouh()
            textSize = RitumenGraphics.MeasureString(text, fnt, 3000, strFormat)
            textX = CSng(leftX + sideMargin - Math.Round(textSize.Width))
            textY = -Math.Round(textSize.Height / 2, 0)
            RitumenGraphics.DrawString(text, fnt, Brushes.Red, textX, textY)
        End If

        If Not ma.mh.DXF_HyojiChk Then

            '孫③
            If leftX + sideMargin < 0 And rightX - sideMargin > 0 Then
                ' And binds tighter than Or, so this reads JikuHyoji = 2, or JikuHyoji = 3 with
                ' NanameSinData(NTori, 0) = 4. If neither branch matches, text keeps its earlier
                ' value.
                If (ma.mh.JikuHyoji = 2) Or
                    (ma.mh.JikuHyoji = 3) And
                    (ma.mh.NanameSinData(ma.mh.NTori, 0) = 4) Then
                    text = ma.ml.nrl()
                ElseIf (ma.mh.JikuHyoji = 1) Or
                    (ma.mh.JikuHyoji = 3) And
                    (ma.mh.NanameSinData(ma.mh.NTori, 0) = 3) Then
                    text = ma.ml.nrk()
                End If
                textSize = RitumenGraphics.MeasureString(text, fnt, 3000, strFormat)
                textX = CSng(-Math.Round(textSize.Width / 2, 0))
                textY = CSng(-bottomY - sideMargin + Int(3.0# / ma.mh.scaleFactor))
                RitumenGraphics.DrawString(text, fnt, Brushes.Red, textX, textY)
            End If

            ' Left-margin labels sit at world heights 500, 3300, 6300 and 9300. textY is the
            ' negated height less half the text height.
            text = ma.ml.oui()
            textSize = RitumenGraphics.MeasureString(text, fnt, 3000, strFormat)
            textX = CSng(leftX + sideMargin - Math.Round(textSize.Width))
            textY = CSng(-Math.Round(textSize.Height / 2, 0) - 500)
            RitumenGraphics.DrawString(text, fnt, Brushes.Black, textX, textY)

            ' Kaidate 0 draws ouj at 3300. Kaidate 1 draws ouk at 3300 and ouj at 6300. Other
            ' values add oul at 6300 and move ouj to 9300.
            If ma.mh.Kaidate = 0 Then

                text = ma.ml.ouj()
                textSize = RitumenGraphics.MeasureString(text, fnt, 3000, strFormat)
                textX = CSng(leftX + sideMargin - Math.Round(textSize.Width))
                textY = CSng(-Math.Round(textSize.Height / 2, 0) - 3300)
                RitumenGraphics.DrawString(text, fnt, Brushes.Black, textX, textY)

            Else

                text = ma.ml.ouk()
                textSize = RitumenGraphics.MeasureString(text, fnt, 3000, strFormat)
                textX = CSng(leftX + sideMargin - Math.Round(textSize.Width))
                textY = CSng(-Math.Round(textSize.Height / 2, 0) - 3300)
                RitumenGraphics.DrawString(text, fnt, Brushes.Black, textX, textY)

                If ma.mh.Kaidate = 1 Then

                    text = ma.ml.ouj()
                    textSize = RitumenGraphics.MeasureString(text, fnt, 3000, strFormat)
                    textX = CSng(leftX + sideMargin - Math.Round(textSize.Width))
                    textY = CSng(-Math.Round(textSize.Height / 2, 0) - 6300)
                    RitumenGraphics.DrawString(text, fnt, Brushes.Black, textX, textY)

                Else

                    text = ma.ml.oul()   '２層目床高さ
                    textSize = RitumenGraphics.MeasureString(text, fnt, 3000, strFormat)
                    textX = CSng(leftX + sideMargin - Math.Round(textSize.Width))
                    textY = CSng(-Math.Round(textSize.Height / 2) - 6300)
                    RitumenGraphics.DrawString(text, fnt, Brushes.Black, textX, textY)

                    text = ma.ml.ouj()
                    textSize = RitumenGraphics.MeasureString(text, fnt, 3000, strFormat)
                    textX = CSng(leftX + sideMargin - Math.Round(textSize.Width))
                    textY = CSng(-Math.Round(textSize.Height / 2) - 9300)
                    RitumenGraphics.DrawString(text, fnt, Brushes.Black, textX, textY)
                End If
            End If
        End If


        If ma.mh.DXF_HyojiChk Then

            Dim greenBrush As New SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))

            ' Dividing 14 by scaleFactor keeps the bold text near 14 points on screen at any zoom,
            ' with 1 as the floor.
            fontSize = CInt(Math.Max(1, Int(14.0# / ma.mh.scaleFactor)))
            If fnt IsNot Nothing Then fnt.Dispose()
            fnt = New Font(ma.ml.kty(), fontSize, FontStyle.Bold)

            ' Areas are appended by Kaidate: 0 adds entry 1, 1 adds entries 1 and 2, and other
            ' values add all three. Nothing is added when entry 1 is not positive.
            If ma.mh.JikuHyoji = 1 Then

                text = ma.ml.oum()

                If ma.mh.MitukeMensekiX(1) > 0 Then

                    text = text & ma.ml.oun() & Format(ma.mh.MitukeMensekiX(1), ma.ml.kfa()) & ma.ml.nuy()

                    If ma.mh.Kaidate = 0 Then
                        GoTo L0
                    Else
                        text = text & ma.ml.ouo() & Format(ma.mh.MitukeMensekiX(2), ma.ml.kfa()) & ma.ml.nuy()
                    End If

                    If ma.mh.Kaidate = 1 Then
                        GoTo L0
                    Else
                        text = text & ma.ml.oup() & Format(ma.mh.MitukeMensekiX(3), ma.ml.kfa()) & ma.ml.nuy()
                    End If

                End If

            ElseIf ma.mh.JikuHyoji = 2 Then

                text = ma.ml.ouq()

                If ma.mh.MitukeMensekiY(1) > 0 Then
                    text = text & ma.ml.oun() & Format(ma.mh.MitukeMensekiY(1), ma.ml.kfa()) & ma.ml.nuy()

                    If ma.mh.Kaidate = 0 Then
                        GoTo L1
                    Else
                        text = text & ma.ml.ouo() & Format(ma.mh.MitukeMensekiY(2), ma.ml.kfa()) & ma.ml.nuy()
                    End If

                    If ma.mh.Kaidate = 1 Then
                        GoTo L1
                    Else
                        text = text & ma.ml.oup() & Format(ma.mh.MitukeMensekiY(3), ma.ml.kfa()) & ma.ml.nuy()
                    End If

                End If

            End If

' Both labels mark where the jumps skip the remaining appends to reach the shared drawing code.
L0:
L1:

            textSize = RitumenGraphics.MeasureString(text, fnt, 10000, strFormat)
            ' The text starts 1000 world units right of the frame edge, with its top at world
            ' height -600 because of the flipped axis.
            textX = CSng(leftX + sideMargin + 1000)
            textY = 600
            RitumenGraphics.DrawString(text, fnt, greenBrush, textX, textY)

            ' The Y-up transform is restored and the objects are freed before returning, so no
            ' grid labels are drawn in DXF mode.
            RitumenGraphics.ScaleTransform(1, -1)

            greenBrush.Dispose()
            If fnt IsNot Nothing Then fnt.Dispose()
            gridPen.Dispose()
            strFormat.Dispose()

            Return

        End If

        ' A base size of 200 gives 8 points on screen once scaleFactor passes 0.04.
        fontSize = 200
        If ma.mh.scaleFactor > 0.04 Then fontSize = CInt(Math.Max(1, Fix(fontSize * 0.04 / ma.mh.scaleFactor)))
        If fnt IsNot Nothing Then fnt.Dispose()
        fnt = New Font(ma.ml.kty(), fontSize, FontStyle.Regular)

        '縦芯寸法（上部）
        For i = 1 To 100
            ' Labels step every 2*GRID world units out from X=0; for example, GRID "910" gives
            ' 1820, 3640 and so on. Val reads the string's leading number.
            gridPos = Int(i * Val(ma.mh.GRID) * 2)
            ' The loop stops once both the positive and the negative position lie past the frame.
            ' With an off-centre origin one side runs out first and the loop goes on for the
            ' other, up to 100 steps.
            If 0 - gridPos < leftX + sideMargin And gridPos > rightX - sideMargin Then Exit For
            If gridPos < rightX - sideMargin And gridPos > leftX + sideMargin Then
                text = gridPos
                textSize = RitumenGraphics.MeasureString(text, fnt, 4000, strFormat)
                textX = CSng(gridPos - Math.Round(textSize.Width / 2, 0))
                textY = CSng(0 - bottomY - sideMargin + Int(3.0# / ma.mh.scaleFactor))
                RitumenGraphics.DrawString(text, fnt, Brushes.Black, textX, textY)
            End If

            ' This is the mirror label on the negative side, prefixed with the kfs string.
            If 0 - gridPos > leftX + sideMargin And 0 - gridPos < rightX - sideMargin Then
                text = ma.ml.kfs() & gridPos
                textSize = RitumenGraphics.MeasureString(text, fnt, 4000, strFormat)
                textX = CSng(0 - gridPos - Math.Round(textSize.Width / 2, 0))
                textY = CSng(0 - bottomY - sideMargin + Int(3.0# / ma.mh.scaleFactor))
                RitumenGraphics.DrawString(text, fnt, Brushes.Black, textX, textY)
            End If
        Next

        ' The Graphics returns to the Y-up world transform before the drawing objects are freed.
        RitumenGraphics.ScaleTransform(1, -1)

        If fnt IsNot Nothing Then fnt.Dispose()
        gridPen.Dispose()
        strFormat.Dispose()

    End Sub


End Class
