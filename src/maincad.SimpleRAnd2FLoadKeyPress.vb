' Filters typed characters for a set of numeric-entry text boxes on the form. Each box has its own
' KeyPress handler, wired by its Handles clause, and every handler applies the same two-branch
' rule. Enter is swallowed and focus is put back on the box that raised it. Any other character is
' accepted only if it lies in the inclusive range bounded by ma.ml.kfb() and ma.ml.kfc(), or
' equals ma.ml.kfd() or ma.ml.kfe(); everything else is discarded by setting Handled. The handlers
' keep no state of their own, so the accepted character set depends entirely on what those four
' ma.ml calls return.
Partial Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every handler below repeats this body word for word and calls no shared helper, so changing
    ''' the filter for all boxes means editing each copy the same way. KeyPress fires only for typed
    ''' characters, so text that is pasted or assigned in code reaches the box without passing
    ''' through this check.
    ''' </summary>
    Private Sub Text簡易重量１階長辺_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡易重量１階長辺.KeyPress
        ' The Enter test comes before the range test, so a carriage return is never inserted, even
        ' if it falls between kfb() and kfc().
        If e.KeyChar = ControlChars.Cr Then
            ' Focus goes back to this same box rather than to another control, so pressing Enter
            ' leaves the caret where it was.
            Text簡易重量１階長辺.Focus()
            ' Marking Enter as handled keeps the TextBox from doing its own processing of the key.
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            ' Setting Handled stops the TextBox from inserting the character. Leaving it False,
            ' the path taken by any character that passes the test, lets default processing insert
            ' it.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the first handler. Only the box named in the Handles clause and in the Focus
    ''' call differs, and both must name the same control for Enter to stay in the box that received
    ''' it.
    ''' </summary>
    Private Sub Text簡易重量２階階高_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡易重量２階階高.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡易重量２階階高.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡易重量２階床面積_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡易重量２階床面積.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡易重量２階床面積.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡易重量２階短辺_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡易重量２階短辺.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡易重量２階短辺.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡易重量２階長辺_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡易重量２階長辺.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡易重量２階長辺.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The handlers from here through Text簡Ｒ小屋地荷重計 follow the same rule. Because every handler
    ''' reads its limits from ma.ml, changing what those calls return changes the accepted
    ''' characters in every box at once. A box that needs a different set needs its own condition
    ''' here.
    ''' </summary>
    Private Sub Text簡Ｒ屋根荷重_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡Ｒ屋根荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡Ｒ屋根荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡Ｒ太陽荷重_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡Ｒ太陽荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡Ｒ太陽荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡Ｒ断熱荷重_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡Ｒ断熱荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡Ｒ断熱荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡Ｒ積雪荷重_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡Ｒ積雪荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡Ｒ積雪荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡Ｒ積雪量_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡Ｒ積雪量.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡Ｒ積雪量.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This box is filtered like the others, so a user can type into it directly. Nothing in this
    ''' handler computes or overwrites its contents.
    ''' </summary>
    Private Sub Text簡Ｒ荷重合計_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡Ｒ荷重合計.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡Ｒ荷重合計.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡Ｒ屋根面積_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡Ｒ屋根面積.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡Ｒ屋根面積.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡Ｒ小屋面積_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡Ｒ小屋面積.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡Ｒ小屋面積.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡Ｒ小屋荷重_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡Ｒ小屋荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡Ｒ小屋荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same filter. The Enter branch and the rejection branch are mutually exclusive, so each
    ''' keystroke sets Handled at most once.
    ''' </summary>
    Private Sub Text簡Ｒ小屋長積載_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡Ｒ小屋長積載.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡Ｒ小屋長積載.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡Ｒ小屋地積載_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡Ｒ小屋地積載.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡Ｒ小屋地積載.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡Ｒ小屋長荷重計_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡Ｒ小屋長荷重計.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡Ｒ小屋長荷重計.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡Ｒ小屋地荷重計_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡Ｒ小屋地荷重計.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡Ｒ小屋地荷重計.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The handlers from here to the end cover the Text簡２ boxes and keep the identical condition,
    ''' including the non-short-circuit Or and And evaluation order described above.
    ''' </summary>
    Private Sub Text簡２外荷重_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡２外荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２外荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡２内荷重_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡２内荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２内荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡２壁断荷重_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡２壁断荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２壁断荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text簡２壁開荷重_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡２壁開荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２壁開荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same rule. Because the rejection branch sets Handled only to True, a character that passes
    ''' the test keeps whatever Handled value the event arrived with.
    ''' </summary>
    Private Sub Text簡２壁荷重計_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡２壁荷重計.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２壁荷重計.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub
    Private Sub Text簡２壁床面積_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡２壁床面積.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２壁床面積.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub
    Private Sub Text簡２壁外壁単位_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡２壁外壁単位.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２壁外壁単位.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub
    Private Sub Text簡２壁内壁単位_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡２壁内壁単位.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２壁内壁単位.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub
    Private Sub Text簡２床面積_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡２床面積.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２床面積.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Last handler in the set. A new box in this group gets no filtering until it has its own
    ''' handler with a matching Handles clause, since nothing here loops over the form's controls.
    ''' </summary>
    Private Sub Text簡２床荷重_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text簡２床荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２床荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub
End Class
