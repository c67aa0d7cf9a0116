' Copies a load value from a field on maincad into both beam load boxes w1 and w2 when the button
' is clicked. The pair of maincad fields read depends on KeisanHoho being 11 with 建物重量選択Chk set;
' any other combination uses the 簡 fields. With Kaidate 0 the 平家無 value is always copied. With
' Kaidate 1, yanekey makes successive clicks alternate between the 平家無 and その他無 values. A zero or
' non-numeric source shows a warning and leaves both boxes unchanged.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Kept for the life of the form instance and starts False, so the first click with Kaidate 1
    ''' copies the 平家無 value.
    ''' </summary>
    Private yanekey As Boolean

    Private Sub Button基礎梁W1複写_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button基礎梁W1複写.Click
        ' Appears on every click, before any check, even when a warning and early exit follow.
        MessageBox.Show(My.Resources.RM60, My.Resources.RM24, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        If KeisanHoho = 11 And 建物重量選択Chk = True Then
            ' A Kaidate value other than 0 or 1 changes nothing after the first message.
            If Kaidate = 0 Then
                ' Val gives 0 for blank or non-numeric text, so an empty source field also stops
                ' here.
                If Val(maincad.Text地耐力上屋平家無.Text) = 0 Then
                    MessageBox.Show(My.Resources.RM3, My.Resources.RM4, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                Else
                    Text基礎梁荷重w1.Text = Format(Val(maincad.Text地耐力上屋平家無.Text), My.Resources.RM25)
                    ' w2 copies w1's formatted text, so the two boxes always match after a copy.
                    Text基礎梁荷重w2.Text = Text基礎梁荷重w1.Text
                End If
            ElseIf Kaidate = 1 Then
                If Val(maincad.Text地耐力上屋その他無.Text) = 0 Then
                    MessageBox.Show(My.Resources.RM3, My.Resources.RM4, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                Else
                    ' Alternation: click 1 copies 平家無 with RM61 and sets the flag; click 2 copies
                    ' その他無 with RM59 and clears it; click 3 repeats click 1.
                    If yanekey = True Then
                        yanekey = False
                        Text基礎梁荷重w1.Text = Format(Val(maincad.Text地耐力上屋その他無.Text), My.Resources.RM25)
                        Text基礎梁荷重w2.Text = Text基礎梁荷重w1.Text
                        If Val(Text基礎梁荷重w1.Text) > 0 Then
                            MessageBox.Show(My.Resources.RM59, My.Resources.RM24, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    Else
                        yanekey = True
                        ' Only その他無 was checked for zero, so a zero 平家無 value is still copied, and
                        ' the message below is then skipped.
                        Text基礎梁荷重w1.Text = Format(Val(maincad.Text地耐力上屋平家無.Text), My.Resources.RM25)
                        Text基礎梁荷重w2.Text = Text基礎梁荷重w1.Text
                        If Val(Text基礎梁荷重w1.Text) > 0 Then
                            MessageBox.Show(My.Resources.RM61, My.Resources.RM24, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    End If
                End If
            End If
        Else
            If Kaidate = 0 Then

                If Val(maincad.Text簡地耐力上屋平家無.Text) = 0 Then
                    MessageBox.Show(My.Resources.RM62, My.Resources.RM4, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                Else
                    Text基礎梁荷重w1.Text = Format(Val(maincad.Text簡地耐力上屋平家無.Text), My.Resources.RM25)
                    Text基礎梁荷重w2.Text = Text基礎梁荷重w1.Text
                End If
            ElseIf Kaidate = 1 Then
                If Val(maincad.Text簡地耐力上屋その他無.Text) = 0 Then
                    MessageBox.Show(My.Resources.RM62, My.Resources.RM4, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                Else
                    ' Uses the same yanekey as the other branch, so the alternation carries over
                    ' if the mode flags change between clicks.
                    If yanekey = True Then
                        yanekey = False
                        Text基礎梁荷重w1.Text = Format(Val(maincad.Text簡地耐力上屋その他無.Text), My.Resources.RM25)
                        Text基礎梁荷重w2.Text = Text基礎梁荷重w1.Text
                        If Val(Text基礎梁荷重w1.Text) > 0 Then
                            MessageBox.Show(My.Resources.RM59, My.Resources.RM24, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    Else
                        yanekey = True
                        Text基礎梁荷重w1.Text = Format(Val(maincad.Text簡地耐力上屋平家無.Text), My.Resources.RM25)
                        Text基礎梁荷重w2.Text = Text基礎梁荷重w1.Text
                        If Val(Text基礎梁荷重w1.Text) > 0 Then
                            MessageBox.Show(My.Resources.RM61, My.Resources.RM24, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
