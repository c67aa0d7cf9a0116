' Moves two floating wall-spec panels and pans an oversized drawing surface with the mouse, and
' scans the shared line table for short lines of selected kinds. Every drag handler shares the
' form-level DragInProgress and DragStartPoint: MouseDown turns the flag on and records the grab
' point, MouseMove shifts the control while the flag is on, and MouseUp clears it. The panel drags
' and the surface pan use the same pair of fields, so only one drag can be tracked at a time. The
' three check routines each clear their own three flags in mh. They then set a flag for every
' qualifying line whose column 8 holds 1, 2 or 3.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class maincad
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The panel is picked by sender.Tag, read late-bound under Option Strict Off: Tag 1 moves
    ''' Panel壁仕様設定, Tag 2 moves Panel壁仕様複写, and any other Tag moves nothing. The mouse position is
    ''' relative to the panel, which itself moves, so adding e minus the grab point keeps the grab
    ''' point under the cursor. Example: a panel at (100,50) grabbed at (10,5), with the mouse now
    ''' at (14,5), moves to (104,50).
    ''' </summary>
    Private Sub タイトルバー_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel壁仕様設定.MouseMove, Panel壁仕様複写.MouseMove
        Dim s, ss As Integer

        Select Case sender.Tag
            Case 1
                If DragInProgress = True Then
                    s = Panel壁仕様設定.Location.X + e.X - DragStartPoint.X
                    ss = Panel壁仕様設定.Location.Y + e.Y - DragStartPoint.Y
                    Panel壁仕様設定.Location = New Point(s, ss)
                End If
            Case 2
                If DragInProgress = True Then
                    s = Panel壁仕様複写.Location.X + e.X - DragStartPoint.X
                    ss = Panel壁仕様複写.Location.Y + e.Y - DragStartPoint.Y
                    Panel壁仕様複写.Location = New Point(s, ss)
                End If
        End Select


    End Sub

    ''' <summary>
    ''' Starts dragging a wall-spec panel by its title bar; DragStartPoint is the grab point inside the panel.
    ''' </summary>
    Private Sub タイトルバー_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel壁仕様設定.MouseDown, Panel壁仕様複写.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            DragInProgress = True
            DragStartPoint = e.Location
            DirectCast(sender, Control).Cursor = Cursors.SizeAll
        End If
    End Sub

    ''' <summary>
    ''' Assigning Nothing to the Boolean flag makes it False. Both panels' cursors are reset
    ''' whichever panel was released, because this handler does not check sender.
    ''' </summary>
    Private Sub タイトルバー_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel壁仕様複写.MouseUp, Panel壁仕様設定.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            DragInProgress = Nothing
            Panel壁仕様設定.Cursor = Cursors.Default
            Panel壁仕様複写.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Selecting the sub board can make its auto-scrolling container scroll it into view, so the
    ''' vertical offset is captured first and written back afterwards. The horizontal scroll
    ''' position is always reset to 0 here.
    ''' </summary>
    Private Sub ShigutiMainBord_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShigutiMainBord.MouseEnter

        Dim ctrl As Single
        ctrl = ShigutiMainBord.VerticalScroll.Value
        ShigutiSubBord.Select()
        ShigutiMainBord.AutoScrollPosition = New Point(0, ctrl)


    End Sub
    ''' <summary>
    ''' Does the same focus and scroll restore as the main board's MouseEnter, so entering either
    ''' board leaves the vertical scroll where it was.
    ''' </summary>
    Private Sub ShigutiSubBord_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShigutiSubBord.MouseEnter

        Dim ctrl As Single
        ctrl = ShigutiMainBord.VerticalScroll.Value
        ShigutiSubBord.Select()
        ShigutiMainBord.AutoScrollPosition = New Point(0, ctrl)


    End Sub
    Private Sub ShigutiSubBord_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShigutiSubBord.MouseLeave
        ShigutiSubBord.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Gives sub_bord focus as soon as the pointer hovers over it, so keyboard and mouse-wheel
    ''' input go to it without a click.
    ''' </summary>
    Private Sub sub_bord_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles sub_bord.MouseEnter
        sub_bord.Focus()

    End Sub

    ''' <summary>
    ''' Pans only when the sub board exceeds the main board in at least one dimension and a drag
    ''' started in MouseDown. Each oversized axis is clamped to the range from (main minus sub) up
    ''' to 0. Example: with a main width of 500 and a sub width of 800, X stays within -300..0. A
    ''' board at -250 grabbed at 40, with the mouse at 100, moves to -190, and a result of -350
    ''' would be clamped to -300.
    ''' </summary>
    Private Sub シギューティサブボード_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ShigutiSubBord.MouseMove
        Dim s, ss As Integer


        If ShigutiSubBord.Width > ShigutiMainBord.Width Or ShigutiSubBord.Height > ShigutiMainBord.Height Then
            If DragInProgress = True Then
                If ShigutiSubBord.Width > ShigutiMainBord.Width Then
                    s = ShigutiSubBord.Location.X + e.X - DragStartPoint.X
                    ' A positive offset would open a gap at the left or top edge, so the offset is
                    ' capped at 0.
                    If s > 0 Then s = 0
                    If ShigutiSubBord.Width + s < ShigutiMainBord.Width Then

                        s = ShigutiMainBord.Width - ShigutiSubBord.Width
                    End If
                Else
                    ' An axis that already fits inside the main board is pinned at 0 and cannot be
                    ' panned.
                    s = 0
                End If
                If ShigutiSubBord.Height > ShigutiMainBord.Height Then

                    ss = ShigutiSubBord.Location.Y + e.Y - DragStartPoint.Y

                    If ss > 0 Then ss = 0
                    If ShigutiSubBord.Height + ss < ShigutiMainBord.Height Then
                        ss = ShigutiMainBord.Height - ShigutiSubBord.Height
                    End If
                Else
                    ss = 0
                End If
                ShigutiSubBord.Location = New Point(s, ss)


                ' Keeps the container's scroll position matching the board's negative offset. Each
                ' branch amounts to (-s, -ss), because negating 0 gives 0.
                If s = 0 And ss = 0 Then
                    ShigutiMainBord.AutoScrollPosition = New Point(0, 0)
                ElseIf s = 0 Then

                    ShigutiMainBord.AutoScrollPosition = New Point(0, -ss)

                ElseIf ss = 0 Then
                    ShigutiMainBord.AutoScrollPosition = New Point(-s, 0)
                Else
                    ShigutiMainBord.AutoScrollPosition = New Point(-s, -ss)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts panning the frame drawing while it is larger than its container; DragStartPoint is the grab
    ''' point.
    ''' </summary>
    Private Sub シギューティサブボード_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ShigutiSubBord.MouseDown
        If ShigutiSubBord.Width > ShigutiMainBord.Width Or ShigutiSubBord.Height > ShigutiMainBord.Height Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                DragInProgress = True
                DragStartPoint = e.Location
                ShigutiSubBord.Cursor = Cursors.Hand
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same size test as MouseDown before clearing the shared drag flag.
    ''' </summary>
    Private Sub シギューティサブボード_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ShigutiSubBord.MouseUp
        If ShigutiSubBord.Width > ShigutiMainBord.Width Or ShigutiSubBord.Height > ShigutiMainBord.Height Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                DragInProgress = Nothing
                ShigutiSubBord.Cursor = Cursors.Default
            End If
        End If
    End Sub
    Private Sub CheckSujikai900MimanX()


        ' Clearing the flags first means they reflect only the current contents of CadData. After
        ' that, any qualifying row sets its flag, and it stays set.
        mh.Sujikai900MimanChkX1 = False
        mh.Sujikai900MimanChkX2 = False
        mh.Sujikai900MimanChkX3 = False


        ' Rows are scanned from 1 to LineCount, so row 0 is never examined. A LineCount of zero or
        ' less leaves all three flags False.
        If mh.LineCount > 0 Then

            For i As Integer = 1 To mh.LineCount
                ' A row qualifies when column 0 is 4, its ends have equal Y (columns 2 and 4), and
                ' its truncated length is below 899. Example: (0,0)-(898.9,0) gives Fix 898 and
                ' qualifies, while (0,0)-(899,0) gives 899 and does not.
                If mh.CadData(i, 0) = 4 And mh.CadData(i, 2) = mh.CadData(i, 4) And Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2)) < 899 Then
                    ' Column 10 must be one of 1, 2, 3, 5, 6, 7, 9 through 15, or 18. Values 4, 8,
                    ' 16, 17 and all others fall through to the code-30 test.
                    If mh.CadData(i, 10) = 1 Or mh.CadData(i, 10) = 2 Or mh.CadData(i, 10) = 3 Or mh.CadData(i, 10) = 5 Or mh.CadData(i, 10) = 6 Or mh.CadData(i, 10) = 7 Or mh.CadData(i, 10) = 9 Or mh.CadData(i, 10) = 10 Or mh.CadData(i, 10) = 11 Or mh.CadData(i, 10) = 12 Or mh.CadData(i, 10) = 13 Or mh.CadData(i, 10) = 14 Or mh.CadData(i, 10) = 15 Or mh.CadData(i, 10) = 18 Then
                        ' Column 8 picks which of the three flags to set. Any value other than 1,
                        ' 2 or 3 sets nothing.
                        If mh.CadData(i, 8) = 1 Then
                            mh.Sujikai900MimanChkX1 = True
                        ElseIf mh.CadData(i, 8) = 2 Then
                            mh.Sujikai900MimanChkX2 = True
                        ElseIf mh.CadData(i, 8) = 3 Then
                            mh.Sujikai900MimanChkX3 = True
                        End If
                    ElseIf mh.CadData(i, 10) = 30 And (mh.CadData(i, 11) = 1 Or mh.CadData(i, 11) = 2 Or mh.CadData(i, 11) = 3 Or mh.CadData(i, 11) = 4 Or mh.CadData(i, 11) = 5 Or mh.CadData(i, 11) = 6 Or mh.CadData(i, 11) = 7 Or mh.CadData(i, 11) = 8 Or mh.CadData(i, 11) = 9) Then
                        If mh.CadData(i, 8) = 1 Then
                            mh.Sujikai900MimanChkX1 = True
                        ElseIf mh.CadData(i, 8) = 2 Then
                            mh.Sujikai900MimanChkX2 = True
                        ElseIf mh.CadData(i, 8) = 3 Then
                            mh.Sujikai900MimanChkX3 = True
                        End If
                    End If
                End If



            Next
        End If


    End Sub

    ''' <summary>
    ''' Same test as CheckSujikai900MimanX, but for vertical lines (equal X ends), setting the Y flags.
    ''' </summary>
    Private Sub CheckSujikai900MimanY()


        mh.Sujikai900MimanChkY1 = False
        mh.Sujikai900MimanChkY2 = False
        mh.Sujikai900MimanChkY3 = False


        If mh.LineCount > 0 Then

            For i As Integer = 1 To mh.LineCount

                ' Here the X ends (columns 1 and 3) must match. A zero-length line matches both
                ' this test and the horizontal one, so it can set both an X flag and a Y flag.
                If mh.CadData(i, 0) = 4 And mh.CadData(i, 1) = mh.CadData(i, 3) And Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2)) < 899 Then
                    If mh.CadData(i, 10) = 1 Or mh.CadData(i, 10) = 2 Or mh.CadData(i, 10) = 3 Or mh.CadData(i, 10) = 5 Or mh.CadData(i, 10) = 6 Or mh.CadData(i, 10) = 7 Or mh.CadData(i, 10) = 9 Or mh.CadData(i, 10) = 10 Or mh.CadData(i, 10) = 11 Or mh.CadData(i, 10) = 12 Or mh.CadData(i, 10) = 13 Or mh.CadData(i, 10) = 14 Or mh.CadData(i, 10) = 15 Or mh.CadData(i, 10) = 18 Then
                        If mh.CadData(i, 8) = 1 Then
                            mh.Sujikai900MimanChkY1 = True
                        ElseIf mh.CadData(i, 8) = 2 Then
                            mh.Sujikai900MimanChkY2 = True
                        ElseIf mh.CadData(i, 8) = 3 Then
                            mh.Sujikai900MimanChkY3 = True
                        End If
                    ElseIf mh.CadData(i, 10) = 30 And (mh.CadData(i, 11) = 1 Or mh.CadData(i, 11) = 2 Or mh.CadData(i, 11) = 3 Or mh.CadData(i, 11) = 4 Or mh.CadData(i, 11) = 5 Or mh.CadData(i, 11) = 6 Or mh.CadData(i, 11) = 7 Or mh.CadData(i, 11) = 8 Or mh.CadData(i, 11) = 9) Then
                        If mh.CadData(i, 8) = 1 Then
                            mh.Sujikai900MimanChkY1 = True
                        ElseIf mh.CadData(i, 8) = 2 Then
                            mh.Sujikai900MimanChkY2 = True
                        ElseIf mh.CadData(i, 8) = 3 Then
                            mh.Sujikai900MimanChkY3 = True
                        End If
                    End If
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Counts diagonal lines: both coordinate pairs must differ, so no line counted by the X or Y
    ''' checks is counted here. Zero-length lines are excluded as well. The length cutoff and the
    ''' column 10 and column 11 rules are the same as in the other two checks.
    ''' </summary>
    Private Sub CheckSujikai900MimanN()


        mh.Sujikai900MimanChkN1 = False
        mh.Sujikai900MimanChkN2 = False
        mh.Sujikai900MimanChkN3 = False


        If mh.LineCount > 0 Then

            For i As Integer = 1 To mh.LineCount

                If mh.CadData(i, 0) = 4 And mh.CadData(i, 1) <> mh.CadData(i, 3) And mh.CadData(i, 2) <> mh.CadData(i, 4) And Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2)) < 899 Then
                    If mh.CadData(i, 10) = 1 Or mh.CadData(i, 10) = 2 Or mh.CadData(i, 10) = 3 Or mh.CadData(i, 10) = 5 Or mh.CadData(i, 10) = 6 Or mh.CadData(i, 10) = 7 Or mh.CadData(i, 10) = 9 Or mh.CadData(i, 10) = 10 Or mh.CadData(i, 10) = 11 Or mh.CadData(i, 10) = 12 Or mh.CadData(i, 10) = 13 Or mh.CadData(i, 10) = 14 Or mh.CadData(i, 10) = 15 Or mh.CadData(i, 10) = 18 Then

                        ' As in the other checks, column 8 values 1, 2 and 3 map to N1, N2 and N3.
                        If mh.CadData(i, 8) = 1 Then
                            mh.Sujikai900MimanChkN1 = True
                        ElseIf mh.CadData(i, 8) = 2 Then
                            mh.Sujikai900MimanChkN2 = True
                        ElseIf mh.CadData(i, 8) = 3 Then
                            mh.Sujikai900MimanChkN3 = True
                        End If

                    ElseIf mh.CadData(i, 10) = 30 And (mh.CadData(i, 11) = 1 Or mh.CadData(i, 11) = 2 Or mh.CadData(i, 11) = 3 Or mh.CadData(i, 11) = 4 Or mh.CadData(i, 11) = 5 Or mh.CadData(i, 11) = 6 Or mh.CadData(i, 11) = 7 Or mh.CadData(i, 11) = 8 Or mh.CadData(i, 11) = 9) Then
                        If mh.CadData(i, 8) = 1 Then
                            mh.Sujikai900MimanChkN1 = True
                        ElseIf mh.CadData(i, 8) = 2 Then
                            mh.Sujikai900MimanChkN2 = True
                        ElseIf mh.CadData(i, 8) = 3 Then
                            mh.Sujikai900MimanChkN3 = True
                        End If
                    End If
                End If
            Next
        End If


    End Sub

End Class
