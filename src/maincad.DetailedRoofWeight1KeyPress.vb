' Restricts what can be typed into many text boxes on the maincad form, using one identical filter
' in each box's KeyPress handler. Each handler swallows Return and keeps focus on its own box. It
' passes any character that lies within the bounds returned by ma.ml.kfb and ma.ml.kfc. Of the
' characters outside those bounds, it lets through only the two returned by ma.ml.kfd and
' ma.ml.kfe. The handlers share no state and need no call order; changing what those four
' functions return changes the accepted characters of every box here at once.
Option Strict Off
Option Explicit On

Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The Handles clause binds this sub to the KeyPress event of Text小屋裏重量2層2, which is raised
    ''' once per typed character before the box inserts it. Setting e.Handled to True keeps the
    ''' character out of the text; leaving it False lets the box insert it normally.
    ''' </summary>
    Private Sub Text小屋裏重量2層2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text小屋裏重量2層2.KeyPress

        ' Keys.Return has the value 13, so ChrW(Keys.Return) is the carriage-return character that
        ' KeyPress reports for Enter. Because it is tested first, Enter is swallowed here whatever
        ' the four bounds return.
        If (e.KeyChar = ChrW(Keys.Return)) Then
            ' Focusing the box that raised the event keeps focus on this same box instead of
            ' moving it to another control.
            Text小屋裏重量2層2.Focus()
            ' Marking Return as handled stops the box from processing the carriage return itself.
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            ' VB's Or and And do not short-circuit. So kfb and kfc are both called for every key
            ' other than Return, and kfd and kfe are both called for every key outside the bounds.
            ' This inner test lets exactly those two characters through.
            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                ' Ordinary keys are rejected only here. The bounds are inclusive: a character
                ' equal to the result of kfb or kfc fails both the < and > tests, skips this
                ' branch and is inserted.
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Same filter for Text下外壁重量2層2. Each handler is a separate copy, so any change to the accepted
    ''' set has to be repeated in every one of them.
    ''' </summary>
    Private Sub Text下外壁重量2層2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text下外壁重量2層2.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text下外壁重量2層2.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            ' Worked case: a key below the result of kfb that equals the result of kfd fails this
            ' test and is kept. A key below that bound that matches neither kfd nor kfe is dropped
            ' here.
            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Text下内壁重量2層2 gets the identical filter; only the Handles target and the box given focus
    ''' differ.
    ''' </summary>
    Private Sub Text下内壁重量2層2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text下内壁重量2層2.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text下内壁重量2層2.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            ' Backspace also arrives through KeyPress as a character, so it survives only if it
            ' lies within the bounds or matches kfd or kfe.
            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Filter for Text屋根勾配1. Arrow keys, Delete and other non-character keys raise no KeyPress, so
    ''' this handler never blocks caret movement in the box.
    ''' </summary>
    Private Sub Text屋根勾配1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根勾配1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根勾配1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Filter for Text軒の出1. Text assigned to the box in code, or pasted through the context menu,
    ''' raises no KeyPress, so this handler limits only what is typed.
    ''' </summary>
    Private Sub Text軒の出1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text軒の出1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text軒の出1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Text詳細建物短辺長1 uses the same character test. Each keystroke is judged alone, so repeats of the
    ''' kfd or kfe character are accepted, at any position.
    ''' </summary>
    Private Sub Text詳細建物短辺長1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text詳細建物短辺長1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text詳細建物短辺長1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Pressing Enter in Text詳細建物長辺長1 does not move focus away from this box.
    ''' </summary>
    Private Sub Text詳細建物長辺長1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text詳細建物長辺長1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text詳細建物長辺長1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Text屋根仕上重量11 through Text屋根仕上重量15 each get their own copy of the filter, because each
    ''' Handles clause here names a single control.
    ''' </summary>
    Private Sub Text屋根仕上重量11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根仕上重量11.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根仕上重量11.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    Private Sub Text屋根仕上重量12_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根仕上重量12.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根仕上重量12.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            ' Same rejection rule as the other boxes: only the kfd and kfe characters are allowed
            ' outside the kfb to kfc range.
            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    Private Sub Text屋根仕上重量13_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根仕上重量13.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根仕上重量13.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    Private Sub Text屋根仕上重量14_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根仕上重量14.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根仕上重量14.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Last handler of the Text屋根仕上重量 series; it uses the same Return handling and bounds.
    ''' </summary>
    Private Sub Text屋根仕上重量15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根仕上重量15.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根仕上重量15.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Filter for Text屋根積載1. The accepted set depends only on the four ma.ml functions, never on
    ''' the box's current text.
    ''' </summary>
    Private Sub Text屋根積載1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根積載1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根積載1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Text屋根地震時積載1 uses the same filter unchanged.
    ''' </summary>
    Private Sub Text屋根地震時積載1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根地震時積載1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根地震時積載1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Filter for Text屋根勾配係数1; a key equal to either bound is accepted, like in the other boxes.
    ''' </summary>
    Private Sub Text屋根勾配係数1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根勾配係数1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根勾配係数1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Text屋根単位重量1 and Text屋根単位重量11 below are filtered the same way.
    ''' </summary>
    Private Sub Text屋根単位重量1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根単位重量1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根単位重量1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    Private Sub Text屋根単位重量11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根単位重量11.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根単位重量11.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Filter for Text屋根地震時単位重量1; Enter is consumed and focus stays on this box.
    ''' </summary>
    Private Sub Text屋根地震時単位重量1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根地震時単位重量1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根地震時単位重量1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Text屋根面積01 and Text屋根面積1 are distinct controls, and each has its own handler.
    ''' </summary>
    Private Sub Text屋根面積01_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根面積01.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根面積01.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Filter for Text屋根床面積1.
    ''' </summary>
    Private Sub Text屋根床面積1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根床面積1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根床面積1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Filter for Text軒の出係数1; it uses the same inclusive bounds.
    ''' </summary>
    Private Sub Text軒の出係数1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text軒の出係数1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text軒の出係数1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    Private Sub Text屋根面積1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根面積1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根面積1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Filter for Text屋根重量1, and Text屋根採用重量1 below.
    ''' </summary>
    Private Sub Text屋根重量1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根重量1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根重量1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    Private Sub Text屋根採用重量1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text屋根採用重量1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text屋根採用重量1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Text太陽Ｐ荷重1, Text太陽Ｐ面積1 and Text太陽Ｐ重量1 each repeat the filter.
    ''' </summary>
    Private Sub Text太陽Ｐ荷重1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text太陽Ｐ荷重1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text太陽Ｐ荷重1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    Private Sub Text太陽Ｐ面積1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text太陽Ｐ面積1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text太陽Ｐ面積1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    Private Sub Text太陽Ｐ重量1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text太陽Ｐ重量1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text太陽Ｐ重量1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Final handler, for Text小屋裏荷重1. Like the others, it judges each keystroke alone, so the box
    ''' can hold any sequence of allowed characters in any order.
    ''' </summary>
    Private Sub Text小屋裏荷重1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text小屋裏荷重1.KeyPress

        If (e.KeyChar = ChrW(Keys.Return)) Then
            Text小屋裏荷重1.Focus()
            e.Handled = True

        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then

            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If

        End If

    End Sub
End Class
