' Paints a structural check overlay onto CanvasGraphics from the line records in mh.CadData, using
' column 0 as a record type code, columns 1–4 as endpoint coordinates and column 8 to pick
' records. The first pass draws records whose column 8 equals mh.Kaisu - 1 in gray as background.
' The second pass draws type-4 records at mh.Kaisu in red or blue, according to
' mh.TyokkaKabeHantei. When Radio枠組壁工法 is not checked, a third pass marks the endpoints of types
' 4, 41 and 6 with squares coloured by mh.TyokkaHasiraHantei. Each check call reads endpoints from
' mh.TyokkaZahyo and reports back through mh.TyokkaZahyo(0), so that slot is reset to 0 before
' every call.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub DrawTyokkaSupportCheck()
        ' Reused rectangle for the axis-aligned outlines; every field is rewritten before each
        ' DrawRectangle.
        Dim ka As Rectangle
        ' a(1)–a(4) hold one record's integer endpoints and a(5)–a(6) the offset vector for
        ' slanted outlines; a(0) is never read.
        Dim a() As Integer, i As Integer, b, c, ttt
        Dim k As Integer

        Dim iP As New Pen((ColorTranslator.FromOle(RGB(100, 100, 100))))     '線の変更
        Dim iB As Drawing.SolidBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(100, 100, 100)))
        ' Sized 0..6 so that a(1)..a(6) can use the same column indices as CadData.
        ReDim a(6)

        ' Nothing is drawn at all when Kaisu is 1, not even the records at the current Kaisu.
        If mh.Kaisu = 1 Then Exit Sub
        If mh.LineCount = 0 Then Exit Sub

        ' Records are 1-based, from 1 through mh.LineCount.
        For i = 1 To mh.LineCount
            If Radio枠組壁工法.Checked = True Then
                iP.Width = 40
                ' Only type-4 records one below mh.Kaisu are drawn in this mode. They appear as a
                ' 150-wide band outline centred on the segment.
                If mh.CadData(i, 8) = mh.Kaisu - 1 And mh.CadData(i, 0) = 4 Then
                    ' Equal x values mean a vertical segment, so the band is 75 each side of x. A
                    ' zero-length segment also lands here, as a rectangle of height 0, so the
                    ' slanted branch never divides by a zero length.
                    If mh.CadData(i, 1) = mh.CadData(i, 3) Then
                        ka.X = Int(Val(mh.CadData(i, 1))) - 75
                        ka.Y = Int(Math.Min(Val(mh.CadData(i, 2)), Val(mh.CadData(i, 4))))
                        ka.Width = 150
                        ka.Height = Int(Math.Abs(Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4))))
                        CanvasGraphics.DrawRectangle(iP, ka)
                    ElseIf mh.CadData(i, 2) = mh.CadData(i, 4) Then
                        ka.X = Int(Math.Min(Val(mh.CadData(i, 1)), Val(mh.CadData(i, 3))))
                        ka.Y = Int(Val(mh.CadData(i, 2))) - 75
                        ka.Width = Int(Math.Abs(Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3))))
                        ka.Height = 150
                        CanvasGraphics.DrawRectangle(iP, ka)
                    Else
                        ' Reached only when both x and y differ, so the length used below is never
                        ' zero.
                        b = Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3)) '増減分
                        c = Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4)) '増減分
                        ' ttt scales the direction (b, c) to length 75. For (0,0)-(300,400):
                        ' b=-300, c=-400, length 500, ttt=0.15, so a(5)=-45 and a(6)=-60.
                        ttt = 75 / Math.Sqrt(b ^ 2 + c ^ 2)
                        For k = 1 To 4
                            a(k) = Int(Val(mh.CadData(i, k)))
                        Next
                        a(5) = Int(b * ttt)
                        a(6) = Int(c * ttt)
                        ' (a(6), -a(5)) is perpendicular to the segment, so the two long sides run
                        ' 75 either side of it. In the example above they go from (-60,45) to
                        ' (240,445) and from (60,-45) to (360,355).
                        CanvasGraphics.DrawLine(iP, a(1) + a(6), a(2) - a(5), a(3) + a(6), a(4) - a(5))
                        CanvasGraphics.DrawLine(iP, a(1) - a(6), a(2) + a(5), a(3) - a(6), a(4) + a(5))
                        ' The two short lines close the ends of the rotated rectangle.
                        CanvasGraphics.DrawLine(iP, a(1) + a(6), a(2) - a(5), a(1) - a(6), a(2) + a(5))
                        CanvasGraphics.DrawLine(iP, a(3) + a(6), a(4) - a(5), a(3) - a(6), a(4) + a(5))
                    End If
                End If
            Else
                ' In the other mode a type-4 record is drawn as an 80-wide line. A 160×160 filled
                ' square is centred on each endpoint.
                If mh.CadData(i, 8) = mh.Kaisu - 1 And mh.CadData(i, 0) = 4 Then
                    iP.Width = 80
                    For k = 1 To 4
                        a(k) = Int(Val(mh.CadData(i, k)))
                    Next
                    CanvasGraphics.DrawLine(iP, a(1), a(2), a(3), a(4))
                    CanvasGraphics.FillRectangle(iB, a(1) - 80, a(2) - 80, 160, 160)
                    CanvasGraphics.FillRectangle(iB, a(3) - 80, a(4) - 80, 160, 160)
                ElseIf mh.CadData(i, 8) = mh.Kaisu - 1 And mh.CadData(i, 0) = 6 Then
                    For k = 1 To 2
                        a(k) = Int(Val(mh.CadData(i, k)))
                    Next
                    CanvasGraphics.FillRectangle(iB, a(1) - 80, a(2) - 80, 160, 160)
                ElseIf mh.CadData(i, 8) = mh.Kaisu - 1 And mh.CadData(i, 0) = 41 Then
                    For k = 1 To 4
                        a(k) = Int(Val(mh.CadData(i, k)))
                    Next
                    CanvasGraphics.FillRectangle(iB, a(1) - 80, a(2) - 80, 160, 160)
                    CanvasGraphics.FillRectangle(iB, a(3) - 80, a(4) - 80, 160, 160)
                ElseIf mh.CadData(i, 0) = 8 Then
                    iP.Width = 1
                    For k = 1 To 2
                        a(k) = Int(Val(mh.CadData(i, k)))
                    Next
                    CanvasGraphics.DrawEllipse(iP, a(1) - 250, a(2) - 250, 500, 500)
                ElseIf mh.CadData(i, 8) = mh.Kaisu - 1 And mh.CadData(i, 0) = 9 Then
                    iP.Width = 1
                    For k = 1 To 2
                        a(k) = Int(Val(mh.CadData(i, k)))
                    Next
                    CanvasGraphics.DrawRectangle(iP, a(1) - 280, a(2) - 280, 560, 560)
                End If
            End If
        Next

        ' Second pass, drawn over the gray one: records at the current Kaisu, coloured by the wall
        ' check.
        For i = 1 To mh.LineCount

            If Radio枠組壁工法.Checked = True Then
                iP.Width = 40
                ' The check is run only for type-4 records at mh.Kaisu.
                If mh.CadData(i, 8) = mh.Kaisu And mh.CadData(i, 0) = 4 Then
                    ' A value of 0 in slot 0 is read as a failure. It is reset so that the
                    ' previous record's result cannot carry over, and slot 5 passes the current
                    ' Kaisu.
                    mh.TyokkaZahyo(0) = 0
                    mh.TyokkaZahyo(5) = mh.Kaisu
                    ' Horizontal and vertical segments are passed with the smaller coordinate
                    ' first. Slanted segments skip the check, keep slot 0 at 0 and so are drawn
                    ' red.
                    If mh.CadData(i, 2) = mh.CadData(i, 4) And mh.CadData(i, 1) < mh.CadData(i, 3) Then
                        mh.TyokkaZahyo(1) = mh.CadData(i, 1)
                        mh.TyokkaZahyo(2) = mh.CadData(i, 2)
                        mh.TyokkaZahyo(3) = mh.CadData(i, 3)
                        mh.TyokkaZahyo(4) = mh.CadData(i, 4)
                        mh.TyokkaKabeHantei()
                    ElseIf mh.CadData(i, 2) = mh.CadData(i, 4) And mh.CadData(i, 3) < mh.CadData(i, 1) Then
                        mh.TyokkaZahyo(1) = mh.CadData(i, 3)
                        mh.TyokkaZahyo(2) = mh.CadData(i, 4)
                        mh.TyokkaZahyo(3) = mh.CadData(i, 1)
                        mh.TyokkaZahyo(4) = mh.CadData(i, 2)
                        mh.TyokkaKabeHantei()
                    ElseIf mh.CadData(i, 1) = mh.CadData(i, 3) And mh.CadData(i, 2) < mh.CadData(i, 4) Then
                        mh.TyokkaZahyo(1) = mh.CadData(i, 1)
                        mh.TyokkaZahyo(2) = mh.CadData(i, 2)
                        mh.TyokkaZahyo(3) = mh.CadData(i, 3)
                        mh.TyokkaZahyo(4) = mh.CadData(i, 4)
                        mh.TyokkaKabeHantei()
                    ElseIf mh.CadData(i, 1) = mh.CadData(i, 3) And mh.CadData(i, 4) < mh.CadData(i, 2) Then
                        mh.TyokkaZahyo(1) = mh.CadData(i, 3)
                        mh.TyokkaZahyo(2) = mh.CadData(i, 4)
                        mh.TyokkaZahyo(3) = mh.CadData(i, 1)
                        mh.TyokkaZahyo(4) = mh.CadData(i, 2)
                        mh.TyokkaKabeHantei()
                    End If
                    ' The pen is replaced for each record, and the one left after the loop is
                    ' disposed after the loop ends.
                    iP.Dispose()
                    ' Nonzero after the check means blue; otherwise red.
                    If mh.TyokkaZahyo(0) = 0 Then
                        iP = New Pen(Brushes.Red)
                    Else
                        iP = New Pen(Brushes.Blue)
                    End If
                    iP.Width = 40
                    ' Same band geometry as the first pass, including the perpendicular offset of
                    ' 75 for slanted segments.
                    If mh.CadData(i, 1) = mh.CadData(i, 3) Then
                        ka.X = Int(Val(mh.CadData(i, 1))) - 75
                        ka.Y = Int(Math.Min(Val(mh.CadData(i, 2)), Val(mh.CadData(i, 4))))
                        ka.Width = 150
                        ka.Height = Int(Math.Abs(Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4))))
                        CanvasGraphics.DrawRectangle(iP, ka)
                    ElseIf mh.CadData(i, 2) = mh.CadData(i, 4) Then
                        ka.X = Int(Math.Min(Val(mh.CadData(i, 1)), Val(mh.CadData(i, 3))))
                        ka.Y = Int(Val(mh.CadData(i, 2))) - 75
                        ka.Width = Int(Math.Abs(Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3))))
                        ka.Height = 150
                        CanvasGraphics.DrawRectangle(iP, ka)
                    Else
                        b = Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3)) '増減分
                        c = Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4)) '増減分
                        ttt = 75 / Math.Sqrt(b ^ 2 + c ^ 2)
                        For k = 1 To 4
                            a(k) = Int(Val(mh.CadData(i, k)))
                        Next
                        a(5) = Int(b * ttt)
                        a(6) = Int(c * ttt)
                        CanvasGraphics.DrawLine(iP, a(1) + a(6), a(2) - a(5), a(3) + a(6), a(4) - a(5))
                        CanvasGraphics.DrawLine(iP, a(1) - a(6), a(2) + a(5), a(3) - a(6), a(4) + a(5))
                        CanvasGraphics.DrawLine(iP, a(1) + a(6), a(2) - a(5), a(1) - a(6), a(2) + a(5))
                        CanvasGraphics.DrawLine(iP, a(3) + a(6), a(4) - a(5), a(3) - a(6), a(4) + a(5))
                    End If
                End If
            Else
                ' Same endpoint ordering and check as in the framed branch, but the result is
                ' drawn as a 100-wide line with no band.
                If mh.CadData(i, 8) = mh.Kaisu And mh.CadData(i, 0) = 4 Then
                    mh.TyokkaZahyo(0) = 0
                    mh.TyokkaZahyo(5) = mh.Kaisu
                    If mh.CadData(i, 2) = mh.CadData(i, 4) And mh.CadData(i, 1) < mh.CadData(i, 3) Then
                        mh.TyokkaZahyo(1) = mh.CadData(i, 1)
                        mh.TyokkaZahyo(2) = mh.CadData(i, 2)
                        mh.TyokkaZahyo(3) = mh.CadData(i, 3)
                        mh.TyokkaZahyo(4) = mh.CadData(i, 4)
                        mh.TyokkaKabeHantei()
                    ElseIf mh.CadData(i, 2) = mh.CadData(i, 4) And mh.CadData(i, 3) < mh.CadData(i, 1) Then
                        mh.TyokkaZahyo(1) = mh.CadData(i, 3)
                        mh.TyokkaZahyo(2) = mh.CadData(i, 4)
                        mh.TyokkaZahyo(3) = mh.CadData(i, 1)
                        mh.TyokkaZahyo(4) = mh.CadData(i, 2)
                        mh.TyokkaKabeHantei()
                    ElseIf mh.CadData(i, 1) = mh.CadData(i, 3) And mh.CadData(i, 2) < mh.CadData(i, 4) Then
                        mh.TyokkaZahyo(1) = mh.CadData(i, 1)
                        mh.TyokkaZahyo(2) = mh.CadData(i, 2)
                        mh.TyokkaZahyo(3) = mh.CadData(i, 3)
                        mh.TyokkaZahyo(4) = mh.CadData(i, 4)
                        mh.TyokkaKabeHantei()
                    ElseIf mh.CadData(i, 1) = mh.CadData(i, 3) And mh.CadData(i, 4) < mh.CadData(i, 2) Then
                        mh.TyokkaZahyo(1) = mh.CadData(i, 3)
                        mh.TyokkaZahyo(2) = mh.CadData(i, 4)
                        mh.TyokkaZahyo(3) = mh.CadData(i, 1)
                        mh.TyokkaZahyo(4) = mh.CadData(i, 2)
                        mh.TyokkaKabeHantei()
                    End If
                    iP.Dispose()
                    If mh.TyokkaZahyo(0) = 0 Then
                        iP = New Pen(Brushes.Red)
                    Else
                        iP = New Pen(Brushes.Blue)
                    End If
                    iP.Width = 100
                    For k = 1 To 4
                        a(k) = Int(Val(mh.CadData(i, k)))
                    Next
                    CanvasGraphics.DrawLine(iP, a(1), a(2), a(3), a(4))
                End If
            End If
        Next


        ' Disposes whichever pen the loops left in iP, whether gray or red/blue.
        iP.Dispose()
        ' In the 枠組壁工法 mode only walls are checked; the endpoint squares below are skipped.
        If Radio枠組壁工法.Checked = True Then iB.Dispose() : Exit Sub

        ' Third pass: each endpoint of a current-Kaisu type 4, 41 or 6 record is sent to
        ' mh.TyokkaHasiraHantei and marked with a 200×200 square. This square is larger than the
        ' gray 160 squares, so it covers them.
        For i = 1 To mh.LineCount
            ' The first endpoint (columns 1–2) is checked for all three types.
            If mh.CadData(i, 8) = mh.Kaisu And (mh.CadData(i, 0) = 4 Or mh.CadData(i, 0) = 41 Or mh.CadData(i, 0) = 6) Then
                mh.TyokkaZahyo(0) = 0
                mh.TyokkaZahyo(5) = mh.Kaisu
                mh.TyokkaZahyo(1) = mh.CadData(i, 1)
                mh.TyokkaZahyo(2) = mh.CadData(i, 2)
                ' Slots 3–4 are zeroed because this check passes a single point, not a segment.
                mh.TyokkaZahyo(3) = 0
                mh.TyokkaZahyo(4) = 0
                mh.TyokkaHasiraHantei()
                ' Each result gets a new brush, and the previous one is disposed first.
                iB.Dispose()
                If mh.TyokkaZahyo(0) = 0 Then
                    iB = New System.Drawing.SolidBrush(System.Drawing.Color.Red)
                Else
                    iB = New System.Drawing.SolidBrush(System.Drawing.Color.Blue)
                End If
                For k = 1 To 2
                    a(k) = Int(Val(mh.CadData(i, k)))
                Next
                CanvasGraphics.FillRectangle(iB, a(1) - 100, a(2) - 100, 200, 200)
            End If

            ' Only types 4 and 41 have a second endpoint (columns 3–4); type 6 was fully handled
            ' above.
            If mh.CadData(i, 8) = mh.Kaisu And (mh.CadData(i, 0) = 4 Or mh.CadData(i, 0) = 41) Then
                mh.TyokkaZahyo(0) = 0
                mh.TyokkaZahyo(5) = mh.Kaisu
                mh.TyokkaZahyo(1) = mh.CadData(i, 3)
                mh.TyokkaZahyo(2) = mh.CadData(i, 4)
                mh.TyokkaZahyo(3) = 0
                mh.TyokkaZahyo(4) = 0
                mh.TyokkaHasiraHantei()
                iB.Dispose()
                If mh.TyokkaZahyo(0) = 0 Then
                    iB = New System.Drawing.SolidBrush(System.Drawing.Color.Red)
                Else
                    iB = New System.Drawing.SolidBrush(System.Drawing.Color.Blue)
                End If
                For k = 1 To 2
                    ' k + 2 reads columns 3–4 into a(1)–a(2), so the same square code can be
                    ' reused.
                    a(k) = Int(Val(mh.CadData(i, k + 2)))
                Next
                CanvasGraphics.FillRectangle(iB, a(1) - 100, a(2) - 100, 200, 200)
            End If
        Next
        ' Disposes the last brush created in the loop, or the gray one if no record matched.
        iB.Dispose()
    End Sub

End Class
