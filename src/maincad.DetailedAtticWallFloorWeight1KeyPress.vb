' Restricts what can be typed into the form's numeric-entry text boxes, with one KeyPress handler
' per box bound through its own Handles clause. Each handler first catches Enter, puts focus back
' on the same box and marks the key handled, so Enter never adds a character or moves input
' elsewhere. Any other character is kept only when it lies in the inclusive range bounded by
' ma.ml.kfb() and ma.ml.kfc(), or equals ma.ml.kfd() or ma.ml.kfe(). Everything else is dropped by
' setting e.Handled. The handlers share no state beyond those four ma.ml calls, which run on each
' keystroke, so changing what they return changes the filter for all 28 boxes at once.
Partial Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub Text小屋裏積載1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text小屋裏積載1.KeyPress
        ' Enter is tested before the character filter, so it takes this branch even if its code
        ' would also fall outside the accepted range.
        If e.KeyChar = ControlChars.Cr Then
            ' Focus is given to the box that raised the event, not to a neighbour, so pressing
            ' Enter keeps input in this box instead of stepping through the tab order.
            Call Text小屋裏積載1.Focus()
            ' Marking Enter handled stops it from reaching the TextBox, so the box's text is left
            ' unchanged by the key.
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            ' Control characters such as Backspace also raise KeyPress and pass the same test, so
            ' they are dropped unless they fall in the range or match kfd or kfe. Text assigned in
            ' code does not go through this event.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The same Enter-then-range filter is copied here rather than shared. A change to the accepted
    ''' characters must be repeated in each handler of this partial class, or the boxes will accept
    ''' different input.
    ''' </summary>
    Private Sub Text小屋裏地震時積載1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text小屋裏地震時積載1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text小屋裏地震時積載1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This handler differs from the others only in the control named in Handles and in the Focus
    ''' call. Both must name the same box, or Enter would pull focus away from the box being typed
    ''' in.
    ''' </summary>
    Private Sub Text小屋裏面積1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text小屋裏面積1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text小屋裏面積1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text小屋裏重量1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text小屋裏重量1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text小屋裏重量1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The rule for this box is the same as for the normal-load box above it. Nothing here checks
    ''' that the typed digits form a valid number or stay within any range.
    ''' </summary>
    Private Sub Text小屋裏地震時重量1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text小屋裏地震時重量1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text小屋裏地震時重量1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Each of the numbered finish-weight boxes 11 to 15 has its own copy of the filter. Adding a
    ''' sixth box needs a new handler like this one, or it accepts any character.
    ''' </summary>
    Private Sub Text外壁仕上重量11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁仕上重量11.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text外壁仕上重量11.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text外壁仕上重量12_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁仕上重量12.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text外壁仕上重量12.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text外壁仕上重量13_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁仕上重量13.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text外壁仕上重量13.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text外壁仕上重量14_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁仕上重量14.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text外壁仕上重量14.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text外壁仕上重量15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁仕上重量15.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text外壁仕上重量15.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Input here goes through the same four ma.ml calls as every other box, so the length box
    ''' accepts exactly the characters that the weight and area boxes do.
    ''' </summary>
    Private Sub Text外壁長1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁長1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text外壁長1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The ratio box has no tighter rule than the others. Any bound on its value must come from
    ''' code that reads the text later, not from this handler.
    ''' </summary>
    Private Sub Text外壁開口率1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁開口率1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text外壁開口率1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text外壁開口面積1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁開口面積1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text外壁開口面積1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text外壁面積1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁面積1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text外壁面積1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' If the Focus call is changed to move the user to another box, the e.Handled line must stay,
    ''' so that Enter is still kept out of the text.
    ''' </summary>
    Private Sub Text外壁重量1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁重量1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text外壁重量1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Both branches set e.Handled to True. Only a non-Enter key that passes the range-or-match
    ''' test reaches the TextBox unchanged.
    ''' </summary>
    Private Sub Text外壁採用重量1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁採用重量1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text外壁採用重量1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The inner-wall handlers repeat the outer-wall set box for box, bound one to one by their
    ''' Handles clauses.
    ''' </summary>
    Private Sub Text内壁仕上重量11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁仕上重量11.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text内壁仕上重量11.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text内壁仕上重量12_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁仕上重量12.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text内壁仕上重量12.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text内壁仕上重量13_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁仕上重量13.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text内壁仕上重量13.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Removing this handler affects only this box, which would then accept any typed character.
    ''' The other handlers keep filtering their own boxes.
    ''' </summary>
    Private Sub Text内壁長1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁長1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text内壁長1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text内壁開口率1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁開口率1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text内壁開口率1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text内壁面積1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁面積1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text内壁面積1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text内壁重量1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁重量1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text内壁重量1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' When a key's code equals kfd() or kfe(), it is accepted even if it lies outside the range
    ''' from kfb() to kfc().
    ''' </summary>
    Private Sub Text内壁採用重量1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁採用重量1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text内壁採用重量1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The floor finish-weight boxes 11 to 13 follow the same per-box pattern as the wall
    ''' finish-weight boxes.
    ''' </summary>
    Private Sub Text床仕上重量11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床仕上重量11.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text床仕上重量11.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text床仕上重量12_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床仕上重量12.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text床仕上重量12.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text床仕上重量13_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床仕上重量13.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text床仕上重量13.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text小屋裏面積11 is filtered separately from Text小屋裏面積1 near the top. Each one is bound by its
    ''' own Handles clause, so editing one handler leaves the other box's input rule unchanged.
    ''' </summary>
    Private Sub Text小屋裏面積11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text小屋裏面積11.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Call Text小屋裏面積11.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

End Class
