' Hit-tests the click point ClickX/ClickY against rectangular zones built from CadData rows, and
' on the first zone hit it highlights or blanks that zone and writes its label. Zones are tried
' from Kaku4Count down to 1. Each zone takes its corners from the first two live rows (column 11 =
' 0) on the current floor (column 8 = Kaisu) whose column 9 holds the zone number and whose column
' 0 is 2 or 10, chosen by WorkSentakuSyile. Under WorkStyle 6 a hit only records the zone in
' SentakuKaku4Count; under any other style the zone's rows are moved into imz and zeroed in
' CadData before drawing. The result is left in ina (4 on a hit, 0 on a miss), in the wxx/wyy
' bounds and in RoomLabelText.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class maincad
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Surface that WorkStyle 4 and 5 draw on. The other styles draw on CanvasGraphics.
	''' </summary>
	Dim ioc As System.Drawing.Graphics
    ''' <summary>
    ''' Label of the zone being tested. The scan sets it from column 5 of the zone's second row, and
    ''' the drawing code may prefix or replace it before measuring.
    ''' </summary>
    Dim RoomLabelText As String
    Private Sub PickKaku4Zone()
		Dim kjind As Object
		Dim kjkk As Integer
		Dim nullname As System.Drawing.Rectangle
		Dim fonts1 As System.Drawing.Font
		Dim ln As Integer
		Dim k4cnt As Integer
		Dim kjhwk As Integer
        Dim kjhwk1 As Integer
		Dim kjhwk3 As Integer
        Dim ssjy As Integer = 250

        ' Shrinks the label font as scaleFactor grows above 0.04. For example, 0.08 gives
        ' Fix(250*0.04/0.08) = 125, and the floor of 1 keeps the size positive at very large
        ' factors.
        If ma.mh.scaleFactor > 0.04 Then
            ssjy = Math.Max(1, Fix(ssjy * 0.04 / ma.mh.scaleFactor))
        End If

        fonts1 = New System.Drawing.Font(ma.ml.font(), ssjy, System.Drawing.FontStyle.Regular)
		Dim strFormat As New System.Drawing.StringFormat
		Dim stritemsize As System.Drawing.SizeF
		Dim SF As Single
		Dim PF As Single
		Dim mojipen As System.Drawing.Pen
		Dim bt1 As System.Drawing.SolidBrush
		Dim xmin As Object
		Dim xmax As Object
		Dim ymin As Object
		Dim ymax As Object
		mojipen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
        bt1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 255))) ' 文字の色

        xmin = 0
		xmax = 0
		ymin = 0
		ymax = 0

		' Counts downward, so where zones overlap, the highest-numbered zone containing the click
		' is the one picked.
		For k4cnt = ma.mh.Kaku4Count To 1 Step -1
            ' kjkk counts the matching rows found so far for this zone: 0 for none, 1 after the
            ' first corner row, 2 once the bounds are complete.
            kjkk = 0
			For ln = 1 To ma.mh.LineCount
                ' The WorkSentakuSyile = 0 branch only accepts rows of type 2. The branch below
                ' only accepts type 10 when WorkSentakuSyile is 6.
                If (ma.mh.WorkSentakuSyile = 0) And (ma.mh.CadData(ln, 9) = k4cnt) And (ma.mh.CadData(ln, 8) = ma.mh.Kaisu) And (ma.mh.CadData(ln, 0) = 2) And (ma.mh.CadData(ln, 11) = 0) Then
                    If (kjkk = 0) Then
                        ' The first row supplies x1 from column 1 and both y bounds from columns 2
                        ' and 4.
                        ma.mh.wxx1 = ma.mh.CadData(ln, 1)
                        ma.mh.wyy1 = ma.mh.CadData(ln, 2)
                        ma.mh.wyy2 = ma.mh.CadData(ln, 4)
                        kjkk = 1
                    ElseIf (kjkk = 1) Then
						kjkk = 2
                        ' The second row supplies the other x from column 3. If that equals x1,
                        ' its column 1 is used instead, so the zone does not collapse to zero
                        ' width.
                        ma.mh.wxx2 = ma.mh.CadData(ln, 3)
                        If (ma.mh.wxx2 = ma.mh.wxx1) Then
                            ma.mh.wxx2 = ma.mh.CadData(ln, 1)
                        End If
                        RoomLabelText = ma.mh.CadData(ln, 5)
                        ma.mh.SitumeiHyoji = ma.mh.CadData(ln, 14)
                        ' The zone is complete after two rows, so the rest of the line scan is
                        ' abandoned and the hit test runs.
                        GoTo check1
                    End If

                ElseIf (ma.mh.WorkSentakuSyile = 6) And (ma.mh.CadData(ln, 9) = k4cnt) And (ma.mh.CadData(ln, 8) = ma.mh.Kaisu) And (ma.mh.CadData(ln, 0) = 10) And (ma.mh.CadData(ln, 11) = 0) Then
                    ' With Radio小屋裏 checked, a row whose column 15 is 1 makes check0 skip this
                    ' whole zone, and any other value is accepted. With Radio太陽Ｐ checked, a column
                    ' 15 of 0 skips the zone. With neither checked, every matching row is
                    ' accepted.
                    If Radio小屋裏.Checked Then
                        If Val(ma.mh.CadData(ln, 15)) <> 1 Then
                            GoTo miss1
                        End If
                        GoTo check0
                    Else
                        If Radio太陽Ｐ.Checked = True Then
                            If Val(ma.mh.CadData(ln, 15)) = 0 Then
                                GoTo check0
                            End If
                        End If
                    End If
miss1:
                    If kjkk = 0 Then
                        ma.mh.wxx1 = ma.mh.CadData(ln, 1)
                        ma.mh.wyy1 = ma.mh.CadData(ln, 2)
                        ma.mh.wyy2 = ma.mh.CadData(ln, 4)
                        kjkk = 1
                    ElseIf kjkk = 1 Then
                        kjkk = 2
                        ma.mh.wxx2 = ma.mh.CadData(ln, 3)
                        If ma.mh.wxx2 = ma.mh.wxx1 Then
                            ma.mh.wxx2 = ma.mh.CadData(ln, 1)
                        End If
                        ' In this mode the label is column 5 formatted with ma.ml.lmt(). kjhwk
                        ' keeps column 15 so the drawing code below can choose the label form.
                        RoomLabelText = Format(ma.mh.CadData(ln, 5), ma.ml.lmt())
                        kjhwk = Val(ma.mh.CadData(ln, 15))
                        GoTo check1
                    End If
                End If
            Next ln
            ' Reached when fewer than two rows matched. The zone has no bounds, so it is skipped
            ' without a hit test.
            Continue For
check1:

			' Sorts the two corners into min and max, because the rows may list them in either
			' order.
			If ma.mh.wxx1 < ma.mh.wxx2 Then
                xmin = ma.mh.wxx1
                xmax = ma.mh.wxx2

            Else
                xmax = ma.mh.wxx1
                xmin = ma.mh.wxx2
			End If

			If ma.mh.wyy1 < ma.mh.wyy2 Then
                ymin = ma.mh.wyy1
                ymax = ma.mh.wyy2
			Else
                ymax = ma.mh.wyy1
                ymin = ma.mh.wyy2
			End If

            ' The test uses strict inequalities, so a click exactly on an edge misses the zone.
            If (xmin < ClickX) And (ClickX < xmax) And (ymin < ClickY) And (ClickY < ymax) Then
                If (ma.mh.WorkStyle = 6) Then
                    ' WorkStyle 6 only records the selected zone number and leaves CadData
                    ' untouched.
                    ma.mh.SentakuKaku4Count = k4cnt
                    ' For zone 1, the zone stays 1 when any row is tagged with zone 1 for the
                    ' current mode, and falls back to Kaku4Count otherwise. The same remapping is
                    ' applied to kjind below.
                    If ma.mh.SentakuKaku4Count = 1 Then
                        kjhwk1 = 0
                        For ln = 1 To ma.mh.LineCount
                            If (ma.mh.WorkSentakuSyile = 0) And (ma.mh.CadData(ln, 9) = 1) And (ma.mh.CadData(ln, 8) = ma.mh.Kaisu) And (ma.mh.CadData(ln, 0) = 2) And (ma.mh.CadData(ln, 11) = 0) Then
                                kjhwk1 = 1
                            ElseIf (ma.mh.WorkSentakuSyile = 6) And (ma.mh.CadData(ln, 9) = 1) And (ma.mh.CadData(ln, 8) = ma.mh.Kaisu) And (ma.mh.CadData(ln, 0) = 10) And (ma.mh.CadData(ln, 11) = 0) Then
                                kjhwk1 = 1
                            End If
                        Next ln
                        If kjhwk1 = 1 Then
                            ma.mh.SentakuKaku4Count = 1
                        Else
                            ma.mh.SentakuKaku4Count = ma.mh.Kaku4Count
                        End If
                    End If
                Else
                    kjind = k4cnt
                    Select Case kjind
                        Case 1

                            kjhwk1 = 0
                            For ln = 1 To ma.mh.LineCount
                                If (ma.mh.WorkSentakuSyile = 0) And (ma.mh.CadData(ln, 9) = 1) And (ma.mh.CadData(ln, 8) = ma.mh.Kaisu) And (ma.mh.CadData(ln, 0) = 2) And (ma.mh.CadData(ln, 11) = 0) Then
                                    kjhwk1 = 1
                                ElseIf (ma.mh.WorkSentakuSyile = 6) And (ma.mh.CadData(ln, 9) = 1) And (ma.mh.CadData(ln, 8) = ma.mh.Kaisu) And (ma.mh.CadData(ln, 0) = 10) And (ma.mh.CadData(ln, 11) = 0) Then
                                    kjhwk1 = 1
                                End If
                            Next ln
                            If kjhwk1 = 1 Then
                                kjind = 1
                            Else
                                kjind = ma.mh.Kaku4Count
                            End If
                    End Select
                    ' kjhwk3 numbers the copied rows from 1 in imz.
                    kjhwk3 = 0
                    For ln = 1 To ma.mh.LineCount
                        If (ma.mh.WorkSentakuSyile = 0) And (ma.mh.CadData(ln, 9) = kjind) And (ma.mh.CadData(ln, 8) = ma.mh.Kaisu) And (ma.mh.CadData(ln, 0) = 2) And (ma.mh.CadData(ln, 11) = 0) Then
                            kjhwk3 = kjhwk3 + 1
                            kjkk = 0
                            Do
                                ' Copies columns 0 to 15 of each row of the zone into imz and
                                ' zeroes them in CadData. Because column 0 becomes 0, those rows
                                ' no longer match type 2 or 10 in later scans.
                                imz(kjhwk3, kjkk) = ma.mh.CadData(ln, kjkk)
                                ma.mh.CadData(ln, kjkk) = 0
                                kjkk = kjkk + 1
                            Loop Until kjkk > 15
                        ElseIf (ma.mh.WorkSentakuSyile = 6) And (ma.mh.CadData(ln, 9) = kjind) And (ma.mh.CadData(ln, 8) = ma.mh.Kaisu) And (ma.mh.CadData(ln, 0) = 10) And (ma.mh.CadData(ln, 11) = 0) Then
                            kjhwk3 = kjhwk3 + 1

                            kjkk = 0
                            Do
                                imz(kjhwk3, kjkk) = ma.mh.CadData(ln, kjkk)
                                ma.mh.CadData(ln, kjkk) = 0
                                kjkk = kjkk + 1
                            Loop Until kjkk > 15
                        End If
                    Next ln

                End If
                ' Writes the sorted bounds back, so wxx1/wyy1 is now the lower corner used as the
                ' rectangle origin.
                ma.mh.wxx1 = xmin
                ma.mh.wxx2 = xmax
                ma.mh.wyy1 = ymin
                ma.mh.wyy2 = ymax

                nullname.X = Int(Val(ma.mh.wxx1))
                nullname.Y = Int(Val(ma.mh.wyy1))
                ' Int truncates the sizes. For example, x from 10.7 to 20.2 gives X = 10 and Width
                ' = 9.
                nullname.Width = Int(Math.Abs(Val(ma.mh.wxx1) - Val(ma.mh.wxx2)))
                nullname.Height = Int(Math.Abs(Val(ma.mh.wyy1) - Val(ma.mh.wyy2)))
                ' WorkStyle 1 fills the zone white on CanvasGraphics, 6 highlights it on CanvasGraphics, and 4 and 5
                ' highlight it on ioc.
                If ma.mh.WorkStyle = 1 Then
                    bt1.Dispose()
                    bt1 = New System.Drawing.SolidBrush(System.Drawing.Color.White) '白

                    CanvasGraphics.FillRectangle(bt1, nullname)
                ElseIf ma.mh.WorkStyle = 6 Then
                    bt1.Dispose()
                    bt1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 204, 255))) '色指定
                    CanvasGraphics.FillRectangle(bt1, nullname)
                    mojipen.Dispose()
                    mojipen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255))) '円の色
                    CanvasGraphics.DrawRectangle(mojipen, nullname)


                    If ma.mh.WorkSentakuSyile = 0 Then '作図中線
                        ' The y axis is flipped before the text is drawn so that it does not come
                        ' out upside down. The centre y is negated to match, and the second
                        ' ScaleTransform restores the transform for later drawing.
                        CanvasGraphics.ScaleTransform(1.0!, -1.0!) 'y軸反転

                        bt1.Dispose()
                        bt1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                        stritemsize = CanvasGraphics.MeasureString(RoomLabelText, fonts1, 3000, strFormat)

                        ' Centres the text on the zone. For example, x from 100 to 300 with a text
                        ' width of 40 gives SF = 200 - 20 = 180.
                        SF = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2) - Math.Round(stritemsize.Width / 2, 0)
                        PF = -Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2) - Math.Round(stritemsize.Height / 2, 0)

                        CanvasGraphics.DrawString(RoomLabelText, fonts1, bt1, SF, PF)

                        CanvasGraphics.ScaleTransform(1.0!, -1.0!)
                    ElseIf ma.mh.WorkSentakuSyile = 6 Then  '改訂済みの文字
                        CanvasGraphics.ScaleTransform(1.0!, -1.0!)

                        bt1.Dispose()
                        bt1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                        ' kjhwk is the column 15 value saved during the scan. A value of 1
                        ' replaces the label with ma.ml.ouw(); any other value prefixes it with
                        ' ma.ml.oux().
                        If kjhwk = 1 Then
                            RoomLabelText = ma.ml.ouw()
                        Else
                            RoomLabelText = ma.ml.oux() & RoomLabelText
                        End If
                        stritemsize = CanvasGraphics.MeasureString(RoomLabelText, fonts1, 3000, strFormat)

                        SF = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2) - Math.Round(stritemsize.Width / 2, 0)
                        PF = -Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2) - Math.Round(stritemsize.Height / 2, 0)

                        CanvasGraphics.DrawString(RoomLabelText, fonts1, bt1, SF, PF)

                        CanvasGraphics.ScaleTransform(1.0!, -1.0!)
                    End If
                ElseIf (ma.mh.WorkStyle = 4) Or (ma.mh.WorkStyle = 5) Then
                    bt1.Dispose()
                    bt1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 204, 255))) '色指定

                    ' Styles 4 and 5 repeat the style 6 highlight and label steps, but draw them
                    ' on ioc.
                    ioc.FillRectangle(bt1, nullname)

                    mojipen.Dispose()
                    mojipen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255))) '円の色

                    ioc.DrawRectangle(mojipen, nullname)

                    If ma.mh.WorkSentakuSyile = 0 Then
                        ioc.ScaleTransform(1.0!, -1.0!) 'y軸反転

                        bt1.Dispose()
                        bt1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                        stritemsize = ioc.MeasureString(RoomLabelText, fonts1, 3000, strFormat)

                        SF = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2) - Math.Round(stritemsize.Width / 2, 0)
                        PF = -Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2) - Math.Round(stritemsize.Height / 2, 0)

                        ioc.DrawString(RoomLabelText, fonts1, bt1, SF, PF)

                        ioc.ScaleTransform(1.0!, -1.0!)

                    ElseIf ma.mh.WorkSentakuSyile = 6 Then
                        ioc.ScaleTransform(1.0!, -1.0!)

                        bt1.Dispose()
                        bt1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                        If kjhwk = 1 Then
                            RoomLabelText = ma.ml.ouw()
                        Else
                            RoomLabelText = ma.ml.oux() & RoomLabelText
                        End If
                        stritemsize = ioc.MeasureString(RoomLabelText, fonts1, 3000, strFormat)

                        SF = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2) - Math.Round(stritemsize.Width / 2, 0)
                        PF = -Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2) - Math.Round(stritemsize.Height / 2, 0)


                        ioc.DrawString(RoomLabelText, fonts1, bt1, SF, PF)

                        ioc.ScaleTransform(1.0!, -1.0!)
                    End If
                End If
                ' ina = 4 signals a hit to the caller. The Label1 exit skips the reset below, so
                ' SentakuKaku4Count keeps its value.
                ina = 4

                GoTo Label1
            End If
check0:
        Next k4cnt

        ' No zone contained the click, so the selection and ina are both cleared.
        ma.mh.SentakuKaku4Count = 0
        ina = 0

        ' Both exits dispose the same four objects. bt1 and mojipen refer to whichever brush and
        ' pen were created last, because every earlier one was disposed before it was replaced.
        fonts1.Dispose()
        strFormat.Dispose()
        mojipen.Dispose()
        bt1.Dispose()
        Return
Label1:
        fonts1.Dispose()
        strFormat.Dispose()
        mojipen.Dispose()
        bt1.Dispose()
        Return
    End Sub
End Class
