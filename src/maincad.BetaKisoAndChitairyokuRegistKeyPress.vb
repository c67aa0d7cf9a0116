' Filters keystrokes for the form's data-entry text boxes through KeyPress handlers that all
' follow one pattern. Each handler is bound by its Handles clause to exactly one box. Enter keeps
' focus on that box and is swallowed. Any other character outside the inclusive range ma.ml.kfb to
' ma.ml.kfc is discarded unless it equals ma.ml.kfd or ma.ml.kfe. The handlers keep no state of
' their own and read those four character values on every keystroke, so changing them changes the
' filtering of every box here at once; the 簡易重量外壁開口率 box is the one exception, exempting only kfd.
Imports System.Math

Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A character c is accepted when kfb &lt;= c &lt;= kfc, or when c equals kfd or kfe. Setting
    ''' e.Handled to True is the only way a key is rejected; leaving it False lets the TextBox
    ''' insert the character as typed.
    ''' </summary>
    Private Sub Textベタ基礎重_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎重.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            ' Focusing the box that raised the event keeps the caret where it is, so Enter never
            ' advances to another control.
            Textベタ基礎重.Focus()
            ' Marking Enter handled stops the TextBox from processing the carriage return, so
            ' together with the Focus call Enter changes nothing.
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            ' Example: a character below kfb that equals kfd makes the outer test true but this
            ' test false, so Handled stays False and the character is inserted.
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same filter as the handler above, applied to Textベタ基礎立上り重量計; keep the range and exemption
    ''' tests in step with the other boxes when editing.
    ''' </summary>
    Private Sub TextBベタ基礎立上り重量計_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎立上り重量計.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Textベタ基礎立上り重量計.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            ' Control characters such as backspace also arrive through KeyPress, so they survive
            ' only if they fall in the range or match kfd or kfe.
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Textベタ基礎合計重量 with the shared range and the two exempt characters.
    ''' </summary>
    Private Sub TextNベタ基礎合計重量_Regist_Keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎合計重量.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Textベタ基礎合計重量.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            ' Only a character that fails the range test and matches neither exemption reaches the
            ' rejection below.
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Textベタ基礎採用重量 uses the identical rule; the handler name differs in suffix, but the Handles
    ''' clause alone decides which box it serves.
    ''' </summary>
    Private Sub TextMベタ基礎採用重量_Key(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎採用重量.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Textベタ基礎採用重量.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Textベタ基礎内立重; Enter is absorbed and other input must pass the kfb to kfc range or the
    ''' exemptions.
    ''' </summary>
    Private Sub Textベタ基礎内立重_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎内立重.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Textベタ基礎内立重.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Textベタ基礎外立重 with the same accept rule as the preceding handlers.
    ''' </summary>
    Private Sub TextBベタ基礎外立重_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎外立重.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Textベタ基礎外立重.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Textベタ基礎外立重下; it refocuses itself on Enter, so moving between boxes needs Tab or the
    ''' mouse.
    ''' </summary>
    Private Sub TextNベタ基礎外立重下_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎外立重下.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Textベタ基礎外立重下.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Textベタ基礎コン重 with the shared character rule.
    ''' </summary>
    Private Sub TextNベタ基礎コン重_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎コン重.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Textベタ基礎コン重.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text地耐力上屋その他; its companion box Text地耐力上屋その他無 has its own handler below with the
    ''' same rule.
    ''' </summary>
    Private Sub 地耐力上屋その他_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text地耐力上屋その他.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text地耐力上屋その他.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text地耐力上屋その他無 identically to its companion box above.
    ''' </summary>
    Private Sub 地耐力上屋その他_RADan無_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text地耐力上屋その他無.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text地耐力上屋その他無.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text地耐力上屋平家 with the shared range and exemptions.
    ''' </summary>
    Private Sub 地耐力上屋平家_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text地耐力上屋平家.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text地耐力上屋平家.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text地耐力上屋平家無, matching the rule of its companion box above.
    ''' </summary>
    Private Sub 地耐力上屋平家_RADan無_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text地耐力上屋平家無.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text地耐力上屋平家無.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text地耐力床面1; the handler name lacks the digit, but the Handles clause binds it to
    ''' that box.
    ''' </summary>
    Private Sub 地耐力床面_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text地耐力床面1.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text地耐力床面1.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text地耐力床面2 with the same rule as Text地耐力床面1.
    ''' </summary>
    Private Sub 地耐力床面2_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text地耐力床面2.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text地耐力床面2.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text地耐力重量計 with the shared character rule.
    ''' </summary>
    Private Sub 地耐力重量_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text地耐力重量計.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text地耐力重量計.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text地耐力重量1; the numbered weight boxes here are 0, 1, 2 and 4, each with its own
    ''' handler.
    ''' </summary>
    Private Sub 地耐力重量1_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text地耐力重量1.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text地耐力重量1.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text地耐力重量2 with the same accept rule.
    ''' </summary>
    Private Sub 地耐力重量2_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text地耐力重量2.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text地耐力重量2.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text地耐力重量4 with the same accept rule.
    ''' </summary>
    Private Sub 地耐力重量4_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text地耐力重量4.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text地耐力重量4.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text地耐力重量0 with the same accept rule.
    ''' </summary>
    Private Sub 地耐力重量0_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text地耐力重量0.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text地耐力重量0.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text地耐力平家 with the shared range and exemptions.
    ''' </summary>
    Private Sub 地耐力平家_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text地耐力平家.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text地耐力平家.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text地耐力その他 with the shared range and exemptions.
    ''' </summary>
    Private Sub 地耐力その他_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text地耐力その他.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text地耐力その他.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text簡易建物軒出; Enter is swallowed, and other characters pass only through the range or
    ''' the exemptions.
    ''' </summary>
    Private Sub 簡易建物軒出_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡易建物軒出.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text簡易建物軒出.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text簡易建物屋根勾配 with the same rule.
    ''' </summary>
    Private Sub 簡易建物屋根勾配_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡易建物屋根勾配.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text簡易建物屋根勾配.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text簡易屋根面積割増補正 with the same rule.
    ''' </summary>
    Private Sub 簡易屋根面積割増補正_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡易屋根面積割増補正.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text簡易屋根面積割増補正.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' This box follows a narrower rule than its neighbours; see the inner test below.
    ''' </summary>
    Private Sub 簡易重量外壁開口率_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡易重量外壁開口率.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text簡易重量外壁開口率.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            ' Only kfd is exempted here, so a kfe keystroke outside the kfb to kfc range is
            ' discarded in this box, while every other handler accepts it.
            If (e.KeyChar <> ma.ml.kfd) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Back to the two-exemption rule for Text簡易重量１階階高.
    ''' </summary>
    Private Sub 簡易重量１階階高_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡易重量１階階高.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text簡易重量１階階高.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text簡易重量１階床面積 with the two-exemption rule.
    ''' </summary>
    Private Sub 簡易重量１階床面積_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡易重量１階床面積.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text簡易重量１階床面積.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters Text簡易重量１階短辺 with the two-exemption rule; like the others it checks only typed keys,
    ''' one KeyPress at a time.
    ''' </summary>
    Private Sub 簡易重量１階短辺_Regist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡易重量１階短辺.KeyPress
        If e.KeyChar = vbCr Then '<Enter> is pressed
            Text簡易重量１階短辺.Focus()
            e.Handled = True '<Enter> is ignored
        ElseIf (e.KeyChar < ma.ml.kfb) Or (ma.ml.kfc < e.KeyChar) Then
            If (e.KeyChar <> ma.ml.kfd) And (e.KeyChar <> ma.ml.kfe) Then
                e.Handled = True
            End If
        End If
    End Sub

End Class
