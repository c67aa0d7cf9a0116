' Draws two overlays onto the shared CanvasGraphics surface. DrawNanameSinNumbers draws each row
' of mh.NanameSinData as a thick blue segment with its 1-based row number in red at the midpoint.
' tnh scans mh.CadData per group index, builds a bounding box from the first four matching rows in
' mh.wxx1/wxx2/wyy1/wyy2, then outlines it, optionally fills it or crosses it, and writes a label
' stored in RoomLabelText. Both flip the y axis with ScaleTransform(1, -1) only around text
' drawing and flip it back, and every exit path hands its pen, brush, font and format to
' ReleaseDrawTools.
Option Strict Off
Option Explicit On
Partial Public Class maincad
	Inherits System.Windows.Forms.Form
#Disable Warning BC42105 ' 関数はすべてのコード パスの値を返しません
#Disable Warning BC42105 ' 関数はすべてのコード パスの値を返しません

    ''' <summary>
    ''' Each segment reads columns 1 to 4 of its row as x1, y1, x2, y2; text that Val cannot parse
    ''' becomes 0.
    ''' </summary>
    Private Sub DrawNanameSinNumbers()

        Dim x, y As Integer
        Dim inPen As New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)))
        Dim inBrush As New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
        Dim ipx As Single
        Dim ipy As Single
        Dim inFont As System.Drawing.Font
        Dim popFormat As New StringFormat
        Dim inStr As String = ""
        Dim iyoSize As SizeF
        Dim inBuff(4) As Integer
        Dim insizex As Integer
        ' The base font size shrinks when mh.scaleFactor exceeds 0.04. For example, 0.08 gives
        ' Fix(500 * 0.04 / 0.08) = 250, and the floor of 1 keeps very large factors from producing
        ' a zero-size font.
        insizex = 500
        If mh.scaleFactor > 0.04 Then
            insizex = Math.Max(1, Fix(insizex * 0.04 / mh.scaleFactor))
        End If
        inFont = New Font(ml.Ό(), insizex, FontStyle.Bold)


        ' The tools are already built, so they must be released even when there is nothing to
        ' draw.
        If mh.NanameSinCount <= 0 Then
            ReleaseDrawTools(inPen, inBrush, inFont, popFormat)
            Exit Sub
        End If
        For x = 1 To mh.NanameSinCount
            For y = 1 To 4
                inBuff(y) = Int(Val(mh.NanameSinData(x, y)))
            Next y
            inPen.Width = 80
            CanvasGraphics.DrawLine(inPen, inBuff(1), inBuff(2), inBuff(3), inBuff(4))
            inStr = CStr(x)
            CanvasGraphics.ScaleTransform(1, -1)

            ' inBuff(0) and inBuff(1) are reused for the midpoint after the segment has been
            ' drawn; the next row refills all four slots.
            inBuff(0) = Int((Val(mh.NanameSinData(x, 1)) + Val(mh.NanameSinData(x, 3))) / 2)
            inBuff(1) = Int((Val(mh.NanameSinData(x, 2)) + Val(mh.NanameSinData(x, 4))) / 2)
            iyoSize = CanvasGraphics.MeasureString(inStr, inFont, 3000, popFormat)
            ipx = CSng(inBuff(0) - Math.Round(iyoSize.Width / 2, 0))
            ' With the y axis flipped, text is placed at -midY so it lands on the segment's
            ' midpoint. For a midpoint of (100, 200) and text measuring 40 by 20, the origin is
            ' (80, -210).
            ipy = CSng(-inBuff(1) - Math.Round(iyoSize.Height / 2, 0))
            CanvasGraphics.DrawString(inStr, inFont, inBrush, ipx, ipy)
            ' Restores the original orientation so the next segment is not drawn mirrored.
            CanvasGraphics.ScaleTransform(1, -1)
        Next
        ReleaseDrawTools(inPen, inBrush, inFont, popFormat)

    End Sub
#Enable Warning BC42105 ' 関数はすべてのコード パスの値を返しません
#Enable Warning BC42105 ' 関数はすべてのコード パスの値を返しません
    ''' <summary>
    ''' Applies the same font scaling as DrawNanameSinNumbers, but from a base of 250.
    ''' </summary>
    Private Sub tnh()

        Dim x, y, wcnt As Integer
        Dim inPen As New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
        Dim inBrush As New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 255)))

        Dim ipx As Single
        Dim ipy As Single
        Dim inFont As System.Drawing.Font
        Dim inStr As String
        Dim iyoSize As SizeF
        Dim inBuff() As Integer
        Dim insizex As Integer
        Dim ipRec As Rectangle
        insizex = 250
        If mh.scaleFactor > 0.04 Then
            insizex = Math.Max(1, Fix(insizex * 0.04 / mh.scaleFactor))
        End If
        inFont = New Font(ml.Ό(), insizex, FontStyle.Regular)
        Dim soloPopFormat As New StringFormat

        ReDim inBuff(4)
        If Radio太陽Ｐ.Checked Then
            ReleaseDrawTools(inPen, inBrush, inFont, soloPopFormat)
            Exit Sub
        End If
        ' Or evaluates both counts; either being zero or negative means no group can match.
        If mh.LineCount <= 0 Or mh.Kaku4Count <= 0 Then
            ReleaseDrawTools(inPen, inBrush, inFont, soloPopFormat)
            Exit Sub
        End If
        For y = 1 To mh.Kaku4Count
            ' wcnt counts matching rows for group y only, so bounds restart for every group.
            wcnt = 0
            For x = 1 To mh.LineCount
                ' A row joins group y only when column 9 equals y, column 8 equals mh.Kaisu,
                ' column 0 is 10 and column 11 is 0. Rows with column 15 equal to 1 are skipped
                ' without being counted.
                If mh.CadData(x, 9) = y And mh.CadData(x, 8) = mh.Kaisu And mh.CadData(x, 0) = 10 And mh.CadData(x, 11) = 0 Then
                    If mh.CadData(x, 15) = 1 Then
                        Continue For
                    End If
                    wcnt = wcnt + 1
                    ' The first match seeds the box with its endpoints ordered. For example, (300,
                    ' 50)-(100, 50) gives wxx1 = 100, wxx2 = 300 and wyy1 = wyy2 = 50.
                    If wcnt = 1 Then
                        If Val(mh.CadData(x, 1)) <= Val(mh.CadData(x, 3)) Then
                            mh.wxx1 = Val(mh.CadData(x, 1))
                            mh.wxx2 = Val(mh.CadData(x, 3))
                        Else
                            mh.wxx2 = Val(mh.CadData(x, 1))
                            mh.wxx1 = Val(mh.CadData(x, 3))
                        End If
                        If Val(mh.CadData(x, 2)) <= Val(mh.CadData(x, 4)) Then
                            mh.wyy1 = Val(mh.CadData(x, 2))
                            mh.wyy2 = Val(mh.CadData(x, 4))
                        Else
                            mh.wyy2 = Val(mh.CadData(x, 2))
                            mh.wyy1 = Val(mh.CadData(x, 4))
                        End If

                    ElseIf wcnt = 2 Or wcnt = 3 Or wcnt = 4 Then
                        If Val(mh.CadData(x, 1)) <= Val(mh.CadData(x, 3)) Then
                            If mh.wxx1 > Val(mh.CadData(x, 1)) Then
                                mh.wxx1 = Val(mh.CadData(x, 1))
                            End If
                            If mh.wxx2 < Val(mh.CadData(x, 3)) Then
                                mh.wxx2 = Val(mh.CadData(x, 3))
                            End If
                        Else
                            If mh.wxx1 > Val(mh.CadData(x, 3)) Then
                                mh.wxx1 = Val(mh.CadData(x, 3))
                            End If
                            If mh.wxx2 < Val(mh.CadData(x, 1)) Then
                                mh.wxx2 = Val(mh.CadData(x, 1))
                            End If
                        End If
                        If Val(mh.CadData(x, 2)) <= Val(mh.CadData(x, 4)) Then
                            If mh.wyy1 > Val(mh.CadData(x, 2)) Then
                                mh.wyy1 = Val(mh.CadData(x, 2))
                            End If
                            If mh.wyy2 < Val(mh.CadData(x, 4)) Then
                                mh.wyy2 = Val(mh.CadData(x, 4))
                            End If
                        Else
                            If mh.wyy1 > Val(mh.CadData(x, 4)) Then
                                mh.wyy1 = Val(mh.CadData(x, 4))
                            End If
                            If mh.wyy2 < Val(mh.CadData(x, 2)) Then
                                mh.wyy2 = Val(mh.CadData(x, 2))
                            End If
                        End If
                        If wcnt = 4 Then
                            ' Because the bounds are already ordered, X and Y are the minimum
                            ' corner and Width and Height are non-negative.
                            ipRec.X = Int(Val(mh.wxx1))
                            ipRec.Y = Int(Val(mh.wyy1))
                            ipRec.Width = Int(Math.Abs(Val(mh.wxx1) - Val(mh.wxx2)))
                            ipRec.Height = Int(Math.Abs(Val(mh.wyy1) - Val(mh.wyy2)))

                            inBuff(1) = Int(Val(mh.wxx1))
                            inBuff(2) = Int(Val(mh.wyy1))
                            inBuff(3) = Int(Val(mh.wxx2))
                            inBuff(4) = Int(Val(mh.wyy2))
                            ' The label comes from column 5 of the fourth matching row, formatted
                            ' with ml.lmt().
                            RoomLabelText = Format(mh.CadData(x, 5), ml.lmt())
                            If 床入力時塗床表示ToolStripMenuItem.Checked Then
                                ' The old brush or pen is disposed before it is replaced, so that
                                ' ReleaseDrawTools later frees only the current instance.
                                inBrush.Dispose()
                                inBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 255)))
                                CanvasGraphics.FillRectangle(inBrush, ipRec)
                            Else

                                inPen.Dispose()
                                inPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
                                inPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                                inPen.Width = 30
                                ' These two dashed lines join opposite corners, drawing both
                                ' diagonals of the box.
                                CanvasGraphics.DrawLine(inPen, inBuff(1), inBuff(2), inBuff(3), inBuff(4))
                                CanvasGraphics.DrawLine(inPen, inBuff(1), inBuff(4), inBuff(3), inBuff(2))
                            End If
                            ' The outline always uses a solid red pen, whichever branch ran above.
                            inPen.Dispose()
                            inPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
                            inPen.DashStyle = Drawing2D.DashStyle.Solid
                            inPen.Width = 30
                            CanvasGraphics.DrawRectangle(inPen, ipRec)
                            CanvasGraphics.ScaleTransform(1, -1)

                            inBrush.Dispose()
                            inBrush = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))

                            RoomLabelText = ml.oux() + RoomLabelText
                            iyoSize = CanvasGraphics.MeasureString(RoomLabelText, inFont, 3000, soloPopFormat)
                            ' The label is centred on the box: the midpoint is truncated with Int,
                            ' then half the measured size is subtracted. As before, y is negated
                            ' because the axis is flipped.
                            ipx = CSng(Int((Val(mh.wxx1) + Val(mh.wxx2)) / 2) - Math.Round(iyoSize.Width / 2, 0))
                            ipy = CSng(-Int((Val(mh.wyy1) + Val(mh.wyy2)) / 2) - Math.Round(iyoSize.Height / 2, 0))
                            CanvasGraphics.DrawString(RoomLabelText, inFont, inBrush, ipx, ipy)
                            ' The axis is unflipped before Exit For. Exit For ends only the row
                            ' scan, so the next group is still drawn in the normal orientation and
                            ' later rows of this group are ignored.
                            CanvasGraphics.ScaleTransform(1, -1)
                            Exit For
                        End If
                    End If

                End If
            Next x
        Next y
        ReleaseDrawTools(inPen, inBrush, inFont, soloPopFormat)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Disposes all four objects, so callers must not use them after this call. Each caller's exit
    ''' path passes the instances it currently holds.
    ''' </summary>
    Private Sub ReleaseDrawTools(ByVal p As System.Drawing.Pen, ByVal b As Brush, ByVal f As Font, ByVal sf As StringFormat)
        p.Dispose()
        b.Dispose()
        f.Dispose()
        sf.Dispose()
    End Sub

End Class
