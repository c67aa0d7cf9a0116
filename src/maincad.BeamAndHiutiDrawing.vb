' Draws the records in mh.CadData whose column 8 equals mh.Kaisu onto the shared CanvasGraphics
' surface. Each routine walks rows 1 through mh.LineCount, uses column 0 to pick the kind of
' record and columns 1–4 as two endpoints. Kind 7 becomes a padded outlined rectangle, and kind 12
' becomes a line with a circle past each end. DrawHiutiBraces colours and labels each kind-12 line
' and counts the distinct column-9 values. DrawHiutiBracesGrey repeats the same geometry in grey
' without labels. CanvasGraphics must already be set up before any of these is called.
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Drawing2D

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '描画ルーチン用クラス

    Private Sub DrawBeamRects()

        Dim i As Integer

        Dim Pe1 As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
        Dim br1 As New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 255)))

        Dim r As New Rectangle
        ' With no rows there is nothing to draw, so the pen and brush are released here before
        ' leaving.
        If mh.LineCount = 0 Then Pe1.Dispose() : br1.Dispose() : Exit Sub

        For i = 1 To mh.LineCount

            If mh.CadData(i, 8) = mh.Kaisu And mh.CadData(i, 0) = 7 Then
                ' The rectangle starts at the smaller coordinate minus 60 (&H3C), and 120 is added
                ' to its size, which pads it by 60 on every side. For example, x values 1000 and
                ' 400 give X = 340 and Width = 720, so it spans 340 to 1060.
                If mh.CadData(i, 1) < mh.CadData(i, 3) Then
                    r.X = Int(Val(mh.CadData(i, 1))) - &H3C
                Else
                    r.X = Int(Val(mh.CadData(i, 3))) - &H3C
                End If
                If mh.CadData(i, 2) < mh.CadData(i, 4) Then
                    r.Y = Int(Val(mh.CadData(i, 2))) - &H3C
                Else
                    r.Y = Int(Val(mh.CadData(i, 4))) - &H3C
                End If
                r.Width = Int(Math.Abs(Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3)))) + 120
                r.Height = Int(Math.Abs(Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4)))) + 120
                ' Rows whose column 7 is 5 get a pink fill with a magenta outline. All other rows
                ' get only a blue outline and are never filled.
                If mh.CadData(i, 7) = 5 Then
                    ' The old brush and pen are disposed before each replacement, so only the last
                    ' pair is still held when the loop ends.
                    br1.Dispose()
                    br1 = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 204, 255)))
                    CanvasGraphics.FillRectangle(br1, r)
                    Pe1.Dispose()
                    Pe1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                    Pe1.Width = 50
                    CanvasGraphics.DrawRectangle(Pe1, r)
                Else
                    Pe1.Dispose()
                    Pe1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)))
                    Pe1.Width = 50
                    CanvasGraphics.DrawRectangle(Pe1, r)
                End If
            End If

        Next

        Pe1.Dispose()
        br1.Dispose()

    End Sub

    Private Sub DrawHiutiBraces()

        Dim i As Integer
        Dim p(4) As Integer

        Dim mes As String = ""

        Dim n As Integer = 220
        ' The font is 220 units up to a scaleFactor of 0.04, then shrinks in proportion but never
        ' below 1. For example, a scaleFactor of 0.08 gives Fix(220*0.04/0.08) = 110.
        If mh.scaleFactor > 0.04 Then n = Math.Max(1, Fix(n * 0.04 / mh.scaleFactor))

        Dim fon As New Font(ml.kty, n, FontStyle.Regular)
        Dim sf As New StringFormat
        Dim Pen2 As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
        Dim BR1 As New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))

        Dim Spxw As Single, Spyw As Single

        Dim ll(10)

        Dim sz As New SizeF

        ' Any failing statement below is skipped silently. This includes a column-9 value outside
        ' 0–10 at the ll index.
        On Error Resume Next
        For i = 1 To 5
            ll(i) = 0
        Next
        If mh.LineCount = 0 Then fon.Dispose() : sf.Dispose() : Pen2.Dispose() : BR1.Dispose() : Exit Sub

        For i = 1 To mh.LineCount

            If mh.CadData(i, 8) = mh.Kaisu And mh.CadData(i, 0) = 12 Then

                Pen2.Dispose()
                ' Column 7 equal to 25 gives green when column 9 is below 3 and orange otherwise.
                ' Every other value gives magenta.
                If mh.CadData(i, 7) = 25 Then
                    If Val(mh.CadData(i, 9)) < 3 Then
                        Pen2 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 192, 0)))
                    Else
                        Pen2 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 153, 0)))
                    End If
                Else
                    Pen2 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                End If

                Pen2.Width = 50

                ' n is reused as the loop counter here. The font has already been created, and n
                ' is reset to 0 before the count.
                For n = 1 To 4
                    p(n) = Int(Val(mh.CadData(i, n)))
                Next

                CanvasGraphics.DrawLine(Pen2, p(1), p(2), p(3), p(4))

                ' Each 150-wide circle is offset so its centre sits 53 along x and 22 along y
                ' beyond its endpoint, away from the line. For (0,0) to (1000,500), the centres
                ' land at (-53,-22) and (1053,522). Lines with equal x or equal y match no branch
                ' and get no circles.
                If mh.CadData(i, 1) < mh.CadData(i, 3) AndAlso mh.CadData(i, 2) < mh.CadData(i, 4) Then

                    CanvasGraphics.DrawEllipse(Pen2, p(1) - 128, p(2) - 97, 150, 150)
                    CanvasGraphics.DrawEllipse(Pen2, p(3) - 22, p(4) - 53, 150, 150)

                ElseIf mh.CadData(i, 1) < mh.CadData(i, 3) AndAlso mh.CadData(i, 2) > mh.CadData(i, 4) Then

                    CanvasGraphics.DrawEllipse(Pen2, p(1) - 128, p(2) - 53, 150, 150)
                    CanvasGraphics.DrawEllipse(Pen2, p(3) - 22, p(4) - 97, 150, 150)

                ElseIf mh.CadData(i, 1) > mh.CadData(i, 3) AndAlso mh.CadData(i, 2) < mh.CadData(i, 4) Then

                    CanvasGraphics.DrawEllipse(Pen2, p(1) - 22, p(2) - 97, 150, 150)
                    CanvasGraphics.DrawEllipse(Pen2, p(3) - 128, p(4) - 53, 150, 150)

                ElseIf mh.CadData(i, 1) > mh.CadData(i, 3) AndAlso mh.CadData(i, 2) > mh.CadData(i, 4) Then

                    CanvasGraphics.DrawEllipse(Pen2, p(1) - 22, p(2) - 53, 150, 150)
                    CanvasGraphics.DrawEllipse(Pen2, p(3) - 128, p(4) - 97, 150, 150)

                End If

                ' Repeated column-9 values set the same entry, so the later sum counts distinct
                ' values, not lines.
                ll(mh.CadData(i, 9)) = 1

                ' The y axis is flipped so the text draws upright. The matching call after
                ' DrawString restores it, and the two calls must stay paired. Column-9 values 0/3,
                ' 1/4 and 2/5 pick the three labels. Any other value reuses the previous text.
                CanvasGraphics.ScaleTransform(1, -1)

                If mh.CadData(i, 9) = 0 Or mh.CadData(i, 9) = 3 Then
                    mes = ml.oyv
                ElseIf mh.CadData(i, 9) = 1 Or mh.CadData(i, 9) = 4 Then
                    mes = ml.myo
                ElseIf mh.CadData(i, 9) = 2 Or mh.CadData(i, 9) = 5 Then
                    mes = ml.myi
                End If

                sz = CanvasGraphics.MeasureString(mes, fon, 1000, sf)

                Spxw = (Val(mh.CadData(i, 1)) + Val(mh.CadData(i, 3))) / 2 - sz.Width / 2
                ' The label is centred on the line's midpoint. Its y is negated to match the
                ' flipped axis.
                Spyw = -(Val(mh.CadData(i, 2)) + Val(mh.CadData(i, 4))) / 2 - sz.Height / 2

                CanvasGraphics.DrawString(mes, fon, BR1, Spxw, Spyw)

                CanvasGraphics.ScaleTransform(1, -1)

            End If

        Next

        ' The count of distinct column-9 values is shown in Label壁量Ｘ only when WorkSentakuSyile is
        ' 11.
        n = 0

        For i = 0 To 10

            n += ll(i)

        Next

        If mh.WorkSentakuSyile = 11 Then Label壁量Ｘ.Text = CStr(n)

        fon.Dispose()
        sf.Dispose()
        Pen2.Dispose()
        BR1.Dispose()

    End Sub

    ''' <summary>
    ''' Draws the same lines and end circles as DrawHiutiBraces with one grey pen of width 50,
    ''' without labels or counting.
    ''' </summary>
    Private Sub DrawHiutiBracesGrey()

        Dim i As Integer, j As Integer
        Dim lop As Integer = 0, op As Integer = 0

        Dim mes As String = ""

        Dim n As Integer = 0

        Dim te(4) As Integer

        Dim Pen2 As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(100, 100, 100)))

        Dim ll(10)

        On Error Resume Next
        If mh.LineCount = 0 Then Pen2.Dispose() : Exit Sub
        For i = 1 To mh.LineCount

            If mh.CadData(i, 8) = mh.Kaisu And mh.CadData(i, 0) = 12 Then

                Pen2.Width = 50

                For j = 1 To 4
                    te(j) = Int(Val(mh.CadData(i, j)))
                Next

                CanvasGraphics.DrawLine(Pen2, te(1), te(2), te(3), te(4))

                If mh.CadData(i, 1) < mh.CadData(i, 3) AndAlso mh.CadData(i, 2) < mh.CadData(i, 4) Then
                    CanvasGraphics.DrawEllipse(Pen2, te(1) - 128, te(2) - 97, 150, 150)
                    CanvasGraphics.DrawEllipse(Pen2, te(3) - 22, te(4) - 53, 150, 150)
                ElseIf mh.CadData(i, 1) < mh.CadData(i, 3) AndAlso mh.CadData(i, 2) > mh.CadData(i, 4) Then
                    CanvasGraphics.DrawEllipse(Pen2, te(1) - 128, te(2) - 53, 150, 150)
                    CanvasGraphics.DrawEllipse(Pen2, te(3) - 22, te(4) - 97, 150, 150)
                ElseIf mh.CadData(i, 1) > mh.CadData(i, 3) AndAlso mh.CadData(i, 2) < mh.CadData(i, 4) Then
                    CanvasGraphics.DrawEllipse(Pen2, te(1) - 22, te(2) - 97, 150, 150)
                    CanvasGraphics.DrawEllipse(Pen2, te(3) - 128, te(4) - 53, 150, 150)
                ElseIf mh.CadData(i, 1) > mh.CadData(i, 3) AndAlso mh.CadData(i, 2) > mh.CadData(i, 4) Then
                    CanvasGraphics.DrawEllipse(Pen2, te(1) - 22, te(2) - 53, 150, 150)
                    CanvasGraphics.DrawEllipse(Pen2, te(3) - 128, te(4) - 97, 150, 150)
                End If

            End If

        Next

        Pen2.Dispose()

    End Sub

End Class
