' Draws two overlays onto CanvasGraphics from the shared row table ma.mh.CadData, reading rows 1
' to LineCount. In each row, column 0 holds a kind code (2, 5 or 500), columns 1 to 4 hold segment
' endpoints, column 8 holds the storey and column 9 holds the shape number.
' DrawRoomNamesChosenStorey centres the column 5 text of each shape on one chosen storey.
' DrawFloorOutlinesAllStoreys strokes every segment of those kinds in grey. Each method creates
' its own font, brush, pen and string-format objects and disposes them before returning.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form


    Private Sub DrawRoomNamesChosenStorey()  '部屋名の描画
        Dim kosu(4) As Integer
        Dim fnt As Font
        Dim i, j, bF As Integer
        Dim kx, ky, px, py As Single
        ' Grey brush for every label; it is disposed on both the early-exit path and the normal
        ' path.
        Dim brs As New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(100, 100, 100)))
        Dim fSi As Integer '20120508追加
        Dim kSn As Integer
        Dim sHndl As System.Drawing.StringFormat
        Dim sSize As SizeF
        Dim waku As String = ""

        fSi = 250
        ' The font size is 250 at scaleFactor 0.04 or below and shrinks in inverse proportion
        ' above it. For example, 0.08 gives Fix(250*0.04/0.08) = 125, and the Max keeps the size
        ' at least 1.
        If ma.mh.scaleFactor > 0.04 Then fSi = Math.Max(1, Fix(fSi * 0.04 / ma.mh.scaleFactor))
        fnt = New Font(ma.ml.Ό() _
                       , fSi, FontStyle.Regular)
        sHndl = New StringFormat

        Dim czz As String = ""

        ' The neighbouring storey (Kaisu minus or plus 1) is used only when iqj is 2 and iqi is
        ' False. If neither radio button is checked in that case, kSn keeps its initial 0.
        If iqj = 2 And iqi = False Then
            If RadioButton下階.Checked = True Then
                kSn = ma.mh.Kaisu - 1
            ElseIf RadioButton上階.Checked = True Then
                kSn = ma.mh.Kaisu + 1
            End If
        Else
            kSn = ma.mh.Kaisu
        End If

        ' With labels switched off, nothing is drawn, but the three GDI objects created above are
        ' still released.
        If 部屋名表示ToolStripMenuItem.Checked = False Then
            fnt.Dispose()
            brs.Dispose()
            sHndl.Dispose()
            Exit Sub
        End If


        If ma.mh.LineCount > 0 And ma.mh.Kaku4Count > 0 Then
            ' For each quadrilateral number j, kind-2 rows on storey kSn are counted in bF. Their
            ' extents are merged into a bounding box held in the shared fields wxx1, wxx2, wyy1
            ' and wyy2.
            For j = 1 To ma.mh.Kaku4Count
                bF = 0
                For i = 1 To ma.mh.LineCount
                    If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = kSn And ma.mh.CadData(i, 0) = 2 Then
                        bF = bF + 1
                        If bF = 1 Then

                            ' The first matching row seeds the box, ordering each coordinate pair
                            ' so that wxx1 ≤ wxx2 and wyy1 ≤ wyy2.
                            If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                ma.mh.wxx1 = Val(ma.mh.CadData(i, 1))
                                ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                            Else
                                ma.mh.wxx2 = Val(ma.mh.CadData(i, 1))
                                ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                            End If
                            If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                ma.mh.wyy1 = Val(ma.mh.CadData(i, 2))
                                ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                            Else
                                ma.mh.wyy2 = Val(ma.mh.CadData(i, 2))
                                ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                            End If
                        ElseIf bF = 2 Or bF = 3 Or bF = 4 Then
                            ' Rows 2 to 4 only widen the box. Any fifth or later row with the same
                            ' j is ignored.
                            If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                If ma.mh.wxx1 > Val(ma.mh.CadData(i, 1)) Then ma.mh.wxx1 = Val(ma.mh.CadData(i, 1))
                                If ma.mh.wxx2 < Val(ma.mh.CadData(i, 3)) Then ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                            Else
                                If ma.mh.wxx1 > Val(ma.mh.CadData(i, 3)) Then ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                                If ma.mh.wxx2 < Val(ma.mh.CadData(i, 1)) Then ma.mh.wxx2 = Val(ma.mh.CadData(i, 1))
                            End If
                            If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then

                                If ma.mh.wyy1 > Val(ma.mh.CadData(i, 2)) Then ma.mh.wyy1 = Val(ma.mh.CadData(i, 2))
                                If ma.mh.wyy2 < Val(ma.mh.CadData(i, 4)) Then ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                            Else
                                If ma.mh.wyy1 > Val(ma.mh.CadData(i, 4)) Then ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                                If ma.mh.wyy2 < Val(ma.mh.CadData(i, 2)) Then ma.mh.wyy2 = Val(ma.mh.CadData(i, 2))
                            End If

                            ' The label is drawn once, when the fourth row arrives, and is taken
                            ' from that row. Column 14 equal to 1 suppresses it.
                            If bF = 4 Then
                                '部屋名 20120214
                                If (ma.mh.CadData(i, 0) = 2 Or ma.mh.CadData(i, 0) = 5) AndAlso ma.mh.CadData(i, 14) <> 1 Then
                                    czz = ma.mh.CadData(i, 5)
                                    ' The canvas is flipped vertically so the text is not drawn
                                    ' upside down, and the second ScaleTransform below flips it
                                    ' back. Dropping either call would leave all later drawing
                                    ' mirrored.
                                    CanvasGraphics.ScaleTransform(1, -1)
                                    ' The label sits at the box centre, truncated by Int. For a
                                    ' box from x 0 to 1000 and y 0 to 501, the centre is (500,
                                    ' 250).
                                    kosu(1) = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2)
                                    kosu(2) = Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2)

                                    sSize = CanvasGraphics.MeasureString(czz, fnt, 3000, sHndl)
                                    ' Half the measured text size is subtracted so the string is
                                    ' centred on the point. The Y value is negated because of the
                                    ' flip above.
                                    kx = kosu(1) - Math.Round(sSize.Width / 2, 0)
                                    ky = -kosu(2) - Math.Round(sSize.Height / 2, 0)
                                    CanvasGraphics.DrawString(czz, fnt, brs, kx, ky)
                                    CanvasGraphics.ScaleTransform(1, -1)

                                End If
                            End If
                        End If
                    End If
                Next i
            Next j
        End If

        If ma.mh.LineCount > 0 And ma.mh.Kaku3Count > 0 Then
            For j = 1 To ma.mh.Kaku3Count
                bF = 0
                For i = 1 To ma.mh.LineCount
                    ' For triangles (kind 5), each of the first three matching rows contributes
                    ' its start point from columns 1 and 2 to ios and iot.
                    If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = kSn And ma.mh.CadData(i, 0) = 5 Then
                        bF = bF + 1
                        If bF = 1 Then
                            ios(0) = ma.mh.CadData(i, 1)
                            iot(0) = ma.mh.CadData(i, 2)
                            ios(3) = ma.mh.CadData(i, 1)
                            iot(3) = ma.mh.CadData(i, 2)
                        ElseIf bF = 2 Then
                            ios(1) = ma.mh.CadData(i, 1)
                            iot(1) = ma.mh.CadData(i, 2)
                        ElseIf bF = 3 Then
                            ios(2) = ma.mh.CadData(i, 1)
                            iot(2) = ma.mh.CadData(i, 2)
                            '部屋名 20120214
                            If (ma.mh.CadData(i, 0) = 2 Or ma.mh.CadData(i, 0) = 5) AndAlso ma.mh.CadData(i, 14) <> 1 Then
                                czz = ma.mh.CadData(i, 5)
                                CanvasGraphics.ScaleTransform(1, -1)
                                ' The label goes at the centroid of the three start points. For
                                ' example, (0,0), (300,0) and (0,300) give (100,100), truncated by
                                ' Int.
                                kosu(1) = Int((Val(ios(0)) + Val(ios(1)) + Val(ios(2))) / 3)
                                kosu(2) = Int((Val(iot(0)) + Val(iot(1)) + Val(iot(2))) / 3)

                                sSize = CanvasGraphics.MeasureString(czz, fnt, 3000, sHndl)
                                kx = kosu(1) - Math.Round(sSize.Width / 2, 0)
                                ky = -kosu(2) - Math.Round(sSize.Height / 2, 0)
                                CanvasGraphics.DrawString(czz, fnt, brs, kx, ky)
                                CanvasGraphics.ScaleTransform(1, -1)

                            End If
                        End If
                    End If
                Next i
            Next j
        End If

        If ma.mh.LineCount > 0 And ma.mh.TakakuYukaCount > 0 Then
            For j = 1 To ma.mh.TakakuYukaCount
                For i = 1 To ma.mh.LineCount
                    ' For kind 500, only the first matching row of each shape number is used,
                    ' because every path through the If leaves the inner loop. RoomLabelText and
                    ' SitumeiHyoji are written to shared state as a side effect.
                    If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = kSn And ma.mh.CadData(i, 0) = 500 Then
                        waku = ""
                        If Val(ma.mh.CadData(i, 5)) = 0 Then
                            waku = ma.mh.CadData(i, 5)
                        End If
                        RoomLabelText = (ma.mh.CadData(i, 5))
                        ma.mh.SitumeiHyoji = ma.mh.CadData(i, 14)

                        ' These shapes carry an explicit label position in columns 12 and 13
                        ' instead of a position computed from their edges.
                        px = ma.mh.CadData(i, 12)
                        py = ma.mh.CadData(i, 13)
                        If 部屋名表示ToolStripMenuItem.Checked = True Then
                            ' A hidden flag, or text equal to ml.kfb(), skips this shape only and
                            ' moves on to the next j. At that point the canvas has not yet been
                            ' flipped.
                            If ma.mh.SitumeiHyoji = 1 Then Exit For
                            If RoomLabelText = ma.ml.kfb() Then Exit For
                            CanvasGraphics.ScaleTransform(1, -1)

                            sSize = CanvasGraphics.MeasureString(RoomLabelText, fnt, 3000, sHndl)
                            kx = px - Math.Round(sSize.Width / 2, 0)
                            ky = -py - Math.Round(sSize.Height / 2, 0)
                            CanvasGraphics.DrawString(RoomLabelText, fnt, brs, kx, ky)
                            CanvasGraphics.ScaleTransform(1, -1)
                        End If
                        Exit For
                    End If
                Next i
            Next j
        End If

        ' The font, brush and format are disposed here, so they are rebuilt on every call.
        fnt.Dispose()
        brs.Dispose()
        sHndl.Dispose()

    End Sub

    ''' <summary>
    ''' Every kind-2, kind-5 and kind-500 row is stroked without checking column 8, so segments from
    ''' all storeys appear together.
    ''' </summary>
    Private Sub DrawFloorOutlinesAllStoreys()  '補助線の描画
        Dim kosu() As Integer
        Dim i, j As Integer
        Dim map As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(100, 100, 100)))

        ReDim kosu(4)

        ' When the table is empty, the pen is disposed and nothing is drawn.
        If ma.mh.LineCount = 0 Then  '2012.09.26
            map.Dispose()
            Exit Sub
        End If
        For i = 1 To ma.mh.LineCount
            If ma.mh.CadData(i, 0) = 2 Or ma.mh.CadData(i, 0) = 5 Or ma.mh.CadData(i, 0) = 500 Then
                For j = 1 To 4
                    ' Endpoints are truncated with Int, which rounds toward negative infinity, so
                    ' -2.5 becomes -3.
                    kosu(j) = Int((Val(ma.mh.CadData(i, j))))
                Next j
                CanvasGraphics.DrawLine(map, kosu(1), kosu(2), kosu(3), kosu(4))
            End If
        Next i
        map.Dispose()
    End Sub

End Class
