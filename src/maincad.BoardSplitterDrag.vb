' Lets the user drag the gap between sub_bord and ShigutiMainBord to resize both panels. MouseDown
' stores the grab point and starting sizes. MouseMove shows the split cursor while hovering or,
' during a left-button drag, applies the vertical offset to both panels. MouseUp ends the drag,
' redraws and sets SplitterMoved. Every handler exits early when mh.JikuHyoji is 0 or 4 or
' ritumen_bord is visible.
Partial Public Class maincad
    Inherits Form

    Dim DragStartPoint As Point
    Dim DragStartSubBordHeight As Integer
    Dim DragStartMainBordTop As Integer
    Dim DragStartMainBordHeight As Integer
    Dim SplitterMoved As Boolean

    ''' <summary>
    ''' Starts the splitter drag in the gap between sub_bord and ShigutiMainBord, where
    ''' SplitMouseMove shows the split cursor. DragStartPoint is the grab point and DragStartSubBordHeight, DragStartMainBordTop and DragStartMainBordHeight the sizes
    ''' the drag is measured from.
    ''' </summary>
    Private Sub maincad_SplitMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        If mh.JikuHyoji = 0 Or mh.JikuHyoji = 4 Or ritumen_bord.Visible Then Exit Sub

        If e.Button = Windows.Forms.MouseButtons.Left And e.X > sub_bord.Left And e.X < sub_bord.Left + sub_bord.Width And e.Y > sub_bord.Top + sub_bord.Height And e.Y < ShigutiMainBord.Top Then
            DragInProgress = True
            DragStartPoint = e.Location
            DragStartSubBordHeight = sub_bord.Height
            DragStartMainBordTop = ShigutiMainBord.Top
            DragStartMainBordHeight = ShigutiMainBord.Height
            Cursor.Current = Cursors.HSplit
        End If

    End Sub

    Private Sub maincad_SplitMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        If mh.JikuHyoji = 0 Or mh.JikuHyoji = 4 Or ritumen_bord.Visible Then Exit Sub


        If DragInProgress = False Then
            If e.X > sub_bord.Left And e.X < sub_bord.Left + sub_bord.Width And e.Y > sub_bord.Top + sub_bord.Height And e.Y < ShigutiMainBord.Top Then
                Cursor.Current = Cursors.HSplit
            Else
                Cursor.Current = Cursors.Default
            End If

        ElseIf DragInProgress = True Then

            ' Reads the live button state, so moves made after the left button was released
            ' elsewhere change nothing; DragInProgress stays set until a left mouse-up.
            If (MouseButtons And Windows.Forms.MouseButtons.Left) <> Windows.Forms.MouseButtons.Left Then Exit Sub

            ' Sizes come from the drag-start values, not the current ones. Grabbing at Y=300 with
            ' sub_bord 200 high and ShigutiMainBord at top 310, height 400, then moving to Y=320
            ' gives 220, 330 and 380, so the lower panel's bottom stays at 710.
            sub_bord.Height = DragStartSubBordHeight + e.Y - DragStartPoint.Y
            ShigutiMainBord.Top = DragStartMainBordTop + e.Y - DragStartPoint.Y
            ShigutiMainBord.Height = DragStartMainBordHeight - e.Y + DragStartPoint.Y

        End If


    End Sub


    Private Sub maincad_SplitMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        If mh.JikuHyoji = 0 Or mh.JikuHyoji = 4 Or ritumen_bord.Visible Then Exit Sub


        If e.Button = Windows.Forms.MouseButtons.Left Then

            DragInProgress = False
            Cursor.Current = Cursors.Default

        End If

        If mh.JikuHyoji = 0 Or mh.JikuHyoji = 4 Then Exit Sub

        DrawJikugumiView()

        SplitterMoved = True

    End Sub

End Class
