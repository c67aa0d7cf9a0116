' Filters keystrokes for the numeric entry boxes on the maincad form. Each KeyPress handler
' swallows Enter and keeps focus on its own box, and drops any other character outside the range
' bounded by ma.ml.kfb() and ma.ml.kfc() unless it matches an allowed extra character. Two rule
' sets are used: most boxes accept both ma.ml.kfd() and ma.ml.kfe() as extras, while the 柱小径 boxes
' and the 必要壁量係数 boxes accept only kfd(). The handlers share no state; the four ma.ml methods are
' their only common dependency, so changing what those return changes every box's filter at once.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses the two-extra rule; it is bound through Handles, so renaming the control without
    ''' updating this clause stops the class from compiling.
    ''' </summary>
    Private Sub Text柱負担２階階高_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担２階階高.KeyPress
        ' Enter is tested before the character filter, so Cr is swallowed here whatever range
        ' kfb() to kfc() allows.
        If e.KeyChar = ControlChars.Cr Then
            ' Focus goes to this same box, so pressing Enter does not advance to another field.
            Text柱負担２階階高.Focus()
            ' Marking the key handled stops the text box from processing the carriage return.
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            ' Reached only when the character is outside the kfb()-to-kfc() range and equals
            ' neither kfd() nor kfe(). Or and And evaluate both operands, but AndAlso skips the
            ' exemption test once the character is in range. Example: a character below kfb() that
            ' equals kfd() makes the second bracket False, so the key is kept.
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same two-extra filter; the ma.ml methods are called again on every keystroke, so the
    ''' accepted set follows whatever they return at that moment.
    ''' </summary>
    Private Sub Text柱負担２階床面積_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担２階床面積.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text柱負担２階床面積.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            ' Setting Handled is the only thing that keeps the rejected character out of the box's
            ' text.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Each handler repeats the condition inline, so editing it here leaves every other box
    ''' unchanged.
    ''' </summary>
    Private Sub Text柱負担２階短辺_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担２階短辺.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text柱負担２階短辺.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter, identical to the other 柱負担２階 size boxes.
    ''' </summary>
    Private Sub Text柱負担２階長辺_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担２階長辺.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text柱負担２階長辺.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter for Text建物軒出.
    ''' </summary>
    Private Sub Text建物軒出_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text建物軒出.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text建物軒出.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter for Text建物屋根勾配.
    ''' </summary>
    Private Sub Text建物屋根勾配_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text建物屋根勾配.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text建物屋根勾配.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter for Text屋根面積割増補正.
    ''' </summary>
    Private Sub Text屋根面積割増補正_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根面積割増補正.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text屋根面積割増補正.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter for Text建物最高高軒高.
    ''' </summary>
    Private Sub Text建物最高高軒高_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text建物最高高軒高.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text建物最高高軒高.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' First of the single-extra handlers; its condition drops the kfe() test entirely.
    ''' </summary>
    Private Sub Text柱負担２階柱小径_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担２階柱小径.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text柱負担２階柱小径.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso e.KeyChar <> ma.ml.kfd() Then
            ' Only kfd() is exempt here, so a character equal to kfe() but outside the
            ' kfb()-to-kfc() range is rejected in this box while the same key is accepted in the
            ' 床面積 boxes.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Single-extra filter, matching the ２階 柱小径 box.
    ''' </summary>
    Private Sub Text柱負担１階柱小径_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担１階柱小径.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text柱負担１階柱小径.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso e.KeyChar <> ma.ml.kfd() Then
            ' Same rejection path as the other 柱小径 boxes; kfe() is not exempt.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns to the two-extra rule.
    ''' </summary>
    Private Sub Text柱負担面積_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担面積.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text柱負担面積.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter for the 詳細 負担面積 box.
    ''' </summary>
    Private Sub Text詳細柱負担負担面積_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text詳細柱負担負担面積.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text詳細柱負担負担面積.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter, matching the non-詳細 床面積 boxes.
    ''' </summary>
    Private Sub Text詳細柱負担１階床面積_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text詳細柱負担１階床面積.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text詳細柱負担１階床面積.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter for the 詳細 ２階床面積 box.
    ''' </summary>
    Private Sub Text詳細柱負担２階床面積_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text詳細柱負担２階床面積.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text詳細柱負担２階床面積.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Single-extra filter, consistent with every other 柱小径 box.
    ''' </summary>
    Private Sub Text詳細柱負担２階柱小径_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text詳細柱負担２階柱小径.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text詳細柱負担２階柱小径.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso e.KeyChar <> ma.ml.kfd() Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Single-extra filter for the 詳細 １階柱小径 box.
    ''' </summary>
    Private Sub Text詳細柱負担１階柱小径_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text詳細柱負担１階柱小径.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text詳細柱負担１階柱小径.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso e.KeyChar <> ma.ml.kfd() Then
            ' As in the other 柱小径 handlers, only kfd() survives outside the base range.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter for Text内訳Af1.
    ''' </summary>
    Private Sub Text内訳Af1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内訳Af1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text内訳Af1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter for Text内訳Af2; the missing blank line before ElseIf does not change
    ''' behaviour.
    ''' </summary>
    Private Sub Text内訳Af2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内訳Af2.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text内訳Af2.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The 必要壁量係数 boxes share the single-extra rule with the 柱小径 boxes.
    ''' </summary>
    Private Sub Text必要壁量係数R層_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text必要壁量係数R層.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text必要壁量係数R層.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso e.KeyChar <> ma.ml.kfd() Then
            ' Rejects kfe() when it lies outside the base range, unlike the 建物 boxes below.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Single-extra filter, paired with the R層 box above.
    ''' </summary>
    Private Sub Text必要壁量係数性能R層_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text必要壁量係数性能R層.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text必要壁量係数性能R層.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso e.KeyChar <> ma.ml.kfd() Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Back to the two-extra rule for the 建物 height and coefficient boxes.
    ''' </summary>
    Private Sub Text建物最高高_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text建物最高高.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text建物最高高.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter for Text建物軒高.
    ''' </summary>
    Private Sub Text建物軒高_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text建物軒高.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text建物軒高.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter for Text建物地震地域係数.
    ''' </summary>
    Private Sub Text建物地震地域係数_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text建物地震地域係数.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text建物地震地域係数.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter, identical to the non-性能 地震地域係数 box.
    ''' </summary>
    Private Sub Text建物地震地域係数性能_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text建物地震地域係数性能.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text建物地震地域係数性能.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Single-extra filter, matching the R層 coefficient boxes.
    ''' </summary>
    Private Sub Text必要壁量係数2層_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text必要壁量係数2層.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text必要壁量係数2層.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso e.KeyChar <> ma.ml.kfd() Then
            ' Only kfd() is exempt, as in the other 必要壁量係数 handlers.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Single-extra filter, paired with the 2層 box above.
    ''' </summary>
    Private Sub Text必要壁量係数性能2層_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text必要壁量係数性能2層.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text必要壁量係数性能2層.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso e.KeyChar <> ma.ml.kfd() Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter for the R層 roof weight box.
    ''' </summary>
    Private Sub Text屋根重量R層2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根重量R層2.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text屋根重量R層2.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter for the 2層 roof weight box.
    ''' </summary>
    Private Sub Text屋根重量2層2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根重量2層2.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text屋根重量2層2.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Two-extra filter for Text太陽Ｐ重量2層2, the last handler in the class.
    ''' </summary>
    Private Sub Text太陽Ｐ重量2層2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text太陽Ｐ重量2層2.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text太陽Ｐ重量2層2.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe()) Then
            ' A key rejected here never reaches the box, so its text holds only range characters
            ' or the two extras.
            e.Handled = True
        End If
    End Sub

End Class
