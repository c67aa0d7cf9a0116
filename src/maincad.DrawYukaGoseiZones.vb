' Draws, for the current mh.Kaisu, each group of CadData rows of kind 13 as line segments and
' writes a label at the centre of each group's bounding box. Two passes run over groups 1 to
' mh.YukaGoseiCount. The first draws every matching row in one of three colours. The second
' redraws only rows whose column 7 is 5, in magenta, so they end up painted over the first pass.
' Each group's extent is accumulated in the shared fields mh.wxx1, mh.wxx2, mh.wyy1 and mh.wyy2,
' which label placement then reads, so afterwards they hold the box of the last group that had a
' matching row.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Math
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Drawing
Imports System.Windows.Forms
Imports System


Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Paints onto CanvasGraphics and writes only the four mh bounding fields. Every pen, brush and
    ''' font created here is disposed, either just before it is replaced or at the end.
    ''' </summary>
    Private Sub DrawYukaGoseiZones()

        ' Elements 1 to 4 hold a segment's integer endpoints and are later reused for the label
        ' centre in elements 1 and 2; element 0 is never used.
        Dim xx(4) As Integer
        ' TJK stays 0 until the first matching row of a group seeds the bounding box, then becomes
        ' 1. repi is the group number compared with CadData column 9.
        Dim i, s, TJK, repi As Integer
        Dim txx As Double
        Dim tyy As Double
        ' zzz is never reset between rows or groups, so a row whose column 10 code is outside 1 to
        ' 26 keeps the label text set by an earlier row.
        Dim zzz As String = ""
        Dim sc As System.Drawing.Pen
        Dim sb As System.Drawing.SolidBrush
        Dim drawFormat As StringFormat
        Dim stri As SizeF


        Dim drawLocation As PointF

        Dim drawFont As Font

        ' Font size shrinks in inverse proportion once mh.scaleFactor exceeds 0.04, with a floor
        ' of 1. For example, scaleFactor 0.08 gives 500*0.04/0.08 = 250, while any scaleFactor at
        ' or below 0.04 keeps 500.
        Dim shu As Integer = 500

        If (mh.scaleFactor > 0.04) Then

            shu = Math.Max(1, Fix(shu * 0.04 / mh.scaleFactor))

        End If

        ' This first font is only ever disposed, since every label re-creates drawFont just before
        ' drawing. It exists so the later Dispose calls always have an object.
        drawFont = New Font(ml.Font(), shu, FontStyle.Bold)


        drawFormat = New StringFormat()
        ' These initial objects are replaced before any drawing uses them. They exist so the
        ' Dispose calls before each replacement and at the end always have something to release.
        sc = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
        sb = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))

        ' And evaluates both sides, so YukaGoseiCount is read even when LineCount is 0.
        If CInt(mh.LineCount) > 0 And mh.YukaGoseiCount > 0 Then
            For repi = 1 To mh.YukaGoseiCount


                ' Reset per group so the first matching row seeds a fresh bounding box instead of
                ' widening the previous group's.
                TJK = 0
                For i = 1 To CInt(mh.LineCount)

                    ' A row belongs to group repi only if its column 9 equals repi, its column 8
                    ' equals the current mh.Kaisu, and its column 0 is 13.
                    If mh.CadData(i, 9) = repi And mh.CadData(i, 8) = mh.Kaisu And mh.CadData(i, 0) = 13 Then

                        ' The previous pen and brush are released before new ones are assigned, so
                        ' each matching row leaves no undisposed GDI+ object behind.
                        sc.Dispose()
                        sb.Dispose()
                        ' Column 7 equal to 5 takes precedence: magenta, width 80. Otherwise, when
                        ' WorkSentakuSyile is 8 and irm is positive, brown with width 120 is used;
                        ' in all other cases, blue with width 80.
                        If mh.CadData(i, 7) = 5 Then
                            sc = New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))
                            sb = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 255)))
                            sc.Width = 80

                        ElseIf mh.WorkSentakuSyile = 8 And irm > 0 Then
                            sc = New Pen(ColorTranslator.FromOle(RGB(204, 153, 102)))
                            sb = New SolidBrush(ColorTranslator.FromOle(RGB(204, 153, 102)))
                            sc.Width = 120

                        Else
                            sc = New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
                            sb = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 255)))
                            sc.Width = 80

                        End If

                        For s = 1 To 4

                            ' Int rounds toward negative infinity, so a stored -2.5 becomes -3 and
                            ' 2.5 becomes 2.
                            xx(s) = Int(Val(mh.CadData(i, s)))

                        Next s

                        ' The segment is drawn in the canvas's current transform, without the
                        ' vertical flip used for text.
                        CanvasGraphics.DrawLine(sc, xx(1), xx(2), xx(3), xx(4))




                        ' The first matching row sets the box directly, ordering each coordinate
                        ' pair so wxx1 <= wxx2 and wyy1 <= wyy2.
                        If CBool(TJK = 0) Then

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

                            TJK = 1

                        Else

                            ' Later rows only widen the box. For example, a box of x 50..100, y
                            ' 200..300 meeting a segment (0,250)-(80,400) becomes x 0..100, y
                            ' 200..400.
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

                        ' Column 10 selects the label text through ml; code 21 clears it. Any
                        ' other value leaves zzz unchanged, so the label used is the one from the
                        ' last row in the group with a recognised code.
                        If mh.CadData(i, 10) = 1 Then zzz = ml.liy()
                        If mh.CadData(i, 10) = 2 Then zzz = ml.liw()
                        If mh.CadData(i, 10) = 3 Then zzz = ml.liu()

                        If mh.CadData(i, 10) = 4 Then zzz = ml.lis()

                        If mh.CadData(i, 10) = 5 Then zzz = ml.liq()
                        If mh.CadData(i, 10) = 6 Then zzz = ml.lio()
                        If mh.CadData(i, 10) = 7 Then zzz = ml.lim()
                        If mh.CadData(i, 10) = 8 Then zzz = ml.lik()
                        If mh.CadData(i, 10) = 9 Then zzz = ml.miq()

                        If mh.CadData(i, 10) = 10 Then zzz = ml.mir()
                        If mh.CadData(i, 10) = 11 Then zzz = ml.mis()
                        If mh.CadData(i, 10) = 12 Then zzz = ml.mit()
                        If mh.CadData(i, 10) = 13 Then zzz = ml.miu()
                        If mh.CadData(i, 10) = 14 Then zzz = ml.miv()


                        If mh.CadData(i, 10) = 15 Then zzz = ml.miw()
                        If mh.CadData(i, 10) = 16 Then zzz = ml.mix()
                        If mh.CadData(i, 10) = 17 Then zzz = ml.miy()
                        If mh.CadData(i, 10) = 18 Then zzz = ml.tql()
                        If mh.CadData(i, 10) = 19 Then zzz = ml.miz()
                        If mh.CadData(i, 10) = 20 Then zzz = ml.mja()

                        If mh.CadData(i, 10) = 21 Then zzz = ""

                        If mh.CadData(i, 10) = 22 Then zzz = ml.kpi()
                        If mh.CadData(i, 10) = 23 Then zzz = ml.kpf()
                        If mh.CadData(i, 10) = 24 Then zzz = ml.kpc()
                        If mh.CadData(i, 10) = 25 Then zzz = ml.koz()
                        If mh.CadData(i, 10) = 26 Then zzz = ml.kow()
                    End If

                Next i

                ' TJK is an Integer, so any nonzero value, meaning at least one row matched,
                ' counts as True.
                If TJK Then

                    ' Flips the vertical axis so text is drawn upright. Inside this flip, a model
                    ' y must be negated to land in the same place.
                    CanvasGraphics.ScaleTransform(1, -1)

                    shu = 500

                    If (mh.scaleFactor > 0.04) Then
                        shu = Math.Max(1, Fix(shu * 0.04 / mh.scaleFactor))
                    End If

                    drawFont.Dispose()
                    drawFont = New Font(ml.Font(), shu, FontStyle.Bold)
                    ' The label centre is the midpoint of the bounding box. For example, x 0..100
                    ' and y 200..400 give (50, 300).
                    txx = (Val(mh.wxx1) + Val(mh.wxx2)) / 2
                    tyy = (Val(mh.wyy1) + Val(mh.wyy2)) / 2

                    xx(1) = Int(txx)
                    xx(2) = Int(tyy)
                    ' 3000 is the layout width, so a longer label wraps and its measured height
                    ' grows accordingly.
                    stri = CanvasGraphics.MeasureString(zzz, drawFont, 3000, drawFormat)
                    ' Round is Math.Round, which rounds halves to even. A width of 125 therefore
                    ' gives 62.5, rounded to 62, placing the text's centre on the box centre.
                    drawLocation.X = xx(1) - Round(stri.Width / 2, 0)
                    ' The y coordinate is negated because of the flip, and half the text height is
                    ' subtracted so the label is vertically centred on the box.
                    drawLocation.Y = -xx(2) - Round(stri.Height / 2, 0)
                    ' sb is the brush from the group's last matching row, so the label takes that
                    ' row's colour.
                    CanvasGraphics.DrawString(zzz, drawFont, sb, drawLocation)

                    ' A second (1,-1) scale cancels the first, restoring the transform before the
                    ' next group's lines are drawn.
                    CanvasGraphics.ScaleTransform(1, -1)

                    ' When this menu item is checked, the group number is also written in red
                    ' beside the label.
                    If 床剛性認識番号表示ToolStripMenuItem.Checked = True Then
                        ' With Option Strict Off, the Integer group number converts implicitly to
                        ' its decimal text, such as "3".
                        zzz = repi
                        CanvasGraphics.ScaleTransform(1, -1)

                        shu = 400

                        If (mh.scaleFactor > 0.04) Then
                            shu = Math.Max(1, Fix(shu * 0.04 / mh.scaleFactor))
                        End If

                        drawFont.Dispose()
                        drawFont = New Font(ml.Font(), shu, FontStyle.Bold)


                        txx = (Val(mh.wxx1) + Val(mh.wxx2)) / 2
                        tyy = (Val(mh.wyy1) + Val(mh.wyy2)) / 2

                        xx(1) = Int(txx)
                        xx(2) = Int(tyy)
                        stri = CanvasGraphics.MeasureString(zzz, drawFont, 3000, drawFormat)
                        ' The number starts 500 units to the right of the centre rather than being
                        ' centred on it; only its vertical position is centred.
                        drawLocation.X = xx(1) + 500
                        drawLocation.Y = -xx(2) - Round(stri.Height / 2, 0)

                        CanvasGraphics.DrawString(zzz, drawFont, System.Drawing.Brushes.Red, drawLocation)

                        CanvasGraphics.ScaleTransform(1, -1)
                    End If
                End If
            Next

            ' The second pass repeats the first for column-7-equals-5 rows only. Because later
            ' drawing paints over earlier drawing, these segments and labels appear on top of pass
            ' one.
            For repi = 1 To mh.YukaGoseiCount
                TJK = 0
                For i = 1 To mh.LineCount


                    ' Same group filter as the first pass, plus column 7 equal to 5.
                    If mh.CadData(i, 9) = repi And mh.CadData(i, 8) = mh.Kaisu And mh.CadData(i, 0) = 13 And mh.CadData(i, 7) = 5 Then
                        sc.Dispose()
                        sb.Dispose()
                        sc = New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))
                        sb = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 255)))
                        ' Lines are widened to 140 only when WorkSentakuSyile is 8 and this menu
                        ' item is checked.
                        If mh.WorkSentakuSyile = 8 And 床区画床剛性表示ToolStripMenuItem.Checked = True Then
                            sc.Width = 140
                        Else
                            sc.Width = 80
                        End If


                        For s = 1 To 4
                            xx(s) = Int(Val(mh.CadData(i, s)))
                        Next

                        ' These segments were already drawn in the first pass and are drawn again
                        ' here, in magenta, over the first-pass drawing.
                        CanvasGraphics.DrawLine(sc, xx(1), xx(2), xx(3), xx(4))

                        ' The box is rebuilt from the filtered rows only. In a group that mixes
                        ' row kinds, this label can therefore sit away from the first-pass label.
                        If CBool(TJK = 0) Then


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

                            TJK = 1


                        Else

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

                        ' Same code-to-text mapping as the first pass. zzz still carries over
                        ' whatever the first pass last set.
                        If mh.CadData(i, 10) = 1 Then zzz = ml.liy()
                        If mh.CadData(i, 10) = 2 Then zzz = ml.liw()
                        If mh.CadData(i, 10) = 3 Then zzz = ml.liu()

                        If mh.CadData(i, 10) = 4 Then zzz = ml.lis()

                        If mh.CadData(i, 10) = 5 Then zzz = ml.liq()
                        If mh.CadData(i, 10) = 6 Then zzz = ml.lio()
                        If mh.CadData(i, 10) = 7 Then zzz = ml.lim()
                        If mh.CadData(i, 10) = 8 Then zzz = ml.lik()
                        If mh.CadData(i, 10) = 9 Then zzz = ml.miq()

                        If mh.CadData(i, 10) = 10 Then zzz = ml.mir()
                        If mh.CadData(i, 10) = 11 Then zzz = ml.mis()
                        If mh.CadData(i, 10) = 12 Then zzz = ml.mit()
                        If mh.CadData(i, 10) = 13 Then zzz = ml.miu()
                        If mh.CadData(i, 10) = 14 Then zzz = ml.miv()


                        If mh.CadData(i, 10) = 15 Then zzz = ml.miw()
                        If mh.CadData(i, 10) = 16 Then zzz = ml.mix()
                        If mh.CadData(i, 10) = 17 Then zzz = ml.miy()
                        If mh.CadData(i, 10) = 18 Then zzz = ml.tql()
                        If mh.CadData(i, 10) = 19 Then zzz = ml.miz()
                        If mh.CadData(i, 10) = 20 Then zzz = ml.mja()

                        If mh.CadData(i, 10) = 21 Then zzz = ""

                        If mh.CadData(i, 10) = 22 Then zzz = ml.kpi()
                        If mh.CadData(i, 10) = 23 Then zzz = ml.kpf()
                        If mh.CadData(i, 10) = 24 Then zzz = ml.kpc()
                        If mh.CadData(i, 10) = 25 Then zzz = ml.koz()
                        If mh.CadData(i, 10) = 26 Then zzz = ml.kow()

                    End If

                Next i
                ' Draws the label only for groups that had at least one column-7-equals-5 row,
                ' using the same flip, sizing and centring as the first pass.
                If TJK Then
                    CanvasGraphics.ScaleTransform(1, -1)

                    shu = 500

                    If (mh.scaleFactor > 0.04) Then
                        shu = Math.Max(1, Fix(shu * 0.04 / mh.scaleFactor))
                    End If

                    drawFont.Dispose()
                    drawFont = New Font(ml.Font(), shu, FontStyle.Bold)


                    txx = (Val(mh.wxx1) + Val(mh.wxx2)) / 2
                    tyy = (Val(mh.wyy1) + Val(mh.wyy2)) / 2

                    xx(1) = Int(txx)
                    xx(2) = Int(tyy)
                    stri = CanvasGraphics.MeasureString(zzz, drawFont, 3000, drawFormat)
                    drawLocation.X = xx(1) - Round(stri.Width / 2, 0)
                    drawLocation.Y = -xx(2) - Round(stri.Height / 2, 0)
                    ' sb here is always the magenta brush created for the last filtered row.
                    CanvasGraphics.DrawString(zzz, drawFont, sb, drawLocation)

                    CanvasGraphics.ScaleTransform(1, -1)

                    ' Repeats the optional red group number, positioned from the box rebuilt in
                    ' this pass.
                    If 床剛性認識番号表示ToolStripMenuItem.Checked = True Then
                        zzz = repi

                        CanvasGraphics.ScaleTransform(1, -1)

                        shu = 400

                        If (mh.scaleFactor > 0.04) Then
                            shu = Math.Max(1, Fix(shu * 0.04 / mh.scaleFactor))
                        End If

                        drawFont.Dispose()
                        drawFont = New Font(ml.Font(), shu, FontStyle.Bold)

                        txx = (Val(mh.wxx1) + Val(mh.wxx2)) / 2
                        tyy = (Val(mh.wyy1) + Val(mh.wyy2)) / 2

                        xx(1) = Int(txx)
                        xx(2) = Int(tyy)

                        stri = CanvasGraphics.MeasureString(zzz, drawFont, 3000, drawFormat)
                        ' Same 500-unit right offset as in the first pass.
                        drawLocation.X = xx(1) + 500
                        drawLocation.Y = -xx(2) - Round(stri.Height / 2, 0)

                        CanvasGraphics.DrawString(zzz, drawFont, System.Drawing.Brushes.Red, drawLocation)
                        CanvasGraphics.ScaleTransform(1, -1)
                    End If
                End If
            Next
        End If
        ' Final release of whichever pen, brush and font are current. This runs even when no group
        ' matched, in which case the initial objects are the ones freed.
        sc.Dispose()
        sb.Dispose()
        drawFont.Dispose()
        drawFormat.Dispose()
    End Sub
End Class
