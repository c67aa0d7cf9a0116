' Restricts what can be typed into a group of text boxes on the form, using one KeyPress handler
' per box, and every handler has the same shape. Each handler first deals with Enter: it keeps
' focus on its own box and swallows the key. Any other character is suppressed unless it lies in
' the range ma.ml.kfb to ma.ml.kfc, or equals ma.ml.kfd or ma.ml.kfe. The handlers share only
' those four bounds and hold no state of their own. No handler depends on another or on any call
' order.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each handler is bound to exactly one text box by its Handles clause. The box named in
    ''' Focus() must be that same box, or Enter would move focus to a different control.
    ''' </summary>
    Private Sub Text外壁採用重量2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁採用重量2.KeyPress
        ' In a single-line If, every colon-separated statement belongs to the Then part. So
        ' focusing, suppressing and Exit Sub all run only when the character is Enter
        ' (ChrW(Keys.Return), character 13).
        If e.KeyChar = ChrW(Keys.Return) Then Text外壁採用重量2.Focus() : e.Handled = True : Exit Sub
        ' Trace: a character inside kfb..kfc makes the first group False, so AndAlso skips the
        ' rest and the key is accepted. A character outside the range that equals kfd makes the
        ' second group False, so it is accepted too. Any other character sets Handled and is
        ' dropped.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁仕上重量21_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁仕上重量21.KeyPress
        ' Exit Sub ends the handler before the range test, so Enter is never checked against the
        ' allowed characters.
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁仕上重量21.Focus() : e.Handled = True : Exit Sub
        ' Both comparisons are strict, so characters equal to kfb or kfc themselves pass.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁仕上重量22_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁仕上重量22.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁仕上重量22.Focus() : e.Handled = True : Exit Sub
        ' The parentheses matter here. And and AndAlso bind tighter than Or, so without them a
        ' character below kfb would be rejected even when it equals kfd or kfe.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁仕上重量23_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁仕上重量23.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁仕上重量23.Focus() : e.Handled = True : Exit Sub
        ' Setting e.Handled to True in KeyPress stops the text box from inserting the character.
        ' Leaving it False lets the box's default handling insert it.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁長2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁長2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁長2.Focus() : e.Handled = True : Exit Sub
        ' Control characters such as Backspace arrive here as well. They are suppressed unless
        ' they fall in the range or match kfd or kfe.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁開口率2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁開口率2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁開口率2.Focus() : e.Handled = True : Exit Sub
        ' Keys that raise no KeyPress, such as Delete and the arrow keys, never reach this filter.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁面積2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁面積2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁面積2.Focus() : e.Handled = True : Exit Sub
        ' Every handler in this class reads the same four bounds. Changing any bound changes what
        ' all these boxes accept at once.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁重量2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁重量2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁重量2.Focus() : e.Handled = True : Exit Sub
        ' Or and And evaluate both of their comparisons; only the AndAlso between the two groups
        ' short-circuits.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁採用重量2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁採用重量2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁採用重量2.Focus() : e.Handled = True : Exit Sub
        ' The box already holds focus while it receives KeyPress. Calling Focus() on it leaves the
        ' caret where it was, so Enter has no effect beyond being swallowed.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床仕上重量21_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床仕上重量21.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床仕上重量21.Focus() : e.Handled = True : Exit Sub
        ' The test looks at one character at a time. It places no limit on how often, or in what
        ' order, accepted characters appear.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床仕上重量22_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床仕上重量22.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床仕上重量22.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床仕上重量23_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床仕上重量23.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床仕上重量23.Focus() : e.Handled = True : Exit Sub
        ' A new box added to this group needs its own handler of this shape, or an extra entry in
        ' a Handles clause.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床積載荷重2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床積載荷重2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床積載荷重2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床地震時積載荷重2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床地震時積載荷重2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床地震時積載荷重2.Focus() : e.Handled = True : Exit Sub
        ' Marking Enter as handled keeps the carriage return out of the box's text.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床面積2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床面積2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床面積2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床重量2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床重量2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床重量2.Focus() : e.Handled = True : Exit Sub
        ' The handler names its box directly and ignores sender. A single handler shared by
        ' several boxes would have to use sender for the Focus call instead.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床地震時重量2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床地震時重量2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床地震時重量2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床採用重量2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床採用重量2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床採用重量2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎外立厚_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎外立厚.KeyPress
        ' The handlers from here on apply the identical Enter rule and character filter. No box in
        ' this class gets a different filter.
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎外立厚.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎外立厚下_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎外立厚下.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎外立厚下.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎内立厚_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎内立厚.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎内立厚.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎厚_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎厚.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎厚.Focus() : e.Handled = True : Exit Sub
        ' A character equal to kfe passes through the second group even when kfe lies outside
        ' kfb..kfc.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎外立高_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎外立高.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎外立高.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎外立高下_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎外立高下.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎外立高下.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎内立高_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎内立高.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎内立高.Focus() : e.Handled = True : Exit Sub
        ' The order of the two If statements matters. If the range test ran first, it could
        ' suppress Enter before the Enter branch is reached, and then the Enter branch would never
        ' run.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎外立長_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎外立長.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎外立長.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎内立長_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎内立長.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎内立長.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎面_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎面.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎面.Focus() : e.Handled = True : Exit Sub
        ' This is the last handler of the group. It follows the same rule of accepting only the
        ' range plus kfd and kfe.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

End Class
