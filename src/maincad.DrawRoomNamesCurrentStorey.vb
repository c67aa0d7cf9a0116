' Draws room-name text on CanvasGraphics for rows of ma.mh.CadData whose column 8 equals
' ma.mh.Kaisu, and only while 部屋名表示ToolStripMenuItem is checked. It makes three passes over all
' CadData rows. Groups of four type-2 lines are labelled at the centre of their bounding box,
' groups of three type-5 lines at the centroid of their start points, and type-500 rows at the
' point held in their own columns 12 and 13. Column 9 ties a row to its group, column 5 gives the
' name, and a 1 in column 14 suppresses the label. The four-sided pass keeps its running box in
' ma.mh.wxx1, wxx2, wyy1 and wyy2, so those fields still hold the last box after the call.
Partial Public Class maincad
    Inherits Form

    Private Sub DrawRoomNamesCurrentStorey()
        Dim cnt As Integer
        Dim roomName As String = ""

        Dim plp(4) As Integer
        Dim fnt As Font
        Dim fmt As StringFormat

        ' Base font size, used unchanged when ma.mh.scaleFactor is 0.04 or less.
        Dim jfs As Single = 250
        Dim sss As String = ""
        ' Every label in all three passes is drawn with this mid-grey brush.
        Dim csb As New SolidBrush(ColorTranslator.FromOle(RGB(100, 100, 100)))


        ' Shrinks the font in inverse proportion to the scale above 0.04. A scaleFactor of 0.08
        ' gives Fix(250*0.04/0.08) = 125, while a large factor such as 20 gives Fix(0.5) = 0,
        ' which Math.Max lifts to 1 so the Font is never built with a zero size.
        If ma.mh.scaleFactor > 0.04 Then
            jfs = Math.Max(1, Fix(jfs * 0.04 / ma.mh.scaleFactor))
        Else

        End If
        fnt = New Font(ma.ml.Ό, jfs, FontStyle.Regular)
        fmt = New StringFormat
        Dim plx As Single, ply As Single
        If 部屋名表示ToolStripMenuItem.Checked = True Then
            If ma.mh.LineCount > 0 And ma.mh.Kaku4Count > 0 Then
                ' Each group number i needs a full scan of all LineCount rows, so this pass makes
                ' Kaku4Count times LineCount checks.
                For i = 1 To ma.mh.Kaku4Count
                    cnt = 0
                    For j = 1 To ma.mh.LineCount
                        If ma.mh.CadData(j, 9) = i And ma.mh.CadData(j, 8) = ma.mh.Kaisu And ma.mh.CadData(j, 0) = 2 Then
                            cnt = cnt + 1

                            ' The first matching line seeds the box with its endpoints sorted so
                            ' that wxx1 <= wxx2 and wyy1 <= wyy2; later lines can only widen it.
                            If cnt = 1 Then
                                If Val(ma.mh.CadData(j, 1)) <= Val(ma.mh.CadData(j, 3)) Then
                                    ma.mh.wxx1 = Val(ma.mh.CadData(j, 1))
                                    ma.mh.wxx2 = Val(ma.mh.CadData(j, 3))
                                Else
                                    ma.mh.wxx2 = Val(ma.mh.CadData(j, 1))
                                    ma.mh.wxx1 = Val(ma.mh.CadData(j, 3))
                                End If
                                If Val(ma.mh.CadData(j, 2)) <= Val(ma.mh.CadData(j, 4)) Then
                                    ma.mh.wyy1 = Val(ma.mh.CadData(j, 2))
                                    ma.mh.wyy2 = Val(ma.mh.CadData(j, 4))
                                Else
                                    ma.mh.wyy2 = Val(ma.mh.CadData(j, 2))
                                    ma.mh.wyy1 = Val(ma.mh.CadData(j, 4))
                                End If

                            ElseIf cnt = 2 Or cnt = 3 Or cnt = 4 Then
                                ' Lines two to four widen the box with whichever endpoint lies
                                ' outside it. A fifth or later matching line in the same group
                                ' falls to the empty Else and changes nothing.
                                If Val(ma.mh.CadData(j, 1)) <= Val(ma.mh.CadData(j, 3)) Then
                                    If ma.mh.wxx1 > Val(ma.mh.CadData(j, 1)) Then
                                        ma.mh.wxx1 = Val(ma.mh.CadData(j, 1))
                                    End If
                                    If ma.mh.wxx2 < Val(ma.mh.CadData(j, 3)) Then
                                        ma.mh.wxx2 = Val(ma.mh.CadData(j, 3))
                                    End If
                                Else
                                    If ma.mh.wxx1 > Val(ma.mh.CadData(j, 3)) Then
                                        ma.mh.wxx1 = Val(ma.mh.CadData(j, 3))
                                    End If
                                    If ma.mh.wxx2 < Val(ma.mh.CadData(j, 1)) Then
                                        ma.mh.wxx2 = Val(ma.mh.CadData(j, 1))
                                    End If
                                End If

                                If Val(ma.mh.CadData(j, 2)) <= Val(ma.mh.CadData(j, 4)) Then
                                    If ma.mh.wyy1 > Val(ma.mh.CadData(j, 2)) Then
                                        ma.mh.wyy1 = Val(ma.mh.CadData(j, 2))
                                    End If
                                    If ma.mh.wyy2 < Val(ma.mh.CadData(j, 4)) Then
                                        ma.mh.wyy2 = Val(ma.mh.CadData(j, 4))
                                    End If
                                Else
                                    If ma.mh.wyy1 > Val(ma.mh.CadData(j, 4)) Then
                                        ma.mh.wyy1 = Val(ma.mh.CadData(j, 4))
                                    End If
                                    If ma.mh.wyy2 < Val(ma.mh.CadData(j, 2)) Then
                                        ma.mh.wyy2 = Val(ma.mh.CadData(j, 2))
                                    End If
                                End If


                                ' The label is drawn only once the fourth line has been merged, so
                                ' a group with fewer than four matching lines gets no label.
                                If cnt = 4 Then
                                    If ma.mh.CadData(j, 0) = 2 Or ma.mh.CadData(j, 0) = 5 Then
                                        If ma.mh.CadData(j, 14) <> 1 Then
                                            roomName = ma.mh.CadData(j, 5)
                                            ' While y is flipped the text reads upright, which is
                                            ' why the y position below is negated. The identical
                                            ' call after DrawString restores the transform, since
                                            ' scaling by -1 twice cancels out.
                                            CanvasGraphics.ScaleTransform(1, -1)
                                            ' Int floors the midpoint, so a box from 1 to 4 gives
                                            ' 2 and one from -4 to -1 gives -3.
                                            plp(1) = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2)
                                            plp(2) = Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2)
                                            Dim sf As SizeF = CanvasGraphics.MeasureString(roomName, fnt, 3000, fmt)
                                            ' Centres the text on the point. For a centre of
                                            ' (1000, 500) and a measured size of 200 by 40, the
                                            ' text starts at (900, -520) in the flipped space.
                                            plx = plp(1) - Math.Round(sf.Width / 2, 0)
                                            ply = -plp(2) - Math.Round(sf.Height / 2, 0)
                                            CanvasGraphics.DrawString(roomName, fnt, csb, plx, ply)
                                            CanvasGraphics.ScaleTransform(1, -1)
                                        End If
                                    End If
                                End If

                            Else

                            End If
                        End If
                    Next
                Next
            End If
            '三角を検索
            If ma.mh.LineCount > 0 And ma.mh.Kaku3Count > 0 Then
                For i = 1 To ma.mh.Kaku3Count
                    cnt = 0
                    For j = 1 To ma.mh.LineCount
                        ' Triangle groups use type-5 rows and only the start point (columns 1 and
                        ' 2) of each of the first three matching lines, taken in row order.
                        If ma.mh.CadData(j, 9) = i And ma.mh.CadData(j, 8) = ma.mh.Kaisu And ma.mh.CadData(j, 0) = 5 Then
                            cnt = cnt + 1

                            If cnt = 1 Then
                                ios(0) = ma.mh.CadData(j, 1)
                                iot(0) = ma.mh.CadData(j, 2)
                                ' Slot 3 repeats the first vertex; nothing in this method reads
                                ' it.
                                ios(3) = ma.mh.CadData(j, 1)
                                iot(3) = ma.mh.CadData(j, 2)
                            ElseIf cnt = 2 Then
                                ios(1) = ma.mh.CadData(j, 1)
                                iot(1) = ma.mh.CadData(j, 2)
                            ElseIf cnt = 3 Then
                                ios(2) = ma.mh.CadData(j, 1)
                                iot(2) = ma.mh.CadData(j, 2)

                                If ma.mh.CadData(j, 0) = 2 Or ma.mh.CadData(j, 0) = 5 Then
                                    If ma.mh.CadData(j, 14) <> 1 Then
                                        roomName = ma.mh.CadData(j, 5)
                                        CanvasGraphics.ScaleTransform(1, -1)
                                        ' The label point is the centroid of the three stored
                                        ' start points; for example (0,0), (300,0) and (0,300)
                                        ' give (100,100).
                                        plp(1) = Int((Val(ios(0)) + Val(ios(1)) + Val(ios(2))) / 3)
                                        plp(2) = Int((Val(iot(0)) + Val(iot(1)) + Val(iot(2))) / 3)
                                        Dim sf As SizeF = CanvasGraphics.MeasureString(roomName, fnt, 3000, fmt)
                                        plx = plp(1) - Math.Round(sf.Width / 2, 0)
                                        ply = -plp(2) - Math.Round(sf.Height / 2, 0)
                                        CanvasGraphics.DrawString(roomName, fnt, csb, plx, ply)
                                        CanvasGraphics.ScaleTransform(1, -1)
                                    End If
                                End If
                            Else

                            End If
                        End If
                    Next
                Next
            End If


            If ma.mh.LineCount > 0 And ma.mh.TakakuYukaCount > 0 Then
                For i = 1 To ma.mh.TakakuYukaCount
                    ' The Exit For below leaves this inner loop at the first matching row, so each
                    ' group i yields at most one label.
                    For j = 1 To ma.mh.LineCount
                        If ma.mh.CadData(j, 9) = i And ma.mh.CadData(j, 8) = ma.mh.Kaisu And ma.mh.CadData(j, 0) = 500 Then
                            sss = ""
                            If Val(ma.mh.CadData(j, 5)) = 0 Then
                                sss = ma.mh.CadData(j, 5)
                            End If
                            ' RoomLabelText and ma.mh.SitumeiHyoji are written for every matched
                            ' row, even when nothing is drawn, so afterwards they hold the last
                            ' matched row's values.
                            RoomLabelText = ma.mh.CadData(j, 5)
                            ma.mh.SitumeiHyoji = ma.mh.CadData(j, 14)
                            ' Unlike the other two passes, the position comes straight from
                            ' columns 12 and 13 rather than being derived from line endpoints.
                            Dim x1 As Single = ma.mh.CadData(j, 12)
                            Dim y1 As Single = ma.mh.CadData(j, 13)

                            If 部屋名表示ToolStripMenuItem.Checked = False Then

                            Else

                                If ma.mh.SitumeiHyoji <> 1 Then
                                    ' A label equal to ma.ml.kfb is skipped.
                                    If RoomLabelText <> ma.ml.kfb Then
                                        CanvasGraphics.ScaleTransform(1, -1)
                                        Dim sf As SizeF = CanvasGraphics.MeasureString(RoomLabelText, fnt, 3000, fmt)
                                        plx = x1 - Math.Round(sf.Width / 2, 0)
                                        ply = -y1 - Math.Round(sf.Height / 2, 0)
                                        CanvasGraphics.DrawString(RoomLabelText, fnt, csb, plx, ply)
                                        CanvasGraphics.ScaleTransform(1, -1)

                                    End If
                                End If
                            End If

                            Exit For
                        End If
                    Next
                Next
            End If
        End If

    End Sub

End Class
