' Draws the floor sections (Yuka Kukaku) of the current floor level onto the shared canvas and
' labels each one. For each section index it scans every CAD row and picks type-14 rows whose
' section, level and column-6 value match the section, mh.Kaisu and irl. It strokes each picked
' row as a thick line while growing a bounding box in mh.wxx1/wxx2/wyy1/wyy2. It then centres the
' label text from the last picked row in that box. CanvasGraphics must already be set when this
' runs, and the canvas transform ends as it started.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drawing surface shared with the rest of the form; the routine draws through it and flips its
    ''' Y scale twice per label, so the net transform is unchanged.
    ''' </summary>
    Dim CanvasGraphics As Graphics
    Private Sub DrawYukaKukakuForYukaGoseiInput()

        Dim jms(4) As Integer
        Dim myFont As System.Drawing.Font

        Dim itn As Integer
        Dim sid As Integer
        Dim it3 As Integer
        Dim mj As Integer
        Dim txt3mj As String = ""
        Dim sng1 As Single
        Dim sng2 As Single
        Dim stringF As System.Drawing.StringFormat
        Dim stringSize As System.Drawing.SizeF
        Dim myPen As Pen
        Dim myBrush As SolidBrush

        ' Base font size is 500; above a scaleFactor of 0.04 it shrinks in inverse proportion,
        ' e.g. 0.08 gives Fix(500*0.04/0.08) = 250, and never drops below 1.
        it3 = 500

        If (mh.scaleFactor > 0.04) Then
            it3 = Math.Max(1, Fix(it3 * 0.04 / mh.scaleFactor))
        End If
        myFont = New System.Drawing.Font(ml.Ό, it3, FontStyle.Bold)
        stringF = New StringFormat()
        myPen = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
        myPen.Dispose()
        myBrush.Dispose()

        ' Lines and label text share one earth-tone colour, and the 120-unit pen width gives the
        ' section borders a broad band.
        myPen = New Pen(ColorTranslator.FromOle(RGB(204, 153, 102)))
        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(204, 153, 102)))
        myPen.Width = 120

        mh.HekisenNO = 0

        ' With no CAD rows or no sections nothing is drawn, but the pen, brush, font and format
        ' are still disposed at the end.
        If mh.LineCount > 0 And mh.YukaKukakuCount > 0 Then
            For mj = 1 To mh.YukaKukakuCount
                txt3mj = ""
                ' A sid of 0 means no row has matched this section yet, so the first match sets
                ' the bounding box instead of widening it.
                sid = 0
                For it3 = 1 To mh.LineCount
                    ' A row is picked when column 9 is this section, column 8 is the current
                    ' level, column 0 is 14 and column 6 equals irl; with irl neither 1 nor 2 no
                    ' row matches.
                    If irl = 1 And mh.CadData(it3, 9) = mj And mh.CadData(it3, 8) = mh.Kaisu And
                        mh.CadData(it3, 0) = 14 And mh.CadData(it3, 6) = 1 Then
                        For itn = 1 To 4
                            ' Columns 1 to 4 hold x1, y1, x2, y2; Int(Val()) floors them to whole
                            ' pixels for DrawLine.
                            jms(itn) = Int(Val(mh.CadData(it3, itn)))
                        Next itn
                        CanvasGraphics.DrawLine(myPen, jms(1), jms(2), jms(3), jms(4))
                        If sid = 0 Then
                            ' The first match orders its endpoints so wxx1/wyy1 hold the minimum
                            ' and wxx2/wyy2 the maximum.
                            If Val(mh.CadData(it3, 1)) <= Val(mh.CadData(it3, 3)) Then
                                mh.wxx1 = Val(mh.CadData(it3, 1))
                                mh.wxx2 = Val(mh.CadData(it3, 3))
                            Else
                                mh.wxx2 = Val(mh.CadData(it3, 1))
                                mh.wxx1 = Val(mh.CadData(it3, 3))
                            End If
                            If Val(mh.CadData(it3, 2)) <= Val(mh.CadData(it3, 4)) Then
                                mh.wyy1 = Val(mh.CadData(it3, 2))
                                mh.wyy2 = Val(mh.CadData(it3, 4))
                            Else
                                mh.wyy2 = Val(mh.CadData(it3, 2))
                                mh.wyy1 = Val(mh.CadData(it3, 4))
                            End If
                            sid = 1
                        Else
                            ' Later matches widen the box only where an endpoint falls outside it.
                            If Val(mh.CadData(it3, 1)) <= Val(mh.CadData(it3, 3)) Then
                                If mh.wxx1 > Val(mh.CadData(it3, 1)) Then mh.wxx1 = Val(mh.CadData(it3, 1))
                                If mh.wxx2 < Val(mh.CadData(it3, 3)) Then mh.wxx2 = Val(mh.CadData(it3, 3))
                            Else
                                If mh.wxx1 > Val(mh.CadData(it3, 3)) Then mh.wxx1 = Val(mh.CadData(it3, 3))
                                If mh.wxx2 < Val(mh.CadData(it3, 1)) Then mh.wxx2 = Val(mh.CadData(it3, 1))
                            End If
                            If Val(mh.CadData(it3, 2)) <= Val(mh.CadData(it3, 4)) Then
                                If mh.wyy1 > Val(mh.CadData(it3, 2)) Then mh.wyy1 = Val(mh.CadData(it3, 2))
                                If mh.wyy2 < Val(mh.CadData(it3, 4)) Then mh.wyy2 = Val(mh.CadData(it3, 4))
                            Else
                                If mh.wyy1 > Val(mh.CadData(it3, 4)) Then mh.wyy1 = Val(mh.CadData(it3, 4))
                                If mh.wyy2 < Val(mh.CadData(it3, 2)) Then mh.wyy2 = Val(mh.CadData(it3, 2))
                            End If
                        End If
                        ' The label is column 5 of the last picked row, so if rows differ the last
                        ' one wins.
                        txt3mj = mh.CadData(it3, 5)
                    ElseIf irl = 2 And mh.CadData(it3, 9) = mj And mh.CadData(it3, 8) = mh.Kaisu And
                       mh.CadData(it3, 0) = 14 And mh.CadData(it3, 6) = 2 Then
                        For itn = 1 To 4
                            jms(itn) = Int(Val(mh.CadData(it3, itn)))
                        Next itn
                        CanvasGraphics.DrawLine(myPen, jms(1), jms(2), jms(3), jms(4))
                        If sid = 0 Then
                            If Val(mh.CadData(it3, 1)) <= Val(mh.CadData(it3, 3)) Then
                                mh.wxx1 = Val(mh.CadData(it3, 1))
                                mh.wxx2 = Val(mh.CadData(it3, 3))
                            Else
                                mh.wxx2 = Val(mh.CadData(it3, 1))
                                mh.wxx1 = Val(mh.CadData(it3, 3))
                            End If
                            If Val(mh.CadData(it3, 2)) <= Val(mh.CadData(it3, 4)) Then
                                mh.wyy1 = Val(mh.CadData(it3, 2))
                                mh.wyy2 = Val(mh.CadData(it3, 4))
                            Else
                                mh.wyy2 = Val(mh.CadData(it3, 2))
                                mh.wyy1 = Val(mh.CadData(it3, 4))
                            End If
                            sid = 1
                        Else
                            If Val(mh.CadData(it3, 1)) <= Val(mh.CadData(it3, 3)) Then
                                If mh.wxx1 > Val(mh.CadData(it3, 1)) Then mh.wxx1 = Val(mh.CadData(it3, 1))
                                If mh.wxx2 < Val(mh.CadData(it3, 3)) Then mh.wxx2 = Val(mh.CadData(it3, 3))
                            Else
                                If mh.wxx1 > Val(mh.CadData(it3, 3)) Then mh.wxx1 = Val(mh.CadData(it3, 3))
                                If mh.wxx2 < Val(mh.CadData(it3, 1)) Then mh.wxx2 = Val(mh.CadData(it3, 1))
                            End If
                            If Val(mh.CadData(it3, 2)) <= Val(mh.CadData(it3, 4)) Then
                                If mh.wyy1 > Val(mh.CadData(it3, 2)) Then mh.wyy1 = Val(mh.CadData(it3, 2))
                                If mh.wyy2 < Val(mh.CadData(it3, 4)) Then mh.wyy2 = Val(mh.CadData(it3, 4))
                            Else
                                If mh.wyy1 > Val(mh.CadData(it3, 4)) Then mh.wyy1 = Val(mh.CadData(it3, 4))
                                If mh.wyy2 < Val(mh.CadData(it3, 2)) Then mh.wyy2 = Val(mh.CadData(it3, 2))
                            End If
                        End If
                        txt3mj = mh.CadData(it3, 5)
                    End If
                Next it3
                If sid <> 0 Then
                    ' Flipping the Y axis keeps the text upright, which is why the Y coordinate is
                    ' negated when placing the string below.
                    CanvasGraphics.ScaleTransform(1, -1)
                    ' it3 was reused as the row counter, so it must be reset to 500 before the
                    ' font size is worked out again by the same rule.
                    it3 = 500
                    If (mh.scaleFactor > 0.04) Then
                        it3 = Math.Max(1, Fix(it3 * 0.04 / mh.scaleFactor))
                    End If
                    myFont.Dispose()
                    myFont = New System.Drawing.Font(ml.Ό, it3, FontStyle.Bold)

                    ' The label centre is the floored box midpoint, e.g. x 100..300 and y 200..400
                    ' give (200, 300).
                    jms(1) = Int((Val(mh.wxx1) + Val(mh.wxx2)) / 2)
                    jms(2) = Int((Val(mh.wyy1) + Val(mh.wyy2)) / 2)
                    stringSize = CanvasGraphics.MeasureString(txt3mj, myFont, 3000, stringF)
                    ' Half the measured size is subtracted to centre the text, e.g. an 80x40 label
                    ' at (200, 300) is drawn at (160, -320) in flipped space.
                    sng1 = jms(1) - Math.Round(stringSize.Width / 2, 0)
                    sng2 = -jms(2) - Math.Round(stringSize.Height / 2, 0)
                    CanvasGraphics.DrawString(txt3mj, myFont, myBrush, sng1, sng2)
                    ' The second flip restores the original transform before the next section's
                    ' lines are drawn.
                    CanvasGraphics.ScaleTransform(1, -1)
                End If
            Next mj
        End If
        ' The font, format, pen and brush are all created inside this routine, so each is disposed
        ' here once drawing ends.
        myFont.Dispose()
        stringF.Dispose()
        myPen.Dispose()
        myBrush.Dispose()
    End Sub
End Class
