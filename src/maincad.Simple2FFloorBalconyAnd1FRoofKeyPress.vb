' Keystroke filters for the numeric entry boxes of one input screen, one handler per box, each
' wired by Handles to a single TextBox. Every handler runs the same two-step check. Enter is
' swallowed and focus is put back on the box that raised the event. Any other character is
' suppressed unless it lies between ma.ml.kfb() and ma.ml.kfc() or equals ma.ml.kfd() or
' ma.ml.kfe(). The handlers share no state beyond those four calls, so changing the accepted set
' means either changing ma.ml or editing all twenty-eight copies alike.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports System.Drawing.Printing

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter keeps focus on Text簡２床長積載 rather than moving on. Any other typed character is accepted
    ''' only when it satisfies the bounds test below. Text assigned through the Text property never
    ''' raises KeyPress, so it skips this filter.
    ''' </summary>
    Private Sub Text簡２床長積載_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡２床長積載.KeyPress
        ' Enter is tested first, so it is consumed here even if kfb..kfc or kfd/kfe would also
        ' admit it.
        If e.KeyChar = ControlChars.Cr Then
            Text簡２床長積載.Focus()
            ' Setting Handled stops the carriage return from reaching the box, so it never becomes
            ' part of the text. The Focus call only re-asserts focus on the sender.
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            ' Or evaluates both kfb() and kfc() on every non-Enter key. AndAlso then calls kfd()
            ' and kfe() only when the key falls outside the range. For example, a key equal to
            ' kfb() passes at once, while a key one below kfb() passes only if it equals kfd() or
            ' kfe(). Control keys are held to the same test, so any of them outside the range is
            ' dropped too.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same Enter and bounds rule for Text簡２床長荷重計, with focus kept on this box.
    ''' </summary>
    Private Sub Text簡２床長荷重計_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡２床長荷重計.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２床長荷重計.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text簡２床地積載 applies the identical filter. A rejected key is simply dropped, with no message
    ''' shown and the existing text left unchanged.
    ''' </summary>
    Private Sub Text簡２床地積載_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡２床地積載.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２床地積載.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text簡２床地荷重計. Enter does not advance to another control, so leaving the box needs
    ''' some means other than Enter.
    ''' </summary>
    Private Sub Text簡２床地荷重計_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡２床地荷重計.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２床地荷重計.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text簡１小屋面積2 keeps the shared rule. Any change made to the condition here has to be mirrored
    ''' in the other handlers to keep the boxes consistent.
    ''' </summary>
    Private Sub Text簡１小屋面積2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１小屋面積2.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１小屋面積2.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter for Text簡１小屋荷重2. Because Handles binds the method to this one box, the Focus
    ''' call names the box directly instead of going through sender.
    ''' </summary>
    Private Sub Text簡１小屋荷重2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１小屋荷重2.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１小屋荷重2.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text簡２バ面積 accepts only characters within kfb..kfc or equal to kfd or kfe, and Enter stays on
    ''' the box.
    ''' </summary>
    Private Sub Text簡２バ面積_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡２バ面積.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２バ面積.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Identical rule for Text簡２バ荷重. Only single typed characters are checked, so a string that
    ''' passes keystroke by keystroke may still need parsing checks where the value is read.
    ''' </summary>
    Private Sub Text簡２バ荷重_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡２バ荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２バ荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text簡２バ長積載, unchanged from the first handler.
    ''' </summary>
    Private Sub Text簡２バ長積載_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡２バ長積載.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２バ長積載.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text簡２バ積雪荷重1 uses the same bounds. kfb through kfe are called again on every keypress rather
    ''' than cached.
    ''' </summary>
    Private Sub Text簡２バ積雪荷重1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡２バ積雪荷重1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２バ積雪荷重1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same Enter and character rule for Text簡２バ長積荷重計.
    ''' </summary>
    Private Sub Text簡２バ長積荷重計_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡２バ長積荷重計.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２バ長積荷重計.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text簡２バ積雪量 shares the filter, and rejected keys are suppressed without feedback.
    ''' </summary>
    Private Sub Text簡２バ積雪量_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡２バ積雪量.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２バ積雪量.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text簡２バ地積載, with the range test first and the two single-character exceptions
    ''' second.
    ''' </summary>
    Private Sub Text簡２バ地積載_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡２バ地積載.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２バ地積載.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text簡２バ積雪荷重2 applies the same rule as its counterpart Text簡２バ積雪荷重1.
    ''' </summary>
    Private Sub Text簡２バ積雪荷重2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡２バ積雪荷重2.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２バ積雪荷重2.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter for Text簡２バ地積荷重計. Enter is consumed and focus stays on this box.
    ''' </summary>
    Private Sub Text簡２バ地積荷重計_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡２バ地積荷重計.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡２バ地積荷重計.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text簡１屋根荷重 keeps the shared keystroke rule.
    ''' </summary>
    Private Sub Text簡１屋根荷重_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１屋根荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１屋根荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text簡１太陽荷重, identical in both branches to the handlers above.
    ''' </summary>
    Private Sub Text簡１太陽荷重_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１太陽荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１太陽荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text簡１断熱荷重 accepts the same character set, and Enter does not leave the box.
    ''' </summary>
    Private Sub Text簡１断熱荷重_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１断熱荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１断熱荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule for Text簡１積雪荷重.
    ''' </summary>
    Private Sub Text簡１積雪荷重_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１積雪荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１積雪荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text簡１積雪量 uses the shared filter, so the characters it accepts match those of Text簡２バ積雪量.
    ''' </summary>
    Private Sub Text簡１積雪量_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１積雪量.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１積雪量.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text簡１荷重合計. Typing here is restricted exactly as in the other boxes, even though
    ''' the value may also be set from code.
    ''' </summary>
    Private Sub Text簡１荷重合計_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１荷重合計.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１荷重合計.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text簡１屋根面積 applies the same Enter handling and bounds test.
    ''' </summary>
    Private Sub Text簡１屋根面積_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１屋根面積.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１屋根面積.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule for Text簡１小屋面積, matching Text簡１小屋面積2.
    ''' </summary>
    Private Sub Text簡１小屋面積_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１小屋面積.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１小屋面積.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text簡１小屋荷重 shares the filter with Text簡１小屋荷重2.
    ''' </summary>
    Private Sub Text簡１小屋荷重_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１小屋荷重.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１小屋荷重.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text簡１小屋長積載, unchanged.
    ''' </summary>
    Private Sub Text簡１小屋長積載_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１小屋長積載.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１小屋長積載.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text簡１小屋地積載 uses the same character test, with Enter suppressed.
    ''' </summary>
    Private Sub Text簡１小屋地積載_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１小屋地積載.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１小屋地積載.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule for Text簡１小屋長荷重計.
    ''' </summary>
    Private Sub Text簡１小屋長荷重計_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１小屋長荷重計.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１小屋長荷重計.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Last handler, for Text簡１小屋地荷重計. A box added to this screen that needs the same filter needs
    ''' its own handler like these, or a shared one listing it in Handles.
    ''' </summary>
    Private Sub Text簡１小屋地荷重計_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１小屋地荷重計.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text簡１小屋地荷重計.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

End Class
