' Filters the characters typed into a group of text boxes on the maincad form, with one KeyPress
' handler per box and the same body in each. Each handler deals with Enter first: it gives focus
' to its own box, marks the key handled and returns, so the carriage return never reaches the box.
' Any other character is kept only if it lies between the values returned by ma.ml.kfb and
' ma.ml.kfc, or equals ma.ml.kfd or ma.ml.kfe. Everything else is swallowed by setting e.Handled.
' The handlers share no state and read only the key, so the order in which the boxes are edited
' makes no difference.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key filter for Text屋根単位重量2. The same two-stage test is copied into every handler in this
    ''' class, so a change to the accepted set has to be repeated in each one.
    ''' </summary>
    Private Sub Text屋根単位重量2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根単位重量2.KeyPress
        ' ChrW(Keys.Enter) is the carriage-return character, code 13. It is tested before the
        ' range check, so Enter is swallowed here even if the range check would have let it
        ' through.
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text屋根単位重量2.Focus()
            e.Handled = True
            Exit Sub
        End If

        ' VB's Or evaluates both operands, so kfb and kfc are both called on every keypress. A key
        ' counts as out of range only if it is strictly below kfb or strictly above kfc, which
        ' means the two bounds themselves are accepted.
        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            ' An out-of-range key survives only if it matches kfd or kfe exactly. For example, a
            ' key below kfb that equals kfe skips the next line and is inserted, while one that
            ' matches neither is dropped.
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                ' Setting Handled in KeyPress keeps the character out of the box, so its text is
                ' left unchanged.
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same filter for Text屋根単位重量21, wired through its Handles clause so it runs for each key typed
    ''' into that box.
    ''' </summary>
    Private Sub Text屋根単位重量21_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根単位重量21.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text屋根単位重量21.Focus()
            e.Handled = True
            ' Exiting right after handling Enter means the range test below never sees code 13.
            Exit Sub
        End If

        ' Keys inside the kfb to kfc range skip the nested test and are inserted unchanged.
        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same accept rule to Text屋根地震時単位重量2: the kfb to kfc range plus the two single
    ''' characters kfd and kfe.
    ''' </summary>
    Private Sub Text屋根地震時単位重量2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Focus goes to the box this handler belongs to, so pressing Enter leaves the caret in
            ' the same field.
            Text屋根地震時単位重量2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            ' Control characters such as Backspace go through this test as well, so they are
            ' dropped unless they fall in the range or equal kfd or kfe.
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text屋根面積02, identical to the ones above.
    ''' </summary>
    Private Sub Text屋根面積02_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text屋根面積02.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text屋根床面積2. The rule looks only at the key and never at the box's current text,
    ''' so it does not limit how many times kfd or kfe can be typed, or where in the text they go.
    ''' </summary>
    Private Sub Text屋根床面積2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根床面積2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text屋根床面積2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text軒の出係数2. Setting Handled before Exit Sub is what stops the Enter character
    ''' from going on to the box's own key processing.
    ''' </summary>
    Private Sub Text軒の出係数2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text軒の出係数2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text軒の出係数2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text屋根面積2. Text assigned to the box from code does not raise KeyPress, so values
    ''' set that way are not checked here.
    ''' </summary>
    Private Sub Text屋根面積2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根面積2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text屋根面積2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text屋根重量2, with the same Enter handling and character test.
    ''' </summary>
    Private Sub Text屋根重量2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根重量2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text屋根重量2.Focus()
            e.Handled = True
            Exit Sub
        End If

        ' Trace for a key just above kfc: the outer test is true, so the inner test decides, and
        ' Handled becomes True unless that key equals kfd or kfe.
        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text屋根採用重量2, with the same accept rule.
    ''' </summary>
    Private Sub Text屋根採用重量2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根採用重量2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text屋根採用重量2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text太陽Ｐ荷重2, identical to the handlers above.
    ''' </summary>
    Private Sub Text太陽Ｐ荷重2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text太陽Ｐ荷重2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text太陽Ｐ面積2, identical to the handlers above.
    ''' </summary>
    Private Sub Text太陽Ｐ面積2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text太陽Ｐ面積2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text太陽Ｐ重量2, identical to the handlers above.
    ''' </summary>
    Private Sub Text太陽Ｐ重量2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text太陽Ｐ重量2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text小屋裏荷重2, hooked through its Handles clause.
    ''' </summary>
    Private Sub Text小屋裏荷重2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text小屋裏荷重2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text小屋裏荷重2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text小屋裏積載2. A rejected key leaves both the text and the caret position as they
    ''' were.
    ''' </summary>
    Private Sub Text小屋裏積載2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text小屋裏積載2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text小屋裏積載2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text小屋裏地震時積載2, with the same Enter-first order.
    ''' </summary>
    Private Sub Text小屋裏地震時積載2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text小屋裏地震時積載2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text小屋裏地震時積載2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text小屋裏面積2, with the same accept rule.
    ''' </summary>
    Private Sub Text小屋裏面積2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text小屋裏面積2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text小屋裏面積2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text小屋裏重量2, with the same accept rule.
    ''' </summary>
    Private Sub Text小屋裏重量2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text小屋裏重量2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text小屋裏重量2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text小屋裏地震時重量2, identical to the handlers above.
    ''' </summary>
    Private Sub Text小屋裏地震時重量2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text小屋裏地震時重量2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' First of five filters, for Text外壁仕上重量21 through Text外壁仕上重量25. All five share the same body,
    ''' so all five accept the same characters.
    ''' </summary>
    Private Sub Text外壁仕上重量21_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁仕上重量21.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text外壁仕上重量21.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text外壁仕上重量22.
    ''' </summary>
    Private Sub Text外壁仕上重量22_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁仕上重量22.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text外壁仕上重量22.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text外壁仕上重量23.
    ''' </summary>
    Private Sub Text外壁仕上重量23_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁仕上重量23.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text外壁仕上重量23.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text外壁仕上重量24.
    ''' </summary>
    Private Sub Text外壁仕上重量24_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁仕上重量24.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text外壁仕上重量24.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text外壁仕上重量25, the last of the five.
    ''' </summary>
    Private Sub Text外壁仕上重量25_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁仕上重量25.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text外壁仕上重量25.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text外壁長2. Each keypress is judged on its own, so a sequence of accepted keys can
    ''' still form text that is not a valid number.
    ''' </summary>
    Private Sub Text外壁長2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁長2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text外壁長2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text外壁開口率2, with the same accept rule.
    ''' </summary>
    Private Sub Text外壁開口率2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁開口率2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text外壁開口率2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text外壁開口面積2, with the same accept rule.
    ''' </summary>
    Private Sub Text外壁開口面積2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁開口面積2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text外壁開口面積2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text外壁面積2, with the same accept rule.
    ''' </summary>
    Private Sub Text外壁面積2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁面積2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text外壁面積2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter for Text外壁重量2, the last handler here. It follows the same rules as all the others, so
    ''' editing one body alone makes this box behave differently from the rest.
    ''' </summary>
    Private Sub Text外壁重量2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text外壁重量2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text外壁重量2.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If
    End Sub

End Class
