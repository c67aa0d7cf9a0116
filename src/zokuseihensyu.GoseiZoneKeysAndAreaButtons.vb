' Handles keyboard entry and two buttons for the zone fields of the zokuseihensyu form. Pressing
' Enter in a zone text box moves focus to the next box in a fixed chain. The chain starts at zone
' 3's 距離 box, runs through zones 4, 13 and 24, and ends at zone 1's 種類 box. Every box here except
' the 種類 boxes also drops typed characters outside a range set by [ma].ml. The area button
' multiplies two label values into the area text. The swap button exchanges zone 1's four fields
' with zone 2's after a Yes/No confirmation.
Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    Private Sub Text合成ゾーン３距離_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン３距離.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン３床量.Focus()
            ' Setting Handled keeps the carriage return from reaching this box after focus has
            ' already moved on.
            e.Handled = True
        ElseIf (e.KeyChar < [ma].ml.程利_復() Or _
            [ma].ml.程利_止() < e.KeyChar) AndAlso (e.KeyChar <> [ma].ml.記号_正() And e.KeyChar <> [ma].ml.記号_副()) Then
            ' This branch runs only when the key is not Enter. A character is dropped when it is
            ' below 程利_復 or above 程利_止, unless it equals 記号_正 or 記号_副. The bounds are inclusive,
            ' so the two limit characters themselves are accepted. Or evaluates both comparisons
            ' every time. The same filter is repeated in each non-種類 handler below.
            e.Handled = True
        End If
    End Sub

    Private Sub Text合成ゾーン３床量_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン３床量.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン４種類.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < [ma].ml.程利_復() Or _
            [ma].ml.程利_止() < e.KeyChar) AndAlso (e.KeyChar <> [ma].ml.記号_正() And e.KeyChar <> [ma].ml.記号_副()) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' 種類 boxes only move focus on Enter and let every other character through unfiltered.
    ''' </summary>
    Private Sub Text合成ゾーン４種類_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン４種類.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン４床倍.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub Text合成ゾーン４床倍_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン４床倍.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン４距離.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < [ma].ml.程利_復() Or _
            [ma].ml.程利_止() < e.KeyChar) AndAlso (e.KeyChar <> [ma].ml.記号_正() And e.KeyChar <> [ma].ml.記号_副()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text合成ゾーン４距離_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン４距離.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン４床量.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < [ma].ml.程利_復() Or _
            [ma].ml.程利_止() < e.KeyChar) AndAlso (e.KeyChar <> [ma].ml.記号_正() And e.KeyChar <> [ma].ml.記号_副()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text合成ゾーン４床量_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン４床量.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            ' Enter here leaves zone 4 and continues the chain at zone 13's first box.
            Text合成ゾーン１３種類.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < [ma].ml.程利_復() Or _
            [ma].ml.程利_止() < e.KeyChar) AndAlso (e.KeyChar <> [ma].ml.記号_正() And e.KeyChar <> [ma].ml.記号_副()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text合成ゾーン１３種類_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン１３種類.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン１３床倍.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub Text合成ゾーン１３床倍_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン１３床倍.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン１３距離.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < [ma].ml.程利_復() Or _
            [ma].ml.程利_止() < e.KeyChar) AndAlso (e.KeyChar <> [ma].ml.記号_正() And e.KeyChar <> [ma].ml.記号_副()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text合成ゾーン１３距離_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン１３距離.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            ' From zone 13's last box, focus goes on to zone 24.
            Text合成ゾーン２４種類.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < [ma].ml.程利_復() Or _
            [ma].ml.程利_止() < e.KeyChar) AndAlso (e.KeyChar <> [ma].ml.記号_正() And e.KeyChar <> [ma].ml.記号_副()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text合成ゾーン２４種類_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン２４種類.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン２４床倍.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub Text合成ゾーン２４床倍_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン２４床倍.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン２４距離.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < [ma].ml.程利_復() Or _
            [ma].ml.程利_止() < e.KeyChar) AndAlso (e.KeyChar <> [ma].ml.記号_正() And e.KeyChar <> [ma].ml.記号_副()) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text合成ゾーン２４距離_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン２４距離.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            ' The last box in the chain sends focus back to zone 1's 種類 box.
            Text合成ゾーン１種類.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < [ma].ml.程利_復() Or _
            [ma].ml.程利_止() < e.KeyChar) AndAlso (e.KeyChar <> [ma].ml.記号_正() And e.KeyChar <> [ma].ml.記号_副()) Then
            e.Handled = True
        End If
    End Sub


    '   自動面積算定(zokuseihensyu)---------------------------------------------------
    Private Sub Button区画面積算定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button区画面積算定.Click

        ' Val reads the leading number of each label text and gives 0 when there is none, which
        ' makes the area 0. Each value is divided by 1000 before multiplying.
        Dim daArea As Single
        daArea = Val(Label区画線間距離.Text) / 1000
        Dim daSide As Single
        daSide = Val(Label最短距離.Text) / 1000
        ' The product is truncated to two decimals, not rounded. For example, labels 12345 and
        ' 6789 give 12.345 × 6.789 = 83.810205. Times 100 that is 8381.0205, Fix gives 8381, and
        ' 83.81 is formatted with the pattern from 達率. Fix cuts toward zero for negative values as
        ' well. Single precision can shift the last digit.
        Text区画面積.Text = Format(Fix(daArea * daSide * 100) / 100, [ma].ml.達率())
    End Sub

    Private Sub Buttonエリア入替_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonエリア入替.Click
        ' Nothing changes unless the answer is Yes. Button1 (Yes) is the default, so pressing
        ' Enter on the dialog confirms the swap.
        If MessageBox.Show([ma].ml.入れ替え問合せ, _
             [ma].ml.警告_処理続行(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
             MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            ' Zone 1's four texts are saved first because the next block overwrites them with zone
            ' 2's.
            Dim daText As String
            daText = Text合成ゾーン１種類.Text
            Dim daText1 As String
            daText1 = Text合成ゾーン１床倍.Text
            Dim daText2 As String
            daText2 = Text合成ゾーン１距離.Text
            Dim daText3 As String
            daText3 = Text合成ゾーン１床量.Text


            Text合成ゾーン１種類.Text = Text合成ゾーン２種類.Text
            Text合成ゾーン１床倍.Text = Text合成ゾーン２床倍.Text
            Text合成ゾーン１距離.Text = Text合成ゾーン２距離.Text
            Text合成ゾーン１床量.Text = Text合成ゾーン２床量.Text

            ' Writing the saved texts into zone 2 completes the swap. Clicking again and
            ' confirming restores the original layout.
            Text合成ゾーン２種類.Text = daText
            Text合成ゾーン２床倍.Text = daText1
            Text合成ゾーン２距離.Text = daText2
            Text合成ゾーン２床量.Text = daText3
        End If
    End Sub

End Class
