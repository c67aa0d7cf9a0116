' Draws a temporary cyan rubber-band preview over the screen while the user drags on the drawing
' control main_bord. irx changes both drag points to screen coordinates and scales them by the
' display zoom. It then picks a line, a frame, a filled block or a set of member outlines from
' mh.WorkStyle, mh.WorkSentakuSyile and several option flags. Every shape is drawn with
' ControlPaint's reversible methods, which invert pixels, so repeating a call with the same points
' and state erases the preview. Cached offsets (ipe, ipf, ipg, mh.ptSakuzu) are scaled by zoom
' only while irn is 0, and the call sets irn to 1, so they are scaled once per run of calls.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ptStart is the drag anchor and ptEnd the current cursor, both given in main_bord client
    ''' coordinates; the routine returns nothing and only paints.
    ''' </summary>
    Private Sub irx(ByVal ptStart As System.Drawing.Point, ByVal ptEnd As System.Drawing.Point)

        ' zoom maps display level mh.HyojiKakudairitu 1..5 to factors 1.0, 1.25, 1.5, 1.75 and
        ' 2.0; any other level leaves it at 0, which collapses every scaled coordinate to 0.
        Dim zoom As Single
        Dim ratio As Object
        Dim i As Integer
        ' rect and pts are scratch shapes refilled by each branch before use; pts holds the two
        ' ends of one offset line.
        Dim rect As New Rectangle
        Dim pts(1) As Point
        Dim dx As Object
        Dim dy As Object


        zoom = 0

        If mh.HyojiKakudairitu = 1 Then
            zoom = 1

        ElseIf mh.HyojiKakudairitu = 2 Then
            zoom = 1.25

        ElseIf mh.HyojiKakudairitu = 3 Then
            zoom = 1.5

        ElseIf mh.HyojiKakudairitu = 4 Then
            zoom = 1.75

        ElseIf mh.HyojiKakudairitu = 5 Then
            zoom = 2.0
        End If


        ' PointToScreen comes first because the ControlPaint reversible methods work in screen
        ' coordinates; the scaling then multiplies the screen position, e.g. level 2 turns screen
        ' point (200,100) into (250,125), and results are rounded back into the Integer fields.
        ptStart = Me.main_bord.PointToScreen(ptStart)
        ptEnd = Me.main_bord.PointToScreen(ptEnd)
        ptStart.X = ptStart.X * zoom
        ptStart.Y = ptStart.Y * zoom
        ptEnd.X = ptEnd.X * zoom
        ptEnd.Y = ptEnd.Y * zoom

        ' Either flag forces the plain line at L1, whatever the WorkStyle is.
        If mh.DXF_IdoChk Then GoTo L1


        If (ijb > 0) Then
            GoTo L1
        End If


        ' In VB, And binds tighter than Or, so each "> a And < b" is one range term; this line
        ' therefore covers styles 0, 6, 8-17, 20, 25-30, 34, 40-59, 78, 111, 124 and 125.
        If mh.WorkStyle = 0 Or mh.WorkStyle = 6 Or mh.WorkStyle >= 8 And mh.WorkStyle < 18 Or mh.WorkStyle = 20 Or mh.WorkStyle > 24 And mh.WorkStyle < 31 Or mh.WorkStyle = 78 Or mh.WorkStyle = 34 Or mh.WorkStyle > 39 And mh.WorkStyle < 60 Or mh.WorkStyle = 111 Or mh.WorkStyle = 124 Or mh.WorkStyle = 125 Then

            'Line

L1:
            ControlPaint.DrawReversibleLine(ptStart, ptEnd, Color.Aqua)

        ElseIf mh.WorkStyle = 2 Or mh.WorkStyle = 3 Or mh.WorkStyle = 112 Or mh.WorkStyle = 300 Then

L2:
            ' Normalises the drag so rect.X/Y is the top-left corner and the size is never
            ' negative, e.g. start (300,50) and end (100,200) give rect (100,50,200,150).
            If ptStart.X < ptEnd.X Then
                rect.X = ptStart.X
            Else
                rect.X = ptEnd.X
            End If

            If ptStart.Y < ptEnd.Y Then
                rect.Y = ptStart.Y
            Else
                rect.Y = ptEnd.Y

            End If

            rect.Width = Math.Abs(ptStart.X - ptEnd.X)
            rect.Height = Math.Abs(ptStart.Y - ptEnd.Y)

            ' Selection mode 0 with style 2, 4 or 5 always gets a thick frame; every other case
            ' lets DrawstyleChk choose dashed or thick. Styles 4 and 5 only get here through GoTo
            ' L2.
            If mh.WorkSentakuSyile = 0 And (mh.WorkStyle = 2 Or mh.WorkStyle = 4 Or mh.WorkStyle = 5) Then
                ControlPaint.DrawReversibleFrame(rect, Color.Aqua, FrameStyle.Thick)
            Else

                If mh.DrawstyleChk Then
                    ControlPaint.DrawReversibleFrame(rect, Color.Aqua, FrameStyle.Dashed)
                Else
                    ControlPaint.DrawReversibleFrame(rect, Color.Aqua, FrameStyle.Thick)
                End If

            End If


        ElseIf mh.WorkStyle = 7 Then

            ' ipe is scaled only on the first call while irn is 0; resetting irn to 0 without
            ' reloading ipe would scale it a second time.
            If irn = 0 Then
                ipe.X = ipe.X * zoom
                ipe.Y = ipe.Y * zoom
            End If

            irn = 1

' L3 is shared with styles 21, 22, 31 and 120-123, which scale ipe themselves before jumping here.
L3:

            ControlPaint.DrawReversibleLine(ptStart, ptEnd, Color.Aqua)

            ' With Sankaku = 1 a second leg from ipe to the cursor is added, giving a two-sided
            ' outline.
            If mh.Sankaku = 1 Then
                ControlPaint.DrawReversibleLine(ipe, ptEnd, Color.Aqua)
            End If

        ElseIf mh.WorkStyle = 4 Or mh.WorkStyle = 5 Then

            ' Only selection modes 0 and 6 move the stored outline; modes 1 and 9 take the next
            ' branch and all others draw nothing.
            If mh.WorkSentakuSyile = 0 Or mh.WorkSentakuSyile = 6 Then

                ' Multi-selection previews only the drag: a line when IdoHukusyaChk is set,
                ' otherwise the rectangle at L2.
                If mh.WorkSentakuSyile = 0 And mh.床複数選択Chk Then
                    If mh.IdoHukusyaChk Then
                        GoTo L1
                    End If
                    GoTo L2
                End If

                ' mh.ptSakuzu holds endpoint offsets in pairs, and SutiNyurokuData(16) fixes how
                ' many are used: 0 gives 8 points (4 segments), 1 gives 6 points (3 segments), n
                ' of 2 or more gives 2n points, e.g. n = 3 scales indices 0-5.
                If irn = 0 Then
                    If mh.SutiNyurokuData(16) = 0 Then
                        For i = 0 To 7
                            mh.ptSakuzu(i).X = mh.ptSakuzu(i).X * zoom
                            mh.ptSakuzu(i).Y = mh.ptSakuzu(i).Y * zoom
                        Next
                    ElseIf mh.SutiNyurokuData(16) = 1 Then
                        For i = 0 To 5
                            mh.ptSakuzu(i).X = mh.ptSakuzu(i).X * zoom
                            mh.ptSakuzu(i).Y = mh.ptSakuzu(i).Y * zoom
                        Next
                    Else
                        For i = 0 To mh.SutiNyurokuData(16) * 2 - 1
                            mh.ptSakuzu(i).X = mh.ptSakuzu(i).X * zoom
                            mh.ptSakuzu(i).Y = mh.ptSakuzu(i).Y * zoom
                        Next
                    End If
                End If

                irn = 1

                ' The drag line is drawn first, then each stored segment is added to ptEnd so the
                ' outline follows the cursor.
                ControlPaint.DrawReversibleLine(ptStart, ptEnd, Color.Aqua)

                If mh.SutiNyurokuData(16) = 0 Then
                    iph(0) = mh.ptSakuzu(0) + ptEnd
                    iph(1) = mh.ptSakuzu(1) + ptEnd
                    iph(2) = mh.ptSakuzu(2) + ptEnd
                    iph(3) = mh.ptSakuzu(3) + ptEnd
                    iph(4) = mh.ptSakuzu(4) + ptEnd
                    iph(5) = mh.ptSakuzu(5) + ptEnd
                    iph(6) = mh.ptSakuzu(6) + ptEnd
                    iph(7) = mh.ptSakuzu(7) + ptEnd

                    ControlPaint.DrawReversibleLine(iph(0), iph(1), Color.Aqua)
                    ControlPaint.DrawReversibleLine(iph(2), iph(3), Color.Aqua)
                    ControlPaint.DrawReversibleLine(iph(4), iph(5), Color.Aqua)
                    ControlPaint.DrawReversibleLine(iph(6), iph(7), Color.Aqua)

                ElseIf mh.SutiNyurokuData(16) = 1 Then

                    iph(0) = mh.ptSakuzu(0) + ptEnd
                    iph(1) = mh.ptSakuzu(1) + ptEnd
                    iph(2) = mh.ptSakuzu(2) + ptEnd
                    iph(3) = mh.ptSakuzu(3) + ptEnd
                    iph(4) = mh.ptSakuzu(4) + ptEnd
                    iph(5) = mh.ptSakuzu(5) + ptEnd

                    ControlPaint.DrawReversibleLine(iph(0), iph(1), Color.Aqua)
                    ControlPaint.DrawReversibleLine(iph(2), iph(3), Color.Aqua)
                    ControlPaint.DrawReversibleLine(iph(4), iph(5), Color.Aqua)

                Else

                    ' i steps 0, 2, ..., 2n-2, and each pair (i, i+1) forms one segment; with n =
                    ' 3 that gives the pairs 0-1, 2-3 and 4-5.
                    For i = 0 To mh.SutiNyurokuData(16) * 2 - 2 Step 2
                        iph(i) = mh.ptSakuzu(i) + ptEnd
                        iph(i + 1) = mh.ptSakuzu(i + 1) + ptEnd
                        ControlPaint.DrawReversibleLine(iph(i), iph(i + 1), Color.Aqua)
                    Next

                End If

            ElseIf mh.WorkSentakuSyile = 1 Or mh.WorkSentakuSyile = 9 Then

                ' While the button is down a selection rectangle is shown; otherwise the selected
                ' members are drawn at the cursor.
                If mh.bDown Then

L2a:
                    ' Same normalisation as at L2. Here WorkSentakuSyile is 1 or 9, so the frame
                    ' style always comes from DrawstyleChk.
                    If ptStart.X < ptEnd.X Then
                        rect.X = ptStart.X
                    Else
                        rect.X = ptEnd.X
                    End If

                    If ptStart.Y < ptEnd.Y Then
                        rect.Y = ptStart.Y
                    Else
                        rect.Y = ptEnd.Y

                    End If

                    rect.Width = Math.Abs(ptStart.X - ptEnd.X)
                    rect.Height = Math.Abs(ptStart.Y - ptEnd.Y)

                    If mh.WorkSentakuSyile = 0 And (mh.WorkStyle = 2 Or mh.WorkStyle = 4 Or mh.WorkStyle = 5) Then
                        ControlPaint.DrawReversibleFrame(rect, Color.Aqua, FrameStyle.Thick)
                    Else

                        If mh.DrawstyleChk Then
                            ControlPaint.DrawReversibleFrame(rect, Color.Aqua, FrameStyle.Dashed)
                        Else
                            ControlPaint.DrawReversibleFrame(rect, Color.Aqua, FrameStyle.Thick)
                        End If

                    End If

                Else

                    ' ina is the number of selected members; member i uses offsets 2i and 2i+1,
                    ' which are scaled once as above.
                    If irn = 0 Then
                        For i = 0 To ina - 1
                            mh.ptSakuzu(i * 2).X = mh.ptSakuzu(i * 2).X * zoom
                            mh.ptSakuzu(i * 2).Y = mh.ptSakuzu(i * 2).Y * zoom

                            mh.ptSakuzu(i * 2 + 1).X = mh.ptSakuzu(i * 2 + 1).X * zoom
                            mh.ptSakuzu(i * 2 + 1).Y = mh.ptSakuzu(i * 2 + 1).Y * zoom
                        Next
                    End If

                    irn = 1

                    ' Up to 10 members get full outlines; larger sets fall back to the single drag
                    ' line at L1.
                    If ina <= 10 Then

                        'Line
L9:
                        ' L9 is also entered from style 110 with the button up, which skips both
                        ' the scaling step and the limit of 10 members.
                        ControlPaint.DrawReversibleLine(ptStart, ptEnd, Color.Aqua)


                        ' In this mode each member whose imz row i+1 has column 0 equal to 1 is a
                        ' plain line; the other members get bands 80 units wide, and Exit Sub
                        ' keeps the second loop from drawing over them.
                        If Radio軸組工法.Checked = True Then
                            For i = 0 To ina - 1

                                iph(i * 2) = mh.ptSakuzu(i * 2) + ptEnd
                                iph(i * 2 + 1) = mh.ptSakuzu(i * 2 + 1) + ptEnd

                                If imz(i + 1, 0) = 1 Then
                                    ControlPaint.DrawReversibleLine(iph((i * 2)), iph((i * 2 + 1)), Color.Aqua)
                                Else


                                    ' Vertical member: the band is 80 wide and runs 80 past each
                                    ' end, e.g. with scaleFactor and zoom at 1,
                                    ' (100,200)-(100,500) gives rect (60,120,80,460).
                                    If iph(i * 2).X = iph(i * 2 + 1).X Then
                                        rect.X = iph(i * 2).X - 40 * mh.scaleFactor * zoom
                                        rect.Y = iph(i * 2).Y - 80 * mh.scaleFactor * zoom
                                        rect.Width = 80 * mh.scaleFactor * zoom
                                        rect.Height = iph(i * 2 + 1).Y - iph(i * 2).Y + 160 * mh.scaleFactor * zoom

                                        ControlPaint.FillReversibleRectangle(rect, Color.Aqua)

                                    ElseIf iph(i * 2).Y = iph(i * 2 + 1).Y Then

                                        ' Horizontal member: the band is 80 high and stops 80
                                        ' short of each end, e.g. (100,200)-(500,200) gives rect
                                        ' (180,160,240,80).
                                        rect.X = iph(i * 2).X + 80 * mh.scaleFactor * zoom
                                        rect.Y = iph(i * 2).Y - 40 * mh.scaleFactor * zoom
                                        rect.Width = iph(i * 2 + 1).X - iph(i * 2).X - 160 * mh.scaleFactor * zoom
                                        rect.Height = 80 * mh.scaleFactor * zoom

                                        ControlPaint.FillReversibleRectangle(rect, Color.Aqua)
                                    Else

                                        ' Neither X nor Y match here, so the length is never zero;
                                        ' (dy,-dx)*ratio is a perpendicular offset of 40, e.g. dx
                                        ' = -300 and dy = -400 give ratio 0.08 and offset
                                        ' (-32,24), and two parallel lines are drawn on either
                                        ' side.
                                        dx = iph(i * 2).X - iph(i * 2 + 1).X
                                        dy = iph(i * 2).Y - iph(i * 2 + 1).Y

                                        ratio = 40 / Math.Sqrt(dx ^ 2 + dy ^ 2)

                                        pts(0).X = iph(i * 2).X + dy * ratio * mh.scaleFactor * zoom
                                        pts(0).Y = iph(i * 2).Y - dx * ratio * mh.scaleFactor * zoom

                                        pts(1).X = iph(i * 2 + 1).X + dy * ratio * mh.scaleFactor * zoom
                                        pts(1).Y = iph(i * 2 + 1).Y - dx * ratio * mh.scaleFactor * zoom

                                        ControlPaint.DrawReversibleLine(pts(0), pts(1), Color.Aqua)

                                        pts(0).X = iph(i * 2).X - dy * ratio * mh.scaleFactor * zoom
                                        pts(0).Y = iph(i * 2).Y + dx * ratio * mh.scaleFactor * zoom

                                        pts(1).X = iph(i * 2 + 1).X - dy * ratio * mh.scaleFactor * zoom
                                        pts(1).Y = iph(i * 2 + 1).Y + dx * ratio * mh.scaleFactor * zoom

                                        ControlPaint.DrawReversibleLine(pts(0), pts(1), Color.Aqua)


                                    End If

                                End If

                            Next

                            Exit Sub
                        End If


                        ' The other mode uses bands 150 wide that end exactly at the endpoints;
                        ' diagonal members are closed with end caps.
                        For i = 0 To ina - 1

                            iph(i * 2) = mh.ptSakuzu(i * 2) + ptEnd
                            iph(i * 2 + 1) = mh.ptSakuzu(i * 2 + 1) + ptEnd

                            If imz(i + 1, 0) = 1 Then
                                ControlPaint.DrawReversibleLine(iph((i * 2)), iph((i * 2 + 1)), Color.Aqua)
                            Else

                                If iph(i * 2).X = iph(i * 2 + 1).X Then

                                    ' e.g. (100,200)-(100,500) with unit scale gives a thick frame
                                    ' (25,200,150,300).
                                    rect.X = iph(i * 2).X - 75 * mh.scaleFactor * zoom
                                    rect.Y = iph(i * 2).Y
                                    rect.Width = 150 * mh.scaleFactor * zoom
                                    rect.Height = iph(i * 2 + 1).Y - iph(i * 2).Y
                                    ControlPaint.DrawReversibleFrame(rect, Color.Aqua, FrameStyle.Thick)

                                ElseIf iph(i * 2).Y = iph(i * 2 + 1).Y Then

                                    ' e.g. (100,200)-(500,200) gives frame (100,125,400,150).
                                    rect.X = iph(i * 2).X
                                    rect.Y = iph(i * 2).Y - 75 * mh.scaleFactor * zoom
                                    rect.Width = iph(i * 2 + 1).X - iph(i * 2).X
                                    rect.Height = 150 * mh.scaleFactor * zoom
                                    ControlPaint.DrawReversibleFrame(rect, Color.Aqua, FrameStyle.Thick)

                                Else
                                    dx = iph(i * 2).X - iph(i * 2 + 1).X
                                    dy = iph(i * 2).Y - iph(i * 2 + 1).Y

                                    ' Same perpendicular construction as the first mode, with a
                                    ' half-width of 75.
                                    ratio = 75 / Math.Sqrt(dx ^ 2 + dy ^ 2)

                                    pts(0).X = iph(i * 2).X + dy * ratio * mh.scaleFactor * zoom
                                    pts(0).Y = iph(i * 2).Y - dx * ratio * mh.scaleFactor * zoom

                                    pts(1).X = iph(i * 2 + 1).X + dy * ratio * mh.scaleFactor * zoom
                                    pts(1).Y = iph(i * 2 + 1).Y - dx * ratio * mh.scaleFactor * zoom

                                    ControlPaint.DrawReversibleLine(pts(0), pts(1), Color.Aqua)

                                    pts(0).X = iph(i * 2).X - dy * ratio * mh.scaleFactor * zoom
                                    pts(0).Y = iph(i * 2).Y + dx * ratio * mh.scaleFactor * zoom

                                    pts(1).X = iph(i * 2 + 1).X - dy * ratio * mh.scaleFactor * zoom
                                    pts(1).Y = iph(i * 2 + 1).Y + dx * ratio * mh.scaleFactor * zoom

                                    ControlPaint.DrawReversibleLine(pts(0), pts(1), Color.Aqua)

                                    ' These two cross lines join the side lines at each endpoint,
                                    ' so each diagonal member is drawn as a closed quadrilateral.
                                    pts(0).X = iph(i * 2).X + dy * ratio * mh.scaleFactor * zoom
                                    pts(0).Y = iph(i * 2).Y - dx * ratio * mh.scaleFactor * zoom

                                    pts(1).X = iph(i * 2).X - dy * ratio * mh.scaleFactor * zoom
                                    pts(1).Y = iph(i * 2).Y + dx * ratio * mh.scaleFactor * zoom

                                    ControlPaint.DrawReversibleLine(pts(0), pts(1), Color.Aqua)

                                    pts(0).X = iph(i * 2 + 1).X + dy * ratio * mh.scaleFactor * zoom
                                    pts(0).Y = iph(i * 2 + 1).Y - dx * ratio * mh.scaleFactor * zoom

                                    pts(1).X = iph(i * 2 + 1).X - dy * ratio * mh.scaleFactor * zoom
                                    pts(1).Y = iph(i * 2 + 1).Y + dx * ratio * mh.scaleFactor * zoom

                                    ControlPaint.DrawReversibleLine(pts(0), pts(1), Color.Aqua)

                                End If
                            End If

                        Next

                    Else

                        GoTo L1

                    End If

                End If

            Else
                ' Selection modes other than 0, 1, 6 and 9 show no preview for styles 4 and 5.
                Exit Sub

            End If

        ElseIf mh.WorkStyle = 18 Then

            ' ipf and ipg are fixed points scaled once; two lines run from them to the cursor.
            If irn = 0 Then
                ipf.X = ipf.X * zoom
                ipf.Y = ipf.Y * zoom
                ipg.X = ipg.X * zoom
                ipg.Y = ipg.Y * zoom
            End If
            irn = 1

L5:
            ControlPaint.DrawReversibleLine(ipf, ptEnd, Color.Aqua)
            ControlPaint.DrawReversibleLine(ipg, ptEnd, Color.Aqua)

        ElseIf mh.WorkStyle = 21 Or mh.WorkStyle = 22 Or mh.WorkStyle = 31 Or mh.WorkStyle = 120 Or mh.WorkStyle = 121 Or mh.WorkStyle = 122 Or mh.WorkStyle = 123 Then

            ' Only these selection modes show a preview; they scale ipe once and then reuse the
            ' two-line drawing at L3.
            If mh.WorkSentakuSyile = 0 Or mh.WorkSentakuSyile = 5 Or mh.WorkSentakuSyile = 8 Or mh.WorkSentakuSyile = 11 Or mh.WorkSentakuSyile = 12 Or mh.WorkSentakuSyile = 20 Then

                If irn = 0 Then
                    ipe.X = ipe.X * zoom
                    ipe.Y = ipe.Y * zoom
                End If
                irn = 1
                GoTo L3
            Else
                Exit Sub
            End If

        ElseIf mh.WorkStyle = 19 Then

            ' Selection mode 3 shows a filled square of side 160 centred on the moved point, e.g.
            ' scaleFactor 1 and zoom 1.5 give a 240-pixel square offset 120 each way.
            If mh.WorkSentakuSyile = 3 Then

L6:
                iph(0) = mh.ptSakuzu(0) + ptEnd
                rect.X = iph(0).X - 80 * mh.scaleFactor * zoom
                rect.Y = iph(0).Y - 80 * mh.scaleFactor * zoom
                rect.Width = 160 * mh.scaleFactor * zoom
                rect.Height = 160 * mh.scaleFactor * zoom
                ControlPaint.FillReversibleRectangle(rect, Color.Aqua)

            Else
                Exit Sub

            End If

        ElseIf mh.WorkStyle = 35 Then

            ' Modes 0/6 move a closed shape: a quadrilateral when SutiNyurokuData(16) is 0,
            ' otherwise a triangle from the first three offsets.
            If mh.WorkSentakuSyile = 0 Or mh.WorkSentakuSyile = 6 Then

                If mh.SutiNyurokuData(16) = 0 Then
                    iph(0) = mh.ptSakuzu(0) + ptEnd
                    iph(1) = mh.ptSakuzu(1) + ptEnd
                    iph(2) = mh.ptSakuzu(2) + ptEnd
                    iph(3) = mh.ptSakuzu(3) + ptEnd

                    ControlPaint.DrawReversibleLine(iph(0), iph(1), Color.Aqua)
                    ControlPaint.DrawReversibleLine(iph(1), iph(2), Color.Aqua)
                    ControlPaint.DrawReversibleLine(iph(2), iph(3), Color.Aqua)
                    ControlPaint.DrawReversibleLine(iph(3), iph(0), Color.Aqua)

                Else

                    iph(0) = mh.ptSakuzu(0) + ptEnd
                    iph(1) = mh.ptSakuzu(1) + ptEnd
                    iph(2) = mh.ptSakuzu(2) + ptEnd

                    ControlPaint.DrawReversibleLine(iph(0), iph(1), Color.Aqua)
                    ControlPaint.DrawReversibleLine(iph(1), iph(2), Color.Aqua)
                    ControlPaint.DrawReversibleLine(iph(2), iph(0), Color.Aqua)
                End If

            ElseIf mh.WorkSentakuSyile = 1 Or mh.WorkSentakuSyile = 9 Then

' Modes 1/9 move one member from the first two offsets, drawn in the same band style as the member
' loops above.
L7:
                iph(0) = mh.ptSakuzu(0) + ptEnd
                iph(1) = mh.ptSakuzu(1) + ptEnd

                ' Vertical and horizontal members get a filled band, and both endpoints always get
                ' 160-unit filled squares; a diagonal member shows only the end squares.
                If Radio軸組工法.Checked = True Then

                    If iph(0).X = iph(1).X Then

                        'Line

                        rect.X = iph(0).X - 40 * mh.scaleFactor * zoom
                        rect.Y = iph(0).Y - 80 * mh.scaleFactor * zoom
                        rect.Width = 80 * mh.scaleFactor * zoom
                        rect.Height = iph(1).Y - iph(0).Y + 160 * mh.scaleFactor * zoom

                        ControlPaint.FillReversibleRectangle(rect, Color.Aqua)

                    ElseIf iph(0).Y = iph(1).Y Then

                        rect.X = iph(0).X + 80 * mh.scaleFactor * zoom
                        rect.Y = iph(0).Y - 40 * mh.scaleFactor * zoom
                        rect.Width = iph(1).X - iph(0).X - 160 * mh.scaleFactor * zoom
                        rect.Height = 80 * mh.scaleFactor * zoom

                        ControlPaint.FillReversibleRectangle(rect, Color.Aqua)

                    End If


                    '端点

                    rect.X = iph(0).X - 80 * mh.scaleFactor * zoom
                    rect.Y = iph(0).Y - 80 * mh.scaleFactor * zoom
                    rect.Width = 160 * mh.scaleFactor * zoom
                    rect.Height = 160 * mh.scaleFactor * zoom


                    ControlPaint.FillReversibleRectangle(rect, Color.Aqua)

                    rect.X = iph(1).X - 80 * mh.scaleFactor * zoom
                    rect.Y = iph(1).Y - 80 * mh.scaleFactor * zoom
                    rect.Width = 160 * mh.scaleFactor * zoom
                    rect.Height = 160 * mh.scaleFactor * zoom

                    ControlPaint.FillReversibleRectangle(rect, Color.Aqua)


                Else

                    ' In the other mode, a member that is neither vertical nor horizontal draws
                    ' nothing.
                    If iph(0).X = iph(1).X Then
                        rect.X = iph(0).X - 75 * mh.scaleFactor * zoom
                        rect.Y = iph(0).Y

                        rect.Width = 150 * mh.scaleFactor * zoom
                        rect.Height = iph(1).Y - iph(0).Y
                        ControlPaint.DrawReversibleFrame(rect, Color.Aqua, FrameStyle.Thick)


                    ElseIf iph(0).Y = iph(1).Y Then

                        rect.X = iph(0).X
                        rect.Y = iph(0).Y - 75 * mh.scaleFactor * zoom

                        rect.Width = iph(1).X - iph(0).X
                        rect.Height = 150 * mh.scaleFactor * zoom

                        ControlPaint.DrawReversibleFrame(rect, Color.Aqua, FrameStyle.Thick)
                    End If


                End If

            Else : Exit Sub
            End If

        ElseIf mh.WorkStyle = 36 Then

            ' A closed triangle from the first three offsets; Exit Sub here has the same effect as
            ' leaving the If.
            iph(0) = mh.ptSakuzu(0) + ptEnd
            iph(1) = mh.ptSakuzu(1) + ptEnd
            iph(2) = mh.ptSakuzu(2) + ptEnd

            ControlPaint.DrawReversibleLine(iph(0), iph(1), Color.Aqua)
            ControlPaint.DrawReversibleLine(iph(1), iph(2), Color.Aqua)
            ControlPaint.DrawReversibleLine(iph(2), iph(0), Color.Aqua)

            Exit Sub

        ElseIf mh.WorkStyle = 32 Then

            ' A single moved segment from the first two offsets.
            iph(0) = mh.ptSakuzu(0) + ptEnd
            iph(1) = mh.ptSakuzu(1) + ptEnd
            ControlPaint.DrawReversibleLine(iph(0), iph(1), Color.Aqua)

        ElseIf mh.WorkStyle = 110 Then

            ' While the button is down a selection rectangle is shown; otherwise the member
            ' outlines at L9 are drawn using the current ptSakuzu and ina.
            If mh.bDown Then
                GoTo L2
            End If

            GoTo L9

        Else
            ' Any style not listed above leaves the screen untouched.
            Exit Sub
        End If

    End Sub


End Class
