' Draws, onto the shared gCad surface, the axis-grid view for the diagonal line selected by NTori:
' outline rectangles for each axis band, then a header and a name label above each matching axis.
' NanameSinData(NTori, 0) picks the direction. A value of 3 uses the XWidth arrays and SinData
' rows whose column 0 is 1. A value of 4 uses the YWidth arrays and rows whose column 0 is 2.
' Kaidate decides whether the second span is merged into the middle band and also drawn as an
' outer band, and each text draw is wrapped in a pair of Y flips so the transform ends as it
' began.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.CompilerServices
Imports ma

Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Graphics target for every rectangle and string in this routine; its transform is flipped and
    ''' restored around each label, so other code drawing through it sees the same transform before
    ''' and after the call.
    ''' </summary>
    Private gCad As Graphics

    ''' <summary>
    ''' Expects gCad, NTori, SinCount, SinData and the width arrays to be ready before the call.
    ''' Besides drawing, it rewrites RitumenViewWidth from sub_bord and sets JikumeiHoko and
    ''' JikumeiSuji when a name is converted through JikumeiHenko.
    ''' </summary>
    Private Sub DrawJikugumiNanameLine()

        Dim aka_p As New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
        Dim h_font As Font
        Dim h_size As Integer
        Dim myBrush As SolidBrush
        Dim k, t As Integer
        Dim koko As Rectangle
        Dim x, y As Single
        Dim drawFormat As New StringFormat
        Dim stringSize As SizeF
        Dim jikuW As String

        If NanameSinData(NTori, 0) = 3 Then

            ' A span whose two ends are equal is treated as absent, so no band is drawn for this
            ' direction at all.
            If XWidth1(0) <> XWidth1(1) Then

                ' The rectangle extends 50 units past each end of the span: for XWidth1 =
                ' 1000..4000, X is 950 and the width argument is 4050 - 950 = 3100.
                koko.X = Fix(XWidth1(0) - 50)
                koko.Y = 400
                ' The width comes from a late-bound call on System.Math, with the member name
                ' supplied by Ґ() and the padded span as its one argument. The result is then
                ' truncated toward zero with Fix.
                koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {XWidth1(1) + 50 - (XWidth1(0) - 50)}, Nothing, Nothing, Nothing))
                koko.Height = 100
                gCad.DrawRectangle(aka_p, koko)

                ' With Kaidate 0 the middle band at Y 3000 covers only the first span, and no
                ' outer band is drawn later.
                If Kaidate = 0 Then
                    koko.X = Fix(XWidth1(0) - 50)
                    koko.Y = 3000
                    koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {XWidth1(1) + 50 - (XWidth1(0) - 50)}, Nothing, Nothing, Nothing))
                    koko.Height = 300
                    gCad.DrawRectangle(aka_p, koko)
                Else
                    If XWidth2(0) <> XWidth2(1) Then

                        ' The four branches take the union of the two spans, with SakuzuGosa as
                        ' tolerance: the left edge comes from whichever span starts first and the
                        ' right edge from whichever ends last. For XWidth1 = 1000..4000, XWidth2 =
                        ' 500..3000 and tolerance 1, the second branch matches and gives X 450
                        ' with width argument 3600. If no branch matches, no middle band is drawn.
                        If XWidth1(0) < XWidth2(0) + SakuzuGosa And XWidth1(1) > XWidth2(1) - SakuzuGosa Then

                            koko.X = Fix(XWidth1(0) - 50)
                            koko.Y = 3000
                            koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {XWidth1(1) + 50 - (XWidth1(0) - 50)}, Nothing, Nothing, Nothing))
                            koko.Height = 300
                            gCad.DrawRectangle(aka_p, koko)

                        ElseIf XWidth2(0) < XWidth1(0) + SakuzuGosa And XWidth1(1) > XWidth2(1) - SakuzuGosa Then
                            koko.X = Fix(XWidth2(0) - 50)
                            koko.Y = 3000
                            koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {XWidth1(1) + 50 - (XWidth2(0) - 50)}, Nothing, Nothing, Nothing))
                            koko.Height = 300
                            gCad.DrawRectangle(aka_p, koko)

                        ElseIf XWidth1(0) < XWidth2(0) + SakuzuGosa And XWidth2(1) > XWidth1(1) - SakuzuGosa Then
                            koko.X = Fix(XWidth1(0) - 50)
                            koko.Y = 3000
                            koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {XWidth2(1) + 50 - (XWidth1(0) - 50)}, Nothing, Nothing, Nothing))
                            koko.Height = 300
                            gCad.DrawRectangle(aka_p, koko)

                        ElseIf XWidth2(0) < XWidth1(0) + SakuzuGosa And XWidth2(1) > XWidth1(1) - SakuzuGosa Then
                            koko.X = Fix(XWidth2(0) - 50)
                            koko.Y = 3000
                            koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {XWidth2(1) + 50 - (XWidth2(0) - 50)}, Nothing, Nothing, Nothing))
                            koko.Height = 300
                            gCad.DrawRectangle(aka_p, koko)
                        End If
                    Else
                        ' When the second span is absent, the middle band falls back to the first
                        ' span alone.
                        koko.X = Fix(XWidth1(0) - 50)
                        koko.Y = 3000
                        koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {XWidth1(1) + 50 - (XWidth1(0) - 50)}, Nothing, Nothing, Nothing))
                        koko.Height = 300
                        gCad.DrawRectangle(aka_p, koko)
                    End If

                End If
            End If

        ElseIf NanameSinData(NTori, 0) = 4 Then

            ' Same band logic as the X branch, applied to the YWidth arrays.
            If YWidth1(0) <> YWidth1(1) Then
                koko.X = Fix(YWidth1(0) - 50)
                koko.Y = 400
                koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {YWidth1(1) + 50 - (YWidth1(0) - 50)}, Nothing, Nothing, Nothing))
                koko.Height = 100
                gCad.DrawRectangle(aka_p, koko)

                If Kaidate = 0 Then
                    koko.X = Fix(YWidth1(0) - 50)
                    koko.Y = 3000
                    koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {YWidth1(1) + 50 - (YWidth1(0) - 50)}, Nothing, Nothing, Nothing))
                    koko.Height = 300
                    gCad.DrawRectangle(aka_p, koko)
                Else

                    If YWidth2(0) <> YWidth2(1) Then

                        ' Same four-way union of YWidth1 and YWidth2 as in the X branch, with the
                        ' same tolerance rule.
                        If YWidth1(0) < YWidth2(0) + SakuzuGosa And YWidth1(1) > YWidth2(1) - SakuzuGosa Then

                            koko.X = Fix(YWidth1(0) - 50)
                            koko.Y = 3000
                            koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {YWidth1(1) + 50 - (YWidth1(0) - 50)}, Nothing, Nothing, Nothing))
                            koko.Height = 300
                            gCad.DrawRectangle(aka_p, koko)

                        ElseIf YWidth2(0) < YWidth1(0) + SakuzuGosa And YWidth1(1) > YWidth2(1) - SakuzuGosa Then
                            koko.X = Fix(YWidth2(0) - 50)
                            koko.Y = 3000
                            koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {YWidth1(1) + 50 - (YWidth2(0) - 50)}, Nothing, Nothing, Nothing))
                            koko.Height = 300
                            gCad.DrawRectangle(aka_p, koko)

                        ElseIf YWidth1(0) < YWidth2(0) + SakuzuGosa And YWidth2(1) > YWidth1(1) - SakuzuGosa Then
                            koko.X = Fix(YWidth1(0) - 50)
                            koko.Y = 3000
                            koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {YWidth2(1) + 50 - (YWidth1(0) - 50)}, Nothing, Nothing, Nothing))
                            koko.Height = 300
                            gCad.DrawRectangle(aka_p, koko)

                        ElseIf YWidth2(0) < YWidth1(0) + SakuzuGosa And YWidth2(1) > YWidth1(1) - SakuzuGosa Then
                            koko.X = Fix(YWidth2(0) - 50)
                            koko.Y = 3000
                            koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {YWidth2(1) + 50 - (YWidth2(0) - 50)}, Nothing, Nothing, Nothing))
                            koko.Height = 300
                            gCad.DrawRectangle(aka_p, koko)
                        End If
                    Else
                        koko.X = Fix(YWidth1(0) - 50)
                        koko.Y = 3000
                        koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {YWidth1(1) + 50 - (YWidth1(0) - 50)}, Nothing, Nothing, Nothing))
                        koko.Height = 300
                        gCad.DrawRectangle(aka_p, koko)
                    End If

                End If
            End If

        End If

        ' The outer band at Y 6000 exists only when Kaidate is non-zero, and it uses the second
        ' span on its own.
        If Kaidate = 0 Then

        Else
            '軸名表示（屋外側)

            If NanameSinData(NTori, 0) = 3 Then

                If XWidth2(0) <> XWidth2(1) Then

                    koko.X = Fix(XWidth2(0) - 50)
                    koko.Y = 6000
                    koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {XWidth2(1) + 50 - (XWidth2(0) - 50)}, Nothing, Nothing, Nothing))
                    koko.Height = 300
                    gCad.DrawRectangle(aka_p, koko)

                End If

            ElseIf NanameSinData(NTori, 0) = 4 Then

                If YWidth2(0) <> YWidth2(1) Then

                    koko.X = Fix(YWidth2(0) - 50)
                    koko.Y = 6000
                    koko.Width = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), Ґ(), New Object() {YWidth2(1) + 50 - (YWidth2(0) - 50)}, Nothing, Nothing, Nothing))
                    koko.Height = 300
                    gCad.DrawRectangle(aka_p, koko)

                End If

            End If

        End If

        jikuW = ""

        ' The font size is divided by scaleFactor so text keeps a steady on-screen size; with
        ' scaleFactor 0.5 the header size is 24. The value is stored as an Integer.
        h_size = 12 / scaleFactor
        h_font = New Font(kty(), h_size, FontStyle.Bold)   'テ゛ータ』表示のフォント
        drawFormat = New StringFormat
        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))

        ' k is the left edge of the visible board in drawing units. With RitumenViewWidth 1000 and GentenX 0, k
        ' is -500.
        RitumenViewWidth = Int(sub_bord.Width / scaleFactor)
        ' t is the matching right edge. With RitumenViewWidth 1000 and GentenX 0.1, k is Int(-600)
        ' = -600 and t is Int(400) = 400.
        k = Int(-RitumenViewWidth / 2 - RitumenViewWidth * GentenX)
        t = Int(RitumenViewWidth / 2 - RitumenViewWidth * GentenX)

        Const wFlipY As Integer = -1            'ミラーした文字反転

        ' The first flip mirrors Y so the header draws upright; the flip at the end of the header
        ' restores it. Every flip needs its partner, or later drawing stays mirrored.
        gCad.ScaleTransform(1, wFlipY)

        'ｼﾞｸ名表示 上の辺のみ　外側

        jikuW = mzo() & NTori & ς()

        stringSize = gCad.MeasureString(jikuW, h_font, 5000, drawFormat)

        ' The header sits 30 screen units in from the left edge k. With scaleFactor 0.1 and k =
        ' -500, x is -200 and y is 30.
        x = k + (30 / scaleFactor)
        y = 3 / scaleFactor

        gCad.DrawString(jikuW, h_font, myBrush, x, y)

        gCad.ScaleTransform(1, wFlipY)   'ミラーした文字反転

        ' Per-axis labels use a smaller 10-unit font, scaled the same way as the header.
        h_size = 10 / scaleFactor
        h_font = New Font(kty(), h_size, FontStyle.Bold)   'テ゛ータ』表示のフォント

        ' Only rows of the matching kind are labelled: kind 1 for direction 3 here, kind 2 for
        ' direction 4 below.
        If NanameSinData(NTori, 0) = 3 Then

            For i = 1 To SinCount

                If SinData(i, 0) = 1 Then

                    ' The label source is chosen in priority order: the custom name in column 18
                    ' if that menu item is checked, otherwise the prefixed default, otherwise the
                    ' XJikumei setting.
                    If 任意軸名ToolStripMenuItem.Checked = True Then

                        ' A column 18 value equal to kfb() yields an empty label instead of that
                        ' value.
                        If SinData(i, 18) = kfb() Then
                            jikuW = ""
                        Else
                            jikuW = CStr(SinData(i, 18))
                        End If

                    ElseIf デフォルトToolStripMenuItem.Checked = True Then

                        jikuW = kjh() & SinData(i, 9)

                    Else

                        If XJikumei = 0 Then

                            jikuW = kjh() & SinData(i, 9)

                        ElseIf XJikumei = 3 Then

                            jikuW = SinData(i, 9)

                        Else

                            ' JikumeiHoko and JikumeiSuji must be set before JikumeiHenko runs,
                            ' and JikuNameHen is read only after it returns; 1 selects this
                            ' direction and 2 is used in the Y loop.
                            JikumeiHoko = 1
                            JikumeiSuji = SinData(i, 9)
                            JikumeiHenko()
                            jikuW = JikuNameHen

                        End If
                    End If

                    ' The brush changes only for kinds 9 and 2 in column 7. Any other kind keeps
                    ' the brush from the previous label, which starts as the green header brush.
                    If SinData(i, 7) = 9 Then  '見え掛かり

                        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))

                    End If

                    If SinData(i, 7) = 2 Then  '掘り込み（テクスチャー）

                        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))

                    End If

                    ' Each label gets its own flip pair, so the measurement and DrawString below
                    ' both run in the mirrored space.
                    gCad.ScaleTransform(1, wFlipY)   'ミラーした文字反転

                    stringSize = gCad.MeasureString(jikuW, h_font, 5000, drawFormat)


                    ' The label is centred 30 units right of the axis position in column 1: for a
                    ' position of 2000 and a measured width of 80, x is 2000 + 30 - 40 = 1990. Val
                    ' reads the leading number of the cell, so a non-numeric cell places the label
                    ' near 0.
                    x = Round(Val(SinData(i, 1)) + 30 - stringSize.Width / 2, 0)
                    y = Int(3 / scaleFactor)

                    gCad.DrawString(jikuW, h_font, myBrush, x, y)


                    gCad.ScaleTransform(1, wFlipY)   'ミラーした文字反転

                End If

            Next

        ElseIf NanameSinData(NTori, 0) = 4 Then

            ' Y-direction labels use kji() as prefix, YJikumei as setting and column 2 for
            ' position; otherwise they mirror the X loop.
            For i = 1 To SinCount

                If SinData(i, 0) = 2 Then

                    If 任意軸名ToolStripMenuItem.Checked = True Then

                        If SinData(i, 18) = kfb() Then
                            jikuW = ""
                        Else
                            jikuW = CStr(SinData(i, 18))
                        End If


                    ElseIf デフォルトToolStripMenuItem.Checked = True Then

                        jikuW = kji() & SinData(i, 9)

                    Else

                        If YJikumei = 0 Then

                            jikuW = kji() & SinData(i, 9)

                        ElseIf YJikumei = 3 Then

                            jikuW = SinData(i, 9)

                        Else

                            JikumeiHoko = 2
                            JikumeiSuji = SinData(i, 9)
                            JikumeiHenko()
                            jikuW = JikuNameHen

                        End If

                    End If

                    If SinData(i, 7) = 9 Then  '見え掛かり

                        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))

                    End If

                    If SinData(i, 7) = 2 Then  '掘り込み（テクスチャー）

                        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))

                    End If

                    gCad.ScaleTransform(1, wFlipY)   'ミラーした文字反転

                    stringSize = gCad.MeasureString(jikuW, h_font, 5000, drawFormat)
                    ' Centred on column 2 the same way: a position of 1500 with width 60 gives x =
                    ' 1500.
                    x = Round(Val(SinData(i, 2)) + 30 - stringSize.Width / 2, 0)
                    y = Int(3 / scaleFactor)

                    gCad.DrawString(jikuW, h_font, myBrush, x, y)

                    ' Restores the transform before the next row, so each iteration begins
                    ' unflipped.
                    gCad.ScaleTransform(1, wFlipY)   'ミラーした文字反転

                End If

            Next

        End If

    End Sub

End Class
