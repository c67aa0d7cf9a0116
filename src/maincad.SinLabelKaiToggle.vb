' Hit-tests a click against the grid-line labels and cycles each hit line's state in SinData
' column 8 by the current Kaisu value. teh rebuilds every label the way it is drawn: the same font
' size, text rule and position. It then checks whether ClickX and ClickY fall inside the label's
' measured box. A hit changes columns 8, 10 and 11 of that row and sets HozonCHK. The click
' coordinates must already be in plan units before the call.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Partial Public Class maincad
    Inherits Form

    '間隔表示処理（通芯記号）
    Private Sub teh()
        Dim ja(4) As Integer
        Dim jb As Font
        Dim jc, jd, je As Integer
        ' Font height in plan units. It is cut in proportion once scaleFactor passes 0.04, so
        ' labels keep a steady screen size; for example, 0.08 gives 300*0.04/0.08 = 150, and Max
        ' keeps it at least 1.
        Dim jf As Integer = 300
        If ma.mh.scaleFactor > 0.04 Then
            jf = Math.Max(1, Fix(jf * 0.04 / ma.mh.scaleFactor))
        End If

        jb = New Font(ma.ml.kty, jf, FontStyle.Bold)

        Dim jg As Single
        Dim jh As Single
        Dim ji As New StringFormat()
        ' With no lines there is nothing to test, but the font and format still need disposing
        ' before leaving.
        If ma.mh.SinCount = 0 Then jb.Dispose() : ji.Dispose() : Exit Sub
        For je = 1 To ma.mh.SinCount
            Dim jj As SizeF
            Dim jk As String
            ' jk first holds the board width in plan units as text; it is reused below for the
            ' label text.
            jk = Int(main_bord.Width / ma.mh.scaleFactor)
            BoardPlanHeight = Int(main_bord.Height / ma.mh.scaleFactor)
            Dim jl, jm As Integer
            ' jl and jm are the left and right visible edges, offset by the GentenX origin
            ' fraction; jd and jc are the top and bottom edges from GentenY.
            jl = Int(-CDbl(jk) / 2 - CDbl(jk) * ma.mh.GentenX)
            jm = Int(CDbl(jk) / 2 - CDbl(jk) * ma.mh.GentenX)
            jd = Int(BoardPlanHeight / 2 + BoardPlanHeight * ma.mh.GentenY)
            jc = Int(-BoardPlanHeight / 2 + BoardPlanHeight * ma.mh.GentenY)

            If ma.mh.ScaleHyoji = 0 And ma.mh.scaleFactor > 0.04 Then
            ElseIf ma.mh.ScaleHyoji = 1 And ma.mh.scaleFactor > 0.045 Then
            ElseIf ma.mh.ScaleHyoji = 2 And ma.mh.scaleFactor > 0.05 Then

            ElseIf ma.mh.ScaleHyoji = 3 And ma.mh.scaleFactor > 0.055 Then
            ElseIf ma.mh.ScaleHyoji = 4 And ma.mh.scaleFactor > 0.06 Then
            Else
                ' When the ScaleHyoji threshold for the current zoom is not met, the left and
                ' bottom edges move inward by a 45-pixel margin, shifting where labels sit.
                jl = Int(jl + 45 / ma.mh.scaleFactor)
                jc = Int(jc + 45 / ma.mh.scaleFactor)
            End If

            If ma.mh.SinData(je, 0) = 1 Then
                If 任意軸名ToolStripMenuItem.Checked = True Then
                    ' In custom-name mode, a column 18 value equal to kfb gives an empty label,
                    ' whose zero-width box cannot be hit.
                    If ma.mh.SinData(je, 18) = ma.ml.kfb Then
                        jk = ""
                    Else
                        jk = ma.mh.SinData(je, 18)
                    End If
                ElseIf デフォルトToolStripMenuItem.Checked = True Then
                    jk = ma.ml.kjh & ma.mh.SinData(je, 9)
                Else
                    ' XJikumei 0 adds the kjh prefix, 3 uses the bare number, and any other value
                    ' converts the number through JikumeiHenko with direction 1.
                    If ma.mh.XJikumei = 0 Then
                        jk = ma.ml.kjh & ma.mh.SinData(je, 9)
                    ElseIf ma.mh.XJikumei = 3 Then
                        jk = ma.mh.SinData(je, 9)

                    Else
                        ma.mh.JikumeiHoko = 1
                        ma.mh.JikumeiSuji = ma.mh.SinData(je, 9)
                        ma.mh.JikumeiHenko()
                        jk = ma.mh.JikuNameHen
                    End If
                End If
                ' The Y axis is flipped only while measuring, so the size matches drawn text; the
                ' second flip restores the transform.
                ioc.ScaleTransform(1, -1)
                jj = ioc.MeasureString(jk, jb, 4000, ji)
                ' X-direction labels centre horizontally on the line's X (column 1) and sit 200
                ' units beyond the bottom edge jc.
                jg = Int(Val(ma.mh.SinData(je, 1))) - (Math.Round(jj.Width / 2, 0))
                jh = (-jc) - (Math.Round(jj.Height, 0)) - 200
                ioc.ScaleTransform(1, -1)
                ' jh is the negated top of the box, so the test spans Y from -jh - height up to
                ' -jh.
                If ClickY >= -jh - jj.Height And ClickY <= -jh And ClickX >= jg And ClickX <= jg + jj.Width Then
                    ' Column 8 combines modes: 0 none, 1 or 2 one mode, 5 both. Clicking with the
                    ' same Kaisu clears it, so 1 then Kaisu 2 gives 5, and clicking again with
                    ' Kaisu 2 returns 1.
                    If ma.mh.SinData(je, 8) = ma.mh.Kaisu Then
                        ma.mh.SinData(je, 8) = 0
                        ma.mh.SinData(je, 10) = 0
                        ma.mh.SinData(je, 11) = 0
                    ElseIf ma.mh.SinData(je, 8) = 5 Then
                        If ma.mh.Kaisu = 1 Then
                            ma.mh.SinData(je, 8) = 2
                            ma.mh.SinData(je, 10) = 0
                        ElseIf ma.mh.Kaisu = 2 Then
                            ma.mh.SinData(je, 8) = 1
                            ma.mh.SinData(je, 11) = 0
                        End If
                    ElseIf ma.mh.SinData(je, 8) = 1 And ma.mh.Kaisu = 2 Then
                        ma.mh.SinData(je, 8) = 5
                    ElseIf ma.mh.SinData(je, 8) = 2 And ma.mh.Kaisu = 1 Then
                        ma.mh.SinData(je, 8) = 5
                    Else
                        ma.mh.SinData(je, 8) = ma.mh.Kaisu
                    End If
                    ' Set after any hit, so a changed state is recorded even when several labels
                    ' overlap the click.
                    ma.mh.HozonCHK = True
                End If

            ElseIf ma.mh.SinData(je, 0) = 2 Then
                ' Y-direction lines follow the same text rules, using prefix kji and JikumeiHenko
                ' direction 2.
                If 任意軸名ToolStripMenuItem.Checked = True Then
                    If ma.mh.SinData(je, 18) = ma.ml.kfb Then
                        jk = ""
                    Else
                        jk = ma.mh.SinData(je, 18)
                    End If
                ElseIf デフォルトToolStripMenuItem.Checked = True Then
                    jk = ma.ml.kji & ma.mh.SinData(je, 9)
                Else
                    If ma.mh.YJikumei = 0 Then
                        jk = ma.ml.kji & ma.mh.SinData(je, 9)
                    ElseIf ma.mh.YJikumei = 3 Then
                        jk = ma.mh.SinData(je, 9)


                    Else
                        ma.mh.JikumeiHoko = 2
                        ma.mh.JikumeiSuji = ma.mh.SinData(je, 9)
                        ma.mh.JikumeiHenko()
                        jk = ma.mh.JikuNameHen
                    End If
                End If
                ioc.ScaleTransform(1, -1)
                jj = ioc.MeasureString(jk, jb, 4000, ji)
                ' Y labels sit 100 units inside the left edge jl and centre vertically on the
                ' line's Y (column 2).
                jg = jl + 100
                jh = -Int(Val(ma.mh.SinData(je, 2))) - Math.Round(jj.Height / 2, 0)
                ioc.ScaleTransform(1, -1)
                If ClickY >= -jh - jj.Height And ClickY <= -jh And ClickX >= jg And ClickX <= jg + jj.Width Then
                    If ma.mh.SinData(je, 8) = ma.mh.Kaisu Then
                        ma.mh.SinData(je, 8) = 0
                        ma.mh.SinData(je, 10) = 0
                        ma.mh.SinData(je, 11) = 0
                    ElseIf ma.mh.SinData(je, 8) = 5 Then
                        If ma.mh.Kaisu = 1 Then
                            ma.mh.SinData(je, 8) = 2
                            ma.mh.SinData(je, 10) = 0
                        ElseIf ma.mh.Kaisu = 2 Then
                            ma.mh.SinData(je, 8) = 1
                            ma.mh.SinData(je, 11) = 0
                        End If

                    ElseIf ma.mh.SinData(je, 8) = 1 And ma.mh.Kaisu = 2 Then
                        ma.mh.SinData(je, 8) = 5
                    ElseIf ma.mh.SinData(je, 8) = 2 And ma.mh.Kaisu = 1 Then
                        ma.mh.SinData(je, 8) = 5
                    Else
                        ma.mh.SinData(je, 8) = ma.mh.Kaisu
                    End If
                    ma.mh.HozonCHK = True
                End If

            End If
        Next
        ' Both drawing objects are created on each call, so they are released here.
        jb.Dispose()
        ji.Dispose()

    End Sub
End Class
