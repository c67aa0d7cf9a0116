' Draws a dimensioned elevation sheet for one, two or three stacked tiers onto a supplied
' Graphics. Sizes come from the two-dimensional array mh.KakuSunpo and label strings from ml. The
' single routine first prints a title in page units. It then moves the origin near the middle of
' the printable area and switches to a Y-up world of 1/100 page units, where every line, circle
' marker and label is placed. mh.Kaidate decides the tier count: 0 stops after row 0, 1 after row
' 1, and any other value also draws row 2. Each text block flips Y back with a paired
' ScaleTransform(1, -1) so glyphs stand upright, and the closing transforms return gr to its entry
' transform.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads mh.KakuSunpo rows 0 to 2 (columns 0 to 3) only as far as mh.Kaidate requires, so those
    ''' rows must be filled for the tiers drawn. The pen, brush and fonts are created here and
    ''' released before returning. The shared btv field is overwritten with each label in turn.
    ''' </summary>
    Private Sub 立面図描画1(ByVal gr As Drawing.Graphics)
        'ペン作成（黒）
        Dim Pen As New Drawing.Pen(Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myBrush As Drawing.SolidBrush = New Drawing.SolidBrush(Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myFont As Drawing.Font
        Dim myFontSize As Single = 9
        myFont = New Drawing.Font(mh.InsatuFont, myFontSize, Drawing.FontStyle.Regular)
        Dim MojiWidth As Single
        Dim MojiHeight As Single
        Dim strFormat As New System.Drawing.StringFormat
        Dim mojiSize As SizeF
        Dim sankaku() As Point = {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)}
        ' Slots 1 to 4 hold x1, y1, x2, y2 for each DrawLine. For a circle marker, only slots 1
        ' and 2 are used, as its centre.
        Dim zahyo(4) As Single

        myFontSize = 12
        myFont.Dispose()
        ' The title font is rebuilt at 12 from mh.InsatuFont, so the 9-point font made above is
        ' disposed without ever drawing anything.
        myFont = New Drawing.Font(mh.InsatuFont, myFontSize, Drawing.FontStyle.Regular)
        btv = ml.ΜЅ
        ' The title is measured with a 1000-unit layout width, and only its width is used, to
        ' centre it.
        mojiSize = gr.MeasureString(btv, myFont, 1000, strFormat)
        ' Centres the title within 180 page units starting at mh.PLeft; for example, PLeft 10 and
        ' a measured width of 60 give 10 + Round(120 / 2) = 70.
        MojiWidth = CSng(mh.PLeft + Math.Round((180 - mojiSize.Width) / 2, 0))
        MojiHeight = CSng(mh.PTop + 2)
        ' Drawn before any transform, so these coordinates are plain page units. The stock
        ' Brushes.Black is used here rather than myBrush.
        gr.DrawString(btv, myFont, Drawing.Brushes.Black, MojiWidth, MojiHeight)

        '座標変換・拡大
        gr.TranslateTransform(CSng(PrintableWidth / 2 - 20), CSng(PrintableHeight / 2 + 50))
        ' Makes one world unit 1/100 of a page unit and points Y upward: the world point (7000,
        ' 2000) lands 70 right and 20 above the new origin, and negative world y values land below
        ' it.
        gr.ScaleTransform(1 / 100, -1 / 100)

        ' Blocks for 100 ms and then processes pending window messages once, before the figure
        ' itself is drawn.
        System.Threading.Thread.Sleep(100) '減速
        Application.DoEvents()

        '底辺
        Dim teihenRect As New Rectangle
        ' A 200-deep bar just under y 0, spanning x -6000 to 11000 so that it runs past the
        ' leftmost label column (-5000) and the rightmost dimension column (10000).
        teihenRect.X = -6000
        teihenRect.Y = -200
        teihenRect.Width = 17000
        teihenRect.Height = 200
        ' The first brush is disposed before it is replaced, so only one brush is held. The
        ' replacement is the one every later DrawString in world space uses.
        myBrush.Dispose()
        myBrush = New Drawing.SolidBrush(Drawing.Color.Black)
        gr.FillRectangle(myBrush, teihenRect)

        ' Sizes below are in world units, so the 1/100 scale renders 900 as small as a 9-point
        ' font would appear untransformed.
        myFontSize = 900
        myFont.Dispose()
        ' The family is ml.kty when mh.InsatuFont equals ml.Ό and ml.nri otherwise. Every later
        ' font change repeats this same choice.
        If mh.InsatuFont = ml.Ό Then
            myFont = New Drawing.Font(ml.kty, myFontSize, Drawing.FontStyle.Regular)
        Else
            myFont = New Drawing.Font(ml.nri, myFontSize, Drawing.FontStyle.Regular)
        End If

        ' Flips Y back so text is upright. Inside this block positive y points down, so y 1000,
        ' 1400, 1800 and 2200 stack these four strings 400 apart below the baseline bar.
        gr.ScaleTransform(1, -1)

        btv = ml.ΠЄ
        MojiWidth = -2000
        MojiHeight = 1000
        gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)
        btv = ml.ΠЅ
        MojiWidth = -2000
        MojiHeight = 1400
        gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)
        btv = ml.ΠІ
        MojiWidth = -2000
        MojiHeight = 1800
        gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)
        btv = ml.ΠЇ
        MojiWidth = -2000
        MojiHeight = 2200
        gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)
        ' Restores Y-up. Each flip must be paired with another like this, or the final restore at
        ' the end leaves gr mirrored.
        gr.ScaleTransform(1, -1)

        ' The tier outline is drawn at 30 world units, three times the width of the thin reference
        ' lines further down.
        Pen.Width = 30
        '階段室内法ライン
        zahyo(1) = 0
        zahyo(2) = 0
        zahyo(3) = 0
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 1)))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

        '階段室内法-吹き付け
        zahyo(1) = CSng(Int(-mh.KakuSunpo(0, 3)))
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 1)))
        zahyo(3) = CSng(Int(-mh.KakuSunpo(0, 3)))
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

        '階段室内法垂線
        zahyo(1) = CSng(Int(-mh.KakuSunpo(0, 3)))
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 1)))
        zahyo(3) = 0
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 1)))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

        'カマチ位置横断ライン
        If mh.Kaidate = 0 Then
            zahyo(1) = CSng(Int(-mh.KakuSunpo(0, 3)))
            zahyo(2) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)))
            zahyo(3) = 7000
            zahyo(4) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
        Else
            zahyo(1) = CSng(Int(-mh.KakuSunpo(0, 3)))
            zahyo(2) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)))
            zahyo(3) = 1500
            zahyo(4) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
        End If

        '外付外壁上寸ライン
        zahyo(1) = 7000
        zahyo(2) = 0
        zahyo(3) = 7000
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

        '外付外壁下寸ライン
        zahyo(1) = 0
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + 1350))
        zahyo(3) = 7000
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + 1350))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

        '外付外壁中寸破線
        Pen.Width = 20
        Pen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
        zahyo(1) = 0
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0)))
        zahyo(3) = 7000
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0)))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

        '外付外壁10寸縦線
        Pen.Width = 10
        Pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid
        zahyo(1) = -3000
        zahyo(2) = 0
        zahyo(3) = -3000
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
        zahyo(1) = -3000
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 1)))
        zahyo(3) = -2000
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 1)))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
        zahyo(1) = -3000
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)))
        zahyo(3) = -2000
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

        '10寸分節点ライン
        zahyo(1) = CSng(Int(-mh.KakuSunpo(0, 3)))
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2) + 500))
        zahyo(3) = CSng(Int(-mh.KakuSunpo(0, 3)))
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2) + 1500))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

        '１０寸分節点下寸ライン
        zahyo(1) = 0
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2) + 500))
        zahyo(3) = 0
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2) + 1500))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

        '10寸分節点下寸ライン
        zahyo(1) = CSng(Int(-mh.KakuSunpo(0, 3)))
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2) + 1500))
        zahyo(3) = 0
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2) + 1500))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

        '外付外壁芯及び胴差上下端ライン
        zahyo(1) = 10000
        zahyo(2) = 0
        zahyo(3) = 10000
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0)))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
        zahyo(1) = 9000
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0)))
        zahyo(3) = 9000
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + 1350))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
        zahyo(1) = 7500
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0)))
        zahyo(3) = 10000
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0)))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
        zahyo(1) = 7500
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + 1350))
        zahyo(3) = 9000
        zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + 1350))
        gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

        '柱芯
        zahyo(1) = -3000
        zahyo(2) = 0
        gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
        zahyo(1) = -3000
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 1)))
        gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
        zahyo(1) = -3000
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)))
        gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
        zahyo(1) = CSng(Int(-mh.KakuSunpo(0, 3)))
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2) + 1500))
        gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
        zahyo(1) = 0
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2) + 1500))
        gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
        zahyo(1) = 10000
        zahyo(2) = 0
        gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
        zahyo(1) = 10000
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0)))
        gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
        zahyo(1) = 9000
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0)))
        gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
        zahyo(1) = 9000
        zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + 1350))
        gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)

        '文字
        myFontSize = 1000
        myFont.Dispose()
        If mh.InsatuFont = ml.Ό Then
            myFont = New Drawing.Font(ml.kty, myFontSize, Drawing.FontStyle.Regular)
        Else
            myFont = New Drawing.Font(ml.nri, myFontSize, Drawing.FontStyle.Regular)
        End If
        ' Flips Y again for text. A world height h is now written as -h, and a string grows
        ' downward (toward lower heights) from its top-left point.
        gr.ScaleTransform(1, -1)

        btv = ml.ΠЈ
        mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
        ' Centred on x 3500, the middle of the 0 to 7000 lines. Its top sits at -(KakuSunpo(0,0) +
        ' 1400) - height, so its bottom is 50 above the line at KakuSunpo(0,0) + 1350; with
        ' KakuSunpo(0,0) 2500 and height 1000, the text spans heights 3900 to 4900.
        MojiWidth = CSng(3500 - Math.Round(mojiSize.Width / 2, 0))
        MojiHeight = CSng(-Int(mh.KakuSunpo(0, 0) + 1350 + 50) - Math.Round(mojiSize.Height, 0))
        gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

        btv = ml.rrh
        mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
        MojiWidth = 7500
        ' Placed at x 7500 with its bottom 50 above the baseline.
        MojiHeight = CSng(-50 - Math.Round(mojiSize.Height, 0))
        gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

        ' The label and dimension font at 600 world units is used for the rest of this tier.
        myFontSize = 600
        myFont.Dispose()
        If mh.InsatuFont = ml.Ό Then
            myFont = New Drawing.Font(ml.kty, myFontSize, Drawing.FontStyle.Regular)
        Else
            myFont = New Drawing.Font(ml.nri, myFontSize, Drawing.FontStyle.Regular)
        End If

        btv = ml.oui
        mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
        MojiWidth = 7500
        ' Bottom 50 above the dashed line at KakuSunpo(0,0).
        MojiHeight = CSng(-Int(mh.KakuSunpo(0, 0) + 50) - Math.Round(mojiSize.Height, 0))
        gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

        btv = ml.rqr
        mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
        ' Right edge at 8950, 50 left of the x 9000 line, and centred in the 1350 band. With
        ' KakuSunpo(0,0) 2500 and height 600, the top is -2500 - 975 = -3475, so the text spans
        ' heights 2875 to 3475 around 3175 = 2500 + 675.
        MojiWidth = CSng(8950 - Math.Round(mojiSize.Width, 0))
        MojiHeight = CSng(-Int(mh.KakuSunpo(0, 0)) - Math.Round((1350 + mojiSize.Height) / 2, 0))
        gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

        ' The number is stored in btv and measured and drawn as text. It is right-aligned at 9950
        ' and centred on the 0 to KakuSunpo(0,0) span of the x 10000 line.
        btv = mh.KakuSunpo(0, 0)
        mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
        MojiWidth = CSng(9950 - Math.Round(mojiSize.Width, 0))
        MojiHeight = CSng(-Int((mh.KakuSunpo(0, 0) + mojiSize.Height) / 2))
        gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

        btv = mh.KakuSunpo(0, 1)
        mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
        ' Right edge 50 left of the x -3000 reference column.
        MojiWidth = CSng(-3050 - Math.Round(mojiSize.Width, 0))
        ' Vertical centring on 0 to KakuSunpo(0,1): with 2000 and height 300, the top is
        ' -Int(1150) = -1150, so the text spans heights 850 to 1150 around 1000.
        MojiHeight = CSng(-Int((mh.KakuSunpo(0, 1) + mojiSize.Height) / 2))
        gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

        btv = mh.KakuSunpo(0, 2)
        mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
        MojiWidth = CSng(-3050 - Math.Round(mojiSize.Width, 0))
        ' Centred on the segment from KakuSunpo(0,1) to KakuSunpo(0,1) + KakuSunpo(0,2).
        MojiHeight = CSng(-Int(mh.KakuSunpo(0, 1) + (mh.KakuSunpo(0, 2) + mojiSize.Height) / 2))
        gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

        btv = mh.KakuSunpo(0, 3)
        mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
        ' The left edge Int((-KakuSunpo(0,3) - width) / 2) puts the text's centre over the middle
        ' of the bracket from -KakuSunpo(0,3) to 0.
        MojiWidth = CSng(Int((-mh.KakuSunpo(0, 3) - mojiSize.Width) / 2))
        ' The bottom lands 50 above the bracket's top line, which is at tier 0's top + 1500.
        MojiHeight = CSng(-Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2) + mojiSize.Height + 1550))
        gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

        '座標変換・拡大
        gr.ScaleTransform(1, -1)

        ' Value 0 ends the drawing after tier 0. Any other value adds tier 1, whose inner line is
        ' shifted to x 1500.
        If mh.Kaidate = 0 Then

        Else
            'カマチ位置横断面寸法
            Pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid

            '階段室内法ライン
            Pen.Width = 30
            ' Tier 1 keeps measuring its left-side heights from the baseline (KakuSunpo(1,1),
            ' KakuSunpo(1,2)). Its right-side heights stack on tier 0's, as KakuSunpo(0,0) +
            ' KakuSunpo(1,0).
            zahyo(1) = 1500
            zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + 1350))
            zahyo(3) = 1500
            zahyo(4) = CSng(Int(mh.KakuSunpo(1, 1)))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

            '階段室内法-吹き付け
            zahyo(1) = CSng(Int(1500 - mh.KakuSunpo(1, 3)))
            zahyo(2) = CSng(Int(mh.KakuSunpo(1, 1)))
            zahyo(3) = CSng(Int(1500 - mh.KakuSunpo(1, 3)))
            zahyo(4) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

            '階段室内法垂線
            zahyo(1) = CSng(Int(1500 - mh.KakuSunpo(1, 3)))
            zahyo(2) = CSng(Int(mh.KakuSunpo(1, 1)))
            zahyo(3) = 1500
            zahyo(4) = CSng(Int(mh.KakuSunpo(1, 1)))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

            'カマチ位置横断ライン
            If mh.Kaidate = 1 Then
                zahyo(1) = CSng(Int(1500 - mh.KakuSunpo(1, 3)))
                zahyo(2) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)))
                zahyo(3) = 7000
                zahyo(4) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
            Else
                zahyo(1) = CSng(Int(1500 - mh.KakuSunpo(1, 3)))
                zahyo(2) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)))
                zahyo(3) = 3000
                zahyo(4) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
            End If

            '外付外壁上寸ライン
            zahyo(1) = 7000
            zahyo(2) = CSng(Int(mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)))
            zahyo(3) = 7000
            zahyo(4) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

            '外付外壁下寸ライン
            zahyo(1) = 1500
            zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + 1350))
            zahyo(3) = 7000
            zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + 1350))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

            '外付外壁中寸破線
            Pen.Width = 20
            Pen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
            zahyo(1) = 1500
            zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0)))
            zahyo(3) = 7000
            zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0)))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

            '外付外壁寸縦線
            zahyo(1) = 1500
            zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0)))
            zahyo(3) = 1500
            zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + 1350))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

            '外付外壁10寸縦線
            Pen.Width = 10
            Pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid
            ' Tier 1's reference column moves to x -4000, one step left of tier 0's. Its values
            ' are right-aligned at -4050, so the two tiers' labels sit in separate columns.
            zahyo(1) = -4000
            zahyo(2) = 0
            zahyo(3) = -4000
            zahyo(4) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
            zahyo(1) = -4000
            zahyo(2) = CSng(Int(mh.KakuSunpo(1, 1)))
            zahyo(3) = -2000
            zahyo(4) = CSng(Int(mh.KakuSunpo(1, 1)))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
            zahyo(1) = -4000
            zahyo(2) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)))
            zahyo(3) = -2000
            zahyo(4) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

            '10寸分節点ライン
            zahyo(1) = CSng(Int(1500 - mh.KakuSunpo(1, 3)))
            zahyo(2) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2) + 500))
            zahyo(3) = CSng(Int(1500 - mh.KakuSunpo(1, 3)))
            zahyo(4) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2) + 1500))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

            '１０寸分節点下寸ライン
            zahyo(1) = 1500
            zahyo(2) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2) + 500))
            zahyo(3) = 1500
            zahyo(4) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2) + 1500))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

            '10寸分節点下寸ライン
            zahyo(1) = CSng(Int(1500 - mh.KakuSunpo(1, 3)))
            zahyo(2) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2) + 1500))
            zahyo(3) = 1500
            zahyo(4) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2) + 1500))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

            '外付外壁芯及び胴差上下端ライン
            zahyo(1) = 10000
            zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0)))
            zahyo(3) = 10000
            zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0)))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
            zahyo(1) = 9000
            zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0)))
            zahyo(3) = 9000
            zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + 1350))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
            zahyo(1) = 7500
            zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0)))
            zahyo(3) = 10000
            zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0)))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
            zahyo(1) = 7500
            zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + 1350))
            zahyo(3) = 9000
            zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + 1350))
            gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

            '柱芯
            zahyo(1) = -4000
            zahyo(2) = 0
            gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
            zahyo(1) = -4000
            zahyo(2) = CSng(Int(mh.KakuSunpo(1, 1)))
            gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
            zahyo(1) = -4000
            zahyo(2) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)))
            gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
            zahyo(1) = CSng(Int(1500 - mh.KakuSunpo(1, 3)))
            zahyo(2) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2) + 1500))
            gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
            zahyo(1) = 1500
            zahyo(2) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2) + 1500))
            gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
            zahyo(1) = 10000
            zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0)))
            gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
            zahyo(1) = 9000
            zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0)))
            gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
            zahyo(1) = 9000
            zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + 1350))
            gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)

            '文字
            myFontSize = 1000
            myFont.Dispose()
            If mh.InsatuFont = ml.Ό Then
                myFont = New Drawing.Font(ml.kty, myFontSize, Drawing.FontStyle.Regular)
            Else
                myFont = New Drawing.Font(ml.nri, myFontSize, Drawing.FontStyle.Regular)
            End If
            ' Text flip for tier 1; it is paired with the flip that follows the tier's labels.
            gr.ScaleTransform(1, -1)

            btv = ml.ΠЉ
            mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
            ' Heading centred on x 4000, with its bottom 50 above tier 1's upper band line.
            MojiWidth = CSng(4000 - Math.Round(mojiSize.Width / 2, 0))
            MojiHeight = CSng(-Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + 1350 + 50) - Math.Round(mojiSize.Height, 0))
            gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

            myFontSize = 600
            myFont.Dispose()
            If mh.InsatuFont = ml.Ό Then
                myFont = New Drawing.Font(ml.kty, myFontSize, Drawing.FontStyle.Regular)
            Else
                myFont = New Drawing.Font(ml.nri, myFontSize, Drawing.FontStyle.Regular)
            End If

            btv = ml.ouk
            mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
            MojiWidth = 7500
            MojiHeight = CSng(-Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + 50) - Math.Round(mojiSize.Height, 0))
            gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

            btv = ml.rqr
            mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
            MojiWidth = CSng(8950 - Math.Round(mojiSize.Width, 0))
            ' Right edge at 8950 and centred in tier 1's 1350 band above the stacked height.
            MojiHeight = CSng(-Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0)) - Math.Round((1350 + mojiSize.Height) / 2, 0))
            gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

            btv = mh.KakuSunpo(1, 0)
            mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
            MojiWidth = CSng(9950 - Math.Round(mojiSize.Width, 0))
            ' Centred on the x 10000 segment between KakuSunpo(0,0) and KakuSunpo(0,0) +
            ' KakuSunpo(1,0).
            MojiHeight = CSng(-Int(mh.KakuSunpo(0, 0) + (mh.KakuSunpo(1, 0) + mojiSize.Height) / 2))
            gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

            btv = mh.KakuSunpo(1, 1)
            mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
            MojiWidth = CSng(-4050 - Math.Round(mojiSize.Width, 0))
            MojiHeight = CSng(-Int((mh.KakuSunpo(1, 1) + mojiSize.Height) / 2))
            gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

            btv = mh.KakuSunpo(1, 2)
            mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
            MojiWidth = CSng(-4050 - Math.Round(mojiSize.Width, 0))
            MojiHeight = CSng(-Int(mh.KakuSunpo(1, 1) + (mh.KakuSunpo(1, 2) + mojiSize.Height) / 2))
            gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

            btv = mh.KakuSunpo(1, 3)
            mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
            ' Centred over tier 1's bracket, which runs from 1500 - KakuSunpo(1,3) to 1500.
            MojiWidth = CSng(1500 + Int((-mh.KakuSunpo(1, 3) - mojiSize.Width) / 2))
            MojiHeight = CSng(-Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2) + mojiSize.Height + 1550))
            gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

            '座標変換・拡大
            gr.ScaleTransform(1, -1)

            ' Value 1 stops after tier 1. Any other nonzero value adds tier 2, shifted right again
            ' to x 3000, with its reference column at x -5000.
            If mh.Kaidate = 1 Then

            Else
                'カマチ位置横断面寸法
                Pen.Width = 30
                Pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid

                '階段室内法ライン
                zahyo(1) = 3000
                ' Tier 2's right-side heights stack all three rows' column 0 values; its left-side
                ' heights again start from the baseline.
                zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0) + 1350))
                zahyo(3) = 3000
                zahyo(4) = CSng(Int(mh.KakuSunpo(2, 1)))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

                '階段室内法-吹き付け
                zahyo(1) = CSng(Int(3000 - mh.KakuSunpo(2, 3)))
                zahyo(2) = CSng(Int(mh.KakuSunpo(2, 1)))
                zahyo(3) = CSng(Int(3000 - mh.KakuSunpo(2, 3)))
                zahyo(4) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2)))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

                '階段室内法垂線
                zahyo(1) = CSng(Int(3000 - mh.KakuSunpo(2, 3)))
                zahyo(2) = CSng(Int(mh.KakuSunpo(2, 1)))
                zahyo(3) = 3000
                zahyo(4) = CSng(Int(mh.KakuSunpo(2, 1)))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

                'カマチ位置横断ライン
                zahyo(1) = CSng(Int(3000 - mh.KakuSunpo(2, 3)))
                zahyo(2) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2)))
                zahyo(3) = 7000
                zahyo(4) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2)))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

                '外付外壁上寸ライン
                zahyo(1) = 7000
                ' Continues the x 7000 outer line from tier 1's top to tier 2's top.
                zahyo(2) = CSng(Int(mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)))
                zahyo(3) = 7000
                zahyo(4) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2)))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

                '外付外壁下寸ライン
                zahyo(1) = 3000
                zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0) + 1350))
                zahyo(3) = 7000
                zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0) + 1350))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

                '外付外壁中寸破線
                Pen.Width = 20
                Pen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
                zahyo(1) = 3000
                zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0)))
                zahyo(3) = 7000
                zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0)))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

                '外付外壁寸縦線
                zahyo(1) = 3000
                zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0)))
                zahyo(3) = 3000
                zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0) + 1350))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

                '外付外壁10寸縦線
                Pen.Width = 10
                Pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid
                zahyo(1) = -5000
                zahyo(2) = 0
                zahyo(3) = -5000
                zahyo(4) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2)))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
                zahyo(1) = -5000
                zahyo(2) = CSng(Int(mh.KakuSunpo(2, 1)))
                zahyo(3) = -2000
                zahyo(4) = CSng(Int(mh.KakuSunpo(2, 1)))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
                zahyo(1) = -5000
                zahyo(2) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2)))
                zahyo(3) = -2000
                zahyo(4) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2)))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

                '10寸分節点ライン
                zahyo(1) = CSng(Int(3000 - mh.KakuSunpo(2, 3)))
                zahyo(2) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2) + 500))
                zahyo(3) = CSng(Int(3000 - mh.KakuSunpo(2, 3)))
                zahyo(4) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2) + 1500))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

                '１０寸分節点下寸ライン
                zahyo(1) = 3000
                zahyo(2) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2) + 500))
                zahyo(3) = 3000
                zahyo(4) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2) + 1500))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

                '10寸分節点下寸ライン
                zahyo(1) = CSng(Int(3000 - mh.KakuSunpo(2, 3)))
                zahyo(2) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2) + 1500))
                zahyo(3) = 3000
                zahyo(4) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2) + 1500))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

                '外付外壁芯及び胴差上下端ライン
                zahyo(1) = 10000
                ' Extends the x 10000 column through tier 2's stacked segment.
                zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0)))
                zahyo(3) = 10000
                zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0)))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
                zahyo(1) = 9000
                zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0)))
                zahyo(3) = 9000
                zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0) + 1350))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
                zahyo(1) = 7500
                zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0)))
                zahyo(3) = 10000
                zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0)))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))
                zahyo(1) = 7500
                zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0) + 1350))
                zahyo(3) = 9000
                zahyo(4) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0) + 1350))
                gr.DrawLine(Pen, zahyo(1), zahyo(2), zahyo(3), zahyo(4))

                '柱芯
                zahyo(1) = -5000
                zahyo(2) = 0
                gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
                zahyo(1) = -5000
                zahyo(2) = CSng(Int(mh.KakuSunpo(2, 1)))
                gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
                zahyo(1) = -5000
                zahyo(2) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2)))
                gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
                zahyo(1) = CSng(Int(3000 - mh.KakuSunpo(2, 3)))
                zahyo(2) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2) + 1500))
                gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
                zahyo(1) = 3000
                zahyo(2) = CSng(Int(mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2) + 1500))
                gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
                zahyo(1) = 10000
                zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0)))
                gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
                zahyo(1) = 9000
                zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0)))
                gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)
                zahyo(1) = 9000
                zahyo(2) = CSng(Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0) + 1350))
                gr.DrawEllipse(Pen, zahyo(1) - 50, zahyo(2) - 50, 100, 100)

                '文字
                myFontSize = 1000
                myFont.Dispose()
                If mh.InsatuFont = ml.Ό Then
                    myFont = New Drawing.Font(ml.kty, myFontSize, Drawing.FontStyle.Regular)
                Else
                    myFont = New Drawing.Font(ml.nri, myFontSize, Drawing.FontStyle.Regular)
                End If
                ' Text flip for tier 2, paired with the flip after its labels.
                gr.ScaleTransform(1, -1)

                btv = ml.ΠЊ
                mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
                ' Heading centred on x 5000, the middle of tier 2's 3000 to 7000 lines.
                MojiWidth = CSng(5000 - Math.Round(mojiSize.Width / 2, 0))
                MojiHeight = CSng(-Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0) + 1350 + 50) - Math.Round(mojiSize.Height, 0))
                gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

                myFontSize = 600
                myFont.Dispose()
                If mh.InsatuFont = ml.Ό Then
                    myFont = New Drawing.Font(ml.kty, myFontSize, Drawing.FontStyle.Regular)
                Else
                    myFont = New Drawing.Font(ml.nri, myFontSize, Drawing.FontStyle.Regular)
                End If

                btv = ml.oul
                mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
                MojiWidth = 7500
                MojiHeight = CSng(-Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0) + 50) - Math.Round(mojiSize.Height, 0))
                gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

                btv = ml.rqr
                mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
                MojiWidth = CSng(8950 - Math.Round(mojiSize.Width, 0))
                MojiHeight = CSng(-Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + mh.KakuSunpo(2, 0)) - Math.Round((1350 + mojiSize.Height) / 2, 0))
                gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

                btv = mh.KakuSunpo(2, 0)
                mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
                MojiWidth = CSng(9950 - Math.Round(mojiSize.Width, 0))
                ' Centred on the x 10000 segment that belongs to KakuSunpo(2,0).
                MojiHeight = CSng(-Int(mh.KakuSunpo(0, 0) + mh.KakuSunpo(1, 0) + (mh.KakuSunpo(2, 0) + mojiSize.Height) / 2))
                gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

                btv = mh.KakuSunpo(2, 1)
                mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
                MojiWidth = CSng(-5050 - Math.Round(mojiSize.Width, 0))
                MojiHeight = CSng(-Int((mh.KakuSunpo(2, 1) + mojiSize.Height) / 2))
                gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

                btv = mh.KakuSunpo(2, 2)
                mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
                MojiWidth = CSng(-5050 - Math.Round(mojiSize.Width, 0))
                MojiHeight = CSng(-Int(mh.KakuSunpo(2, 1) + (mh.KakuSunpo(2, 2) + mojiSize.Height) / 2))
                gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

                btv = mh.KakuSunpo(2, 3)
                mojiSize = gr.MeasureString(btv, myFont, 2000, strFormat)
                MojiWidth = CSng(3000 + Int((-mh.KakuSunpo(2, 3) - mojiSize.Width) / 2))
                ' The extra parentheses do not change the sum, so this places the label the same
                ' way as tiers 0 and 1: bottom 50 above the bracket top.
                MojiHeight = CSng(-Int(mh.KakuSunpo(2, 1) + (mh.KakuSunpo(2, 2) + mojiSize.Height) + 1550))
                gr.DrawString(btv, myFont, myBrush, MojiWidth, MojiHeight)

                '座標変換・拡大
                gr.ScaleTransform(1, -1)

            End If
        End If
        '座標変換・拡大
        gr.ScaleTransform(100, -100)
        gr.TranslateTransform(-PrintableWidth / 2 + 20, -PrintableHeight / 2 - 50)

        ' The pen, the brush and the last font built on any branch are released here. Every
        ' earlier font was disposed at the moment it was replaced.
        Pen.Dispose()
        myBrush.Dispose()
        myFont.Dispose()

        ' The same 100 ms pause and single message pump as before the figure, now after it is
        ' finished.
        System.Threading.Thread.Sleep(100) '減速
        Application.DoEvents()
    End Sub
End Class
