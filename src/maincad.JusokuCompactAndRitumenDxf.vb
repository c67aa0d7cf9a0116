' Two routines of the form that work on shared state held in ma.mh. The first packs the Jusoku
' table by dropping rows whose column 0 is zero and resets JusokuCount to match. The second draws
' the records of either the X or the Y DXF table onto RitumenGraphics as lines, circles or text,
' choosing colour, dash style, width and font size for each record.
Imports System.Math

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub CompactJusokuData()        '地番データ整理
        Dim i, j, jj As Integer

        ' Scratch table that collects the kept rows; it is zeroed first so rows past the last kept
        ' one hold 0.
        Dim DD(1000, 15) As Object
        '基点データクリア
        For i = 0 To 1000
            For j = 0 To 15
                DD(i, j) = 0
            Next j
        Next i
        '地番データ整理
        jj = 0
        ' Keeps rows whose column 0 is nonzero, in their original order, and packs them from row
        ' 1. For example, column 0 values 5, 0, 7, 0 in rows 1 to 4 give jj = 2, with the rows for
        ' 5 and 7 moved to rows 1 and 2.
        For i = 1 To ma.mh.JusokuCount
            If ma.mh.JusokuData(i, 0) <> 0 Then
                jj = jj + 1
                ' Only columns 0 to 10 are carried over, so any data beyond column 10 of a kept
                ' row is not copied back.
                For j = 0 To 10
                    DD(jj, j) = ma.mh.JusokuData(i, j)
                Next j
            End If
        Next i

        '基点データクリア
        For i = 0 To 100
            ' Clears rows 0 to 100 before the copy back, so stale rows past the new count do not
            ' survive.
            For j = 0 To 10
                ma.mh.JusokuData(i, j) = 0
            Next j
        Next i

        '地番データコピー
        If jj = 0 Then GoTo PP1
        For i = 1 To jj
            For j = 0 To 10
                ma.mh.JusokuData(i, j) = DD(i, j)
            Next j
        Next i
PP1:
        ma.mh.JusokuCount = jj

    End Sub

    Private Sub DrawRitumenDxfData()        'ＣＡＤ 地図 編集
        Dim id, j As Integer
        Dim mji As String
        Dim pz As New Drawing.Pen(ColorTranslator.FromOle(RGB(240, 240, 240)))
        Dim pl(4) As Single
        Dim mojisize As Integer
        Dim tx As Single
        Dim ty As Single
        Dim mji_font As Font
        Dim sf As New StringFormat
        Dim SizeOfString As SizeF
        Dim hb As New SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))

        mji = ""
        ' Default text size. When scaleFactor is above 0.04 it shrinks in proportion, e.g. 250 at
        ' scaleFactor 0.08 gives Fix(250 * 0.04 / 0.08) = 125.
        mojisize = 250
        If ma.mh.scaleFactor > 0.04 Then
            mojisize = Fix(mojisize * 0.04 / ma.mh.scaleFactor)
        End If
        ' Max keeps the font size at least 1, because Font needs a positive size even when scaling
        ' rounds it down to 0.
        mji_font = New Font(ma.ml.kty, Max(mojisize, 1), FontStyle.Regular)

        'base grid
        If ma.mh.JikuHyoji = 1 And ma.mh.DxfDataXcount > 0 Then
            '   xデータで描画
            For id = 1 To ma.mh.DxfDataXcount
                ' The old pen and brush are disposed only when colour codes 1 to 6 replace them.
                ' Any other code keeps the previous record's pen, brush and dash style, or the
                ' initial light grey pen and dark green brush for the first record.
                If ma.mh.DxfDataX(id, 5) >= 1 And ma.mh.DxfDataX(id, 5) <= 6 Then pz.Dispose() : hb.Dispose()
                If ma.mh.DxfDataX(id, 5) = 1 Then
                    pz = New Pen(Brushes.Blue)
                    hb = New SolidBrush(Color.Blue)
                End If
                If ma.mh.DxfDataX(id, 5) = 2 Then
                    pz = New Pen(Brushes.Green)
                    hb = New SolidBrush(Color.Green)
                End If
                If ma.mh.DxfDataX(id, 5) = 3 Then
                    pz = New Pen(Brushes.Cyan)
                    hb = New SolidBrush(Color.Cyan)
                End If
                If ma.mh.DxfDataX(id, 5) = 4 Then
                    pz = New Pen(Brushes.Red)
                    hb = New SolidBrush(Color.Red)
                End If
                If ma.mh.DxfDataX(id, 5) = 5 Then
                    pz = New Pen(Brushes.Magenta)
                    hb = New SolidBrush(Color.Magenta)
                End If
                If ma.mh.DxfDataX(id, 5) = 6 Then
                    pz = New Pen(Brushes.Yellow)
                    hb = New SolidBrush(Color.Yellow)
                End If
                mji = ""
                mji = ma.mh.DxfDataX(id, 6)
                ' Column 6 is compared with the ma.ml values to pick a dash style. A new pen
                ' starts solid, so a key that matches none of them draws solid.
                If mji = ma.ml.kfb Then pz.DashStyle = Drawing2D.DashStyle.Solid
                If mji = ma.ml.Γ Then pz.DashStyle = Drawing2D.DashStyle.Dash
                If mji = ma.ml.Α Then pz.DashStyle = Drawing2D.DashStyle.Dot
                If mji = ma.ml.Λ Then pz.DashStyle = Drawing2D.DashStyle.DashDot
                If mji = ma.ml.Ι Then pz.DashStyle = Drawing2D.DashStyle.DashDotDot
                ' AndAlso stops DxfLineHaba from being indexed with -1 when the colour code is
                ' below 1. A flag of 1 for the colour's slot gives a width of 50 units.
                If ma.mh.DxfDataX(id, 5) >= 1 AndAlso ma.mh.DxfLineHaba(ma.mh.DxfDataX(id, 5) - 1) = 1 Then
                    pz.Width = 50
                Else
                    pz.Width = 1
                End If
                If ma.mh.DxfDataX(id, 0) = 1 Then
                    '直線の場合
                    For j = 1 To 4
                        ' Val turns each stored coordinate into a number, and text that is not
                        ' numeric yields 0.
                        pl(j) = Val(ma.mh.DxfDataX(id, j))
                    Next j
                    RitumenGraphics.DrawLine(pz, pl(1), pl(2), pl(3), pl(4))
                ElseIf ma.mh.DxfDataX(id, 0) = 2 Then
                    '円の場合
                    For j = 1 To 3
                        pl(j) = Val(ma.mh.DxfDataX(id, j))
                    Next j
                    ' Column 3 is the radius, so the bounding box is offset from the centre by it.
                    ' For example, centre (10, 20) with radius 5 gives the box (5, 15, 10, 10).
                    RitumenGraphics.DrawEllipse(pz, pl(1) - pl(3), pl(2) - pl(3), pl(3) * 2, pl(3) * 2)
                ElseIf ma.mh.DxfDataX(id, 0) = 3 Then
                    '文字列の場合
                    RitumenGraphics.ScaleTransform(1, -1)
                    ' Text height comes from column 3 and is scaled like the default size above.
                    mojisize = ma.mh.DxfDataX(id, 3)
                    If ma.mh.scaleFactor > 0.04 Then
                        mojisize = Fix(mojisize * 0.04 / ma.mh.scaleFactor)
                    End If
                    mji_font.Dispose()
                    mji_font = New Font(ma.ml.kty, Max(mojisize, 1), FontStyle.Regular)
                    For j = 1 To 2
                        pl(j) = Val(ma.mh.DxfDataX(id, j))
                    Next

                    mji = ma.mh.DxfDataX(id, 6)
                    SizeOfString = RitumenGraphics.MeasureString(mji, mji_font, 10000, sf)
                    tx = pl(1)
                    ' In flipped space, y = -height - pl(2) puts the bottom edge of the text box
                    ' on the record's y in the unflipped coordinates.
                    ty = -SizeOfString.Height - pl(2)
                    ' Strings whose length is not below DxfMojiSu are measured but not drawn.
                    If Len(mji) < ma.mh.DxfMojiSu Then
                        RitumenGraphics.DrawString(mji, mji_font, hb, tx, ty)
                    End If
                    RitumenGraphics.ScaleTransform(1, -1)
                End If
            Next id
        ElseIf ma.mh.JikuHyoji = 2 And ma.mh.DxfDataYcount > 0 Then
            '   yデータで描画
            For id = 1 To ma.mh.DxfDataYcount
                ' The Y table is handled in the same way as the X table above, with identical
                ' colour, style, width, shape and text rules.
                If ma.mh.DxfDataY(id, 5) >= 1 And ma.mh.DxfDataY(id, 5) <= 6 Then pz.Dispose() : hb.Dispose()
                If ma.mh.DxfDataY(id, 5) = 1 Then
                    pz = New Pen(Brushes.Blue)
                    hb = New SolidBrush(Color.Blue)
                End If
                If ma.mh.DxfDataY(id, 5) = 2 Then
                    pz = New Pen(Brushes.Green)
                    hb = New SolidBrush(Color.Green)
                End If
                If ma.mh.DxfDataY(id, 5) = 3 Then
                    pz = New Pen(Brushes.Cyan)
                    hb = New SolidBrush(Color.Cyan)
                End If
                If ma.mh.DxfDataY(id, 5) = 4 Then
                    pz = New Pen(Brushes.Red)
                    hb = New SolidBrush(Color.Red)
                End If
                If ma.mh.DxfDataY(id, 5) = 5 Then
                    pz = New Pen(Brushes.Magenta)
                    hb = New SolidBrush(Color.Magenta)
                End If
                If ma.mh.DxfDataY(id, 5) = 6 Then
                    pz = New Pen(Brushes.Yellow)
                    hb = New SolidBrush(Color.Yellow)
                End If
                mji = ""
                mji = ma.mh.DxfDataY(id, 6)
                If mji = ma.ml.kfb Then pz.DashStyle = Drawing2D.DashStyle.Solid
                If mji = ma.ml.Γ Then pz.DashStyle = Drawing2D.DashStyle.Dash
                If mji = ma.ml.Α Then pz.DashStyle = Drawing2D.DashStyle.Dot
                If mji = ma.ml.Λ Then pz.DashStyle = Drawing2D.DashStyle.DashDot
                If mji = ma.ml.Ι Then pz.DashStyle = Drawing2D.DashStyle.DashDotDot
                If ma.mh.DxfDataY(id, 5) >= 1 AndAlso ma.mh.DxfLineHaba(ma.mh.DxfDataY(id, 5) - 1) = 1 Then
                    pz.Width = 50
                Else
                    pz.Width = 1
                End If
                If ma.mh.DxfDataY(id, 0) = 1 Then
                    '直線の場合
                    For j = 1 To 4
                        pl(j) = Val(ma.mh.DxfDataY(id, j))
                    Next j
                    RitumenGraphics.DrawLine(pz, pl(1), pl(2), pl(3), pl(4))
                ElseIf ma.mh.DxfDataY(id, 0) = 2 Then
                    '円の場合
                    For j = 1 To 3
                        pl(j) = Val(ma.mh.DxfDataY(id, j))
                    Next j
                    RitumenGraphics.DrawEllipse(pz, pl(1) - pl(3), pl(2) - pl(3), pl(3) * 2, pl(3) * 2)
                ElseIf ma.mh.DxfDataY(id, 0) = 3 Then
                    '文字列の場合
                    RitumenGraphics.ScaleTransform(1, -1)
                    mojisize = ma.mh.DxfDataY(id, 3)
                    If ma.mh.scaleFactor > 0.04 Then
                        mojisize = Fix(mojisize * 0.04 / ma.mh.scaleFactor)
                    End If
                    mji_font.Dispose()
                    mji_font = New Font(ma.ml.kty, Max(mojisize, 1), FontStyle.Regular)
                    For j = 1 To 2
                        pl(j) = Val(ma.mh.DxfDataY(id, j))
                    Next

                    mji = ma.mh.DxfDataY(id, 6)
                    SizeOfString = RitumenGraphics.MeasureString(mji, mji_font, 10000, sf)
                    tx = pl(1)
                    ty = -SizeOfString.Height - pl(2)
                    If Len(mji) < ma.mh.DxfMojiSu Then
                        RitumenGraphics.DrawString(mji, mji_font, hb, tx, ty)
                    End If
                    RitumenGraphics.ScaleTransform(1, -1)
                End If
            Next id
        End If
        ' Releases whichever font, pen and brush were created last; earlier ones were disposed
        ' when they were replaced.
        mji_font.Dispose()
        pz.Dispose()
        hb.Dispose()

    End Sub

End Class
