' Filters keystrokes for the maincad text boxes whose names start with 簡１ and 簡ベタ基礎, using one
' KeyPress handler per box that is wired through its Handles clause. Every handler follows the
' same rule. Enter is swallowed and focus stays in the same box. Any other character is accepted
' only if it sorts from ma.ml.kfb() to ma.ml.kfc(), or if it equals ma.ml.kfd() or ma.ml.kfe().
' The handlers keep no state of their own and read the bounds and the two extra characters from
' ma.ml on every keystroke, so a change there affects every box at once.
Partial Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setting e.Handled to True is what stops a character from being inserted into Text簡１外荷重, and
    ''' leaving it False lets the TextBox add the character as usual.
    ''' </summary>
    Private Sub Text簡１外荷重_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１外荷重.KeyPress
        ' vbCr is the character KeyPress delivers for Enter, so Enter is caught here before the
        ' range test below can judge it.
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡１外荷重.Focus()
            ' Focus is called on the box that raised the event, so focus stays put, and marking
            ' Enter handled keeps the carriage return out of the text.
            e.Handled = True
        Else
            Dim c As String

            ' CStr turns the single Char into a one-character String so it can be compared with
            ' the String values returned by ma.ml.
            c = CStr(e.KeyChar)
            ' String comparison follows the Option Compare setting in effect. Or does not
            ' short-circuit, so kfb() and kfc() are both called on every keystroke, and a
            ' character passes if it lies from kfb() to kfc().
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                ' Characters outside the range still get through when they equal kfd() or kfe().
                ' For example, a character ordered before kfb() but equal to kfd() leaves Handled
                ' False and is typed. Control keys such as Backspace reach this test too and are
                ' kept only if one of these checks lets them through.
                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    ' Only here is a non-Enter character rejected. Text pasted or assigned in code
                    ' does not raise KeyPress, so this handler does not filter it.
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡１内荷重 has the same filter as Text簡１外荷重. Each box has its own copy of the code, so a rule
    ''' change must be repeated in every handler here to stay consistent.
    ''' </summary>
    Private Sub Text簡１内荷重_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１内荷重.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡１内荷重.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            ' A character inside the kfb() to kfc() range skips the inner test entirely and is
            ' accepted.
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡１壁断荷重 uses the identical rule. The handler is attached only by its Handles clause, so
    ''' renaming the control means updating that clause as well.
    ''' </summary>
    Private Sub Text簡１壁断荷重_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１壁断荷重.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡１壁断荷重.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' For Text簡１壁開荷重, Enter is consumed and never becomes part of the text.
    ''' </summary>
    Private Sub Text簡１壁開荷重_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１壁開荷重.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡１壁開荷重.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡１壁荷重計 accepts exactly the same characters as the other boxes. The handler checks single
    ''' characters only, not whether the whole text forms a valid value.
    ''' </summary>
    Private Sub Text簡１壁荷重計_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１壁荷重計.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡１壁荷重計.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡１壁床面積 follows the same rule, and its tests depend on ma.ml being available whenever the
    ''' box receives keystrokes.
    ''' </summary>
    Private Sub Text簡１壁床面積_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１壁床面積.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡１壁床面積.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each keystroke is judged alone, so kfd() or kfe() may be typed any number of times and at
    ''' any position in Text簡１床面積.
    ''' </summary>
    Private Sub Text簡１床面積_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１床面積.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡１床面積.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡１床荷重 has the same filter. The handler never reads the box's current text or caret
    ''' position, only the incoming character.
    ''' </summary>
    Private Sub Text簡１床荷重_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１床荷重.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡１床荷重.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡１床長積載 uses the same three-step test: Enter first, then the kfb() to kfc() range, then
    ''' the two single exceptions.
    ''' </summary>
    Private Sub Text簡１床長積載_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１床長積載.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡１床長積載.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' In Text簡１床長荷重計, a rejected character simply does not appear and no message is shown, since
    ''' the handler only sets Handled.
    ''' </summary>
    Private Sub Text簡１床長荷重計_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１床長荷重計.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡１床長荷重計.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡１床地積載 repeats the rule. The sender argument is unused because the box is named
    ''' directly.
    ''' </summary>
    Private Sub Text簡１床地積載_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１床地積載.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡１床地積載.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡１床地荷重計 ends the 簡１ group, and the 簡ベタ基礎 handlers that follow use the same code
    ''' unchanged.
    ''' </summary>
    Private Sub Text簡１床地荷重計_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡１床地荷重計.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡１床地荷重計.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡ベタ基礎外立厚 gets the same character filter as the 簡１ boxes.
    ''' </summary>
    Private Sub Text簡ベタ基礎外立厚_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎外立厚.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎外立厚.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            ' The bounds are inclusive: a character equal to kfb() or to kfc() makes neither
            ' comparison true and is accepted.
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡ベタ基礎外立厚下 follows the same rule. And in the inner test does not short-circuit either, so
    ''' kfd() and kfe() are both called for each out-of-range character.
    ''' </summary>
    Private Sub Text簡ベタ基礎外立厚下_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎外立厚下.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎外立厚下.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡ベタ基礎内立厚 is filtered the same way. A key that produces no character, such as an arrow
    ''' key, does not raise KeyPress and is unaffected.
    ''' </summary>
    Private Sub Text簡ベタ基礎内立厚_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎内立厚.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎内立厚.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' For Text簡ベタ基礎厚, only the one-character string's place in the ordering decides the range
    ''' test.
    ''' </summary>
    Private Sub Text簡ベタ基礎厚_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎厚.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎厚.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡ベタ基礎外立高 shares the rule, and pressing Enter leaves focus in this box.
    ''' </summary>
    Private Sub Text簡ベタ基礎外立高_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎外立高.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎外立高.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡ベタ基礎外立高下 runs the same steps in the same order: Enter, then the range, then the
    ''' exceptions.
    ''' </summary>
    Private Sub Text簡ベタ基礎外立高下_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎外立高下.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎外立高下.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' For Text簡ベタ基礎内立高 and every other box, if kfb() sorted after kfc(), one of the two
    ''' comparisons would hold for every character, so only kfd() and kfe() could be typed.
    ''' </summary>
    Private Sub Text簡ベタ基礎内立高_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎内立高.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎内立高.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' For Text簡ベタ基礎外立長, KeyPress fires once for each auto-repeated character while a key is held,
    ''' and each repeat is filtered separately.
    ''' </summary>
    Private Sub Text簡ベタ基礎外立長_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎外立長.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎外立長.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡ベタ基礎内立長 uses the same filter as every box in this class part.
    ''' </summary>
    Private Sub Text簡ベタ基礎内立長_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎内立長.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎内立長.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡ベタ基礎面 is restricted to the same characters. The handler does not limit length, which is
    ''' left to the TextBox's own settings.
    ''' </summary>
    Private Sub Text簡ベタ基礎面_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎面.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎面.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' In Text簡ベタ基礎コン重, e.Handled is already False when the event arrives, so accepted characters
    ''' need no assignment.
    ''' </summary>
    Private Sub Text簡ベタ基礎コン重_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎コン重.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎コン重.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡ベタ基礎外立重 has the same rule, so a change to kfd() or kfe() in ma.ml widens or narrows
    ''' this box along with all the others.
    ''' </summary>
    Private Sub Text簡ベタ基礎外立重_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎外立重.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎外立重.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡ベタ基礎外立重下 filters its keystrokes as the others do.
    ''' </summary>
    Private Sub Text簡ベタ基礎外立重下_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎外立重下.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎外立重下.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡ベタ基礎内立重 has identical Enter handling and character test.
    ''' </summary>
    Private Sub Text簡ベタ基礎内立重_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎内立重.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎内立重.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡ベタ基礎重 uses the same filter, with the bounds read fresh from ma.ml on each keystroke.
    ''' </summary>
    Private Sub Text簡ベタ基礎重_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎重.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎重.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text簡ベタ基礎立上り重量計 applies the same rule. Any new box needs its own copy of this handler, with
    ''' a Handles clause naming that box.
    ''' </summary>
    Private Sub Text簡ベタ基礎立上り重量計_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎立上り重量計.KeyPress
        If e.KeyChar = vbCr Then
            ' Enterキーだった時の処理
            Text簡ベタ基礎立上り重量計.Focus()
            e.Handled = True
        Else
            Dim c As String

            c = CStr(e.KeyChar)
            If c < ma.ml.kfb() Or ma.ml.kfc() < c Then

                If c <> ma.ml.kfd() And _
                         c <> ma.ml.kfe() Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
End Class
