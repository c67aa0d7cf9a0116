' Handles double-clicks on a set of area labels on the form, with one handler per label, and every
' handler runs the same check-then-toggle routine against a shared reference label. The ２階外 labels
' use Label柱負担３径２階外面積 as the reference, the ２階内 labels use Label柱負担３径２階内面積, and the single １階外
' label uses Label柱負担３径１階外面積. A handler reads its own label and the reference through Val and does
' nothing when its own value is zero or the reference is not positive. When its value is below the
' reference, it warns and clears the mark; otherwise it flips the label's BackColor between the
' Window system color and an orange of RGB 255, 192, 128. The handlers keep no state but each
' label's BackColor, so any code that sets these colors shares that state with them.
Imports KabeChk6.ModuleEnum
Imports KabeChk6.ModuleFunction2
Imports KabeChk6.ModuleStr
Imports KabeChk6.ModuleSticFB9
Imports System.Math
Imports System.Type

Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Double-clicking Label柱負担３径２階外任11 marks or unmarks it. Val reads only the leading number of
    ''' Text and gives 0 for text that does not start with one, so such a label is dropped by the
    ''' early exit below, just like a label showing 0.
    ''' </summary>
    Private Sub Label柱負担３径２階外任11_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階外任11.DoubleClick

        ' 任意の負担面積   ２階外側
        If Val(Label柱負担３径２階外任11.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階外面積.Text) > 0 Then
            ' This test is reached only when the reference area is positive; at zero or below, the
            ' whole block is skipped and the color stays as it was. The test is strictly less
            ' than: with a reference of 30, a label of 25 is refused, while 30 or 40 goes on to
            ' the toggle.
            If Val(Label柱負担３径２階外任11.Text) < Val(Label柱負担３径２階外面積.Text) Then
                ' Shows ml.教21 as the message text and ml.建め as the caption. The box is modal, so
                ' the reset below runs only after the user presses OK.
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                ' The refused label is forced back to Window even if it was orange, so a value
                ' that has fallen below the reference cannot keep its mark.
                Me.Label柱負担３径２階外任11.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            ' Color equality compares how a color was made as well as its ARGB value, so only a
            ' BackColor created as the Window known color matches here. Any other starting color
            ' falls to the Else branch and becomes Window, so on such a label the first
            ' double-click leaves it unmarked and the second turns it orange.
            If Me.Label柱負担３径２階外任11.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                ' The orange is built with FromArgb, so it never equals the Window known color,
                ' and the next double-click takes the Else branch.
                Me.Label柱負担３径２階外任11.BackColor = Color.FromArgb(255, 192, 128)
            Else
                ' Orange, or any color other than the Window known color, goes back to Window.
                Me.Label柱負担３径２階外任11.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same routine for Label柱負担３径２階外任21 against the same ２階外 reference. Each label keeps its own
    ''' mark in its own BackColor, so toggling one leaves the others unchanged.
    ''' </summary>
    Private Sub Label柱負担３径２階外任21_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階外任21.DoubleClick

        ' 任意の負担面積   ２階外側
        If Val(Label柱負担３径２階外任21.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階外面積.Text) > 0 Then
            ' Example: a reference of 12.5 and a label of 12 gives 12 < 12.5, so the warning
            ' shows. Val keeps the decimal part, so fractional areas compare as numbers rather
            ' than as text.
            If Val(Label柱負担３径２階外任21.Text) < Val(Label柱負担３径２階外面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階外任21.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階外任21.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Label柱負担３径２階外1052 goes through the same order of tests: the zero check first, then a
    ''' positive reference, then the below-reference refusal, then the toggle.
    ''' </summary>
    Private Sub Label柱負担３径２階外1052_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階外1052.DoubleClick

        ' 任意の負担面積   ２階外側
        If Val(Label柱負担３径２階外1052.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階外面積.Text) > 0 Then
            ' Refusal and toggle exclude each other: Exit Sub skips the toggle, so a refused
            ' double-click never turns the label orange.
            If Val(Label柱負担３径２階外1052.Text) < Val(Label柱負担３径２階外面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階外1052.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階外1052.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階外1052.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階外1052.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階外1202. Both values are read again from Text on every double-click,
    ''' so a change to either label since the last click is taken into account.
    ''' </summary>
    Private Sub Label柱負担３径２階外1202_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階外1202.DoubleClick

        ' 任意の負担面積   ２階外側
        If Val(Label柱負担３径２階外1202.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階外面積.Text) > 0 Then
            ' When both labels hold the same value the strict test passes, and the label toggles
            ' instead of warning.
            If Val(Label柱負担３径２階外1202.Text) < Val(Label柱負担３径２階外面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階外1202.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階外1202.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階外1202.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階外1202.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階外任12, with the same steps as the other ２階外 handlers.
    ''' </summary>
    Private Sub Label柱負担３径２階外任12_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階外任12.DoubleClick

        ' 任意の負担面積   ２階外側
        If Val(Label柱負担３径２階外任12.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階外面積.Text) > 0 Then
            ' Negative text such as -5 is not zero, so it passes the early exit and reaches this
            ' test, where it is below any positive reference and is refused.
            If Val(Label柱負担３径２階外任12.Text) < Val(Label柱負担３径２階外面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階外任12.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階外任12.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階外任12.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階外任12.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階外任22, checked against Label柱負担３径２階外面積.
    ''' </summary>
    Private Sub Label柱負担３径２階外任22_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階外任22.DoubleClick

        ' 任意の負担面積   ２階外側
        If Val(Label柱負担３径２階外任22.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階外面積.Text) > 0 Then
            If Val(Label柱負担３径２階外任22.Text) < Val(Label柱負担３径２階外面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            ' Two double-clicks in a row on an accepted value bring the label back to Window, so
            ' the mark works as an on/off switch.
            If Me.Label柱負担３径２階外任22.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階外任22.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階外1053 against the ２階外 reference.
    ''' </summary>
    Private Sub Label柱負担３径２階外1053_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階外1053.DoubleClick

        ' 任意の負担面積   ２階外側
        If Val(Label柱負担３径２階外1053.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階外面積.Text) > 0 Then
            ' A value accepted once can be refused later if the reference has grown past it; the
            ' refusal then clears its orange mark.
            If Val(Label柱負担３径２階外1053.Text) < Val(Label柱負担３径２階外面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階外1053.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階外1053.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階外1203 against the ２階外 reference.
    ''' </summary>
    Private Sub Label柱負担３径２階外1203_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階外1203.DoubleClick

        ' 任意の負担面積   ２階外側
        If Val(Label柱負担３径２階外1203.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階外面積.Text) > 0 Then
            ' Val stops at the first character it cannot read, so text such as 20m compares as 20.
            If Val(Label柱負担３径２階外1203.Text) < Val(Label柱負担３径２階外面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階外1203.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階外1203.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階外任13, with the same check-then-toggle steps.
    ''' </summary>
    Private Sub Label柱負担３径２階外任13_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階外任13.DoubleClick

        ' 任意の負担面積   ２階外側
        If Val(Label柱負担３径２階外任13.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階外面積.Text) > 0 Then
            If Val(Label柱負担３径２階外任13.Text) < Val(Label柱負担３径２階外面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階外任13.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階外任13.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Last of the ２階外 handlers, for Label柱負担３径２階外任23, again checked against Label柱負担３径２階外面積.
    ''' </summary>
    Private Sub Label柱負担３径２階外任23_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階外任23.DoubleClick

        ' 任意の負担面積   ２階外側
        If Val(Label柱負担３径２階外任23.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階外面積.Text) > 0 Then
            If Val(Label柱負担３径２階外任23.Text) < Val(Label柱負担３径２階外面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階外任23.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階外任23.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' First of the ２階内 handlers. The routine is the same, but the reference is Label柱負担３径２階内面積, so
    ''' inner labels are never compared with the outer reference.
    ''' </summary>
    Private Sub Label柱負担３径２階内1051_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階内1051.DoubleClick

        ' 任意の負担面積   ２階内側
        If Val(Label柱負担３径２階内1051.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階内面積.Text) > 0 Then
            ' Example: with an inner reference of 18, a label of 20 passes and toggles, while a
            ' label of 15 is refused and reset to Window.
            If Val(Label柱負担３径２階内1051.Text) < Val(Label柱負担３径２階内面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階内1051.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階内1051.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階内1201, checked against the ２階内 reference.
    ''' </summary>
    Private Sub Label柱負担３径２階内1201_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階内1201.DoubleClick

        ' 任意の負担面積   ２階内側
        If Val(Label柱負担３径２階内1201.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階内面積.Text) > 0 Then
            If Val(Label柱負担３径２階内1201.Text) < Val(Label柱負担３径２階内面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            ' Only the Window known color counts as unmarked here, as in the other handlers.
            If Me.Label柱負担３径２階内1201.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階内1201.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階内任11, checked against the ２階内 reference.
    ''' </summary>
    Private Sub Label柱負担３径２階内任11_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階内任11.DoubleClick

        ' 任意の負担面積   ２階内側
        If Val(Label柱負担３径２階内任11.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階内面積.Text) > 0 Then
            If Val(Label柱負担３径２階内任11.Text) < Val(Label柱負担３径２階内面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階内任11.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階内任11.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階内任21, checked against the ２階内 reference.
    ''' </summary>
    Private Sub Label柱負担３径２階内任21_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階内任21.DoubleClick

        ' 任意の負担面積   ２階内側
        If Val(Label柱負担３径２階内任21.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階内面積.Text) > 0 Then
            If Val(Label柱負担３径２階内任21.Text) < Val(Label柱負担３径２階内面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階内任21.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階内任21.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階内1052, checked against the ２階内 reference.
    ''' </summary>
    Private Sub Label柱負担３径２階内1052_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階内1052.DoubleClick

        ' 任意の負担面積   ２階内側
        If Val(Label柱負担３径２階内1052.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階内面積.Text) > 0 Then
            If Val(Label柱負担３径２階内1052.Text) < Val(Label柱負担３径２階内面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階内1052.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階内1052.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階内1202, checked against the ２階内 reference.
    ''' </summary>
    Private Sub Label柱負担３径２階内1202_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階内1202.DoubleClick

        ' 任意の負担面積   ２階内側
        If Val(Label柱負担３径２階内1202.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階内面積.Text) > 0 Then
            If Val(Label柱負担３径２階内1202.Text) < Val(Label柱負担３径２階内面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階内1202.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階内1202.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階内任12, checked against the ２階内 reference.
    ''' </summary>
    Private Sub Label柱負担３径２階内任12_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階内任12.DoubleClick

        ' 任意の負担面積   ２階内側
        If Val(Label柱負担３径２階内任12.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階内面積.Text) > 0 Then
            If Val(Label柱負担３径２階内任12.Text) < Val(Label柱負担３径２階内面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階内任12.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階内任12.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階内任22, checked against the ２階内 reference.
    ''' </summary>
    Private Sub Label柱負担３径２階内任22_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階内任22.DoubleClick

        ' 任意の負担面積   ２階内側
        If Val(Label柱負担３径２階内任22.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階内面積.Text) > 0 Then
            If Val(Label柱負担３径２階内任22.Text) < Val(Label柱負担３径２階内面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階内任22.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階内任22.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階内1053, checked against the ２階内 reference.
    ''' </summary>
    Private Sub Label柱負担３径２階内1053_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階内1053.DoubleClick

        ' 任意の負担面積   ２階内側
        If Val(Label柱負担３径２階内1053.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階内面積.Text) > 0 Then
            If Val(Label柱負担３径２階内1053.Text) < Val(Label柱負担３径２階内面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階内1053.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階内1053.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階内1203, checked against the ２階内 reference.
    ''' </summary>
    Private Sub Label柱負担３径２階内1203_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階内1203.DoubleClick

        ' 任意の負担面積   ２階内側
        If Val(Label柱負担３径２階内1203.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階内面積.Text) > 0 Then
            If Val(Label柱負担３径２階内1203.Text) < Val(Label柱負担３径２階内面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階内1203.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階内1203.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handler for Label柱負担３径２階内任13, checked against the ２階内 reference.
    ''' </summary>
    Private Sub Label柱負担３径２階内任13_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階内任13.DoubleClick

        ' 任意の負担面積   ２階内側
        If Val(Label柱負担３径２階内任13.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階内面積.Text) > 0 Then
            If Val(Label柱負担３径２階内任13.Text) < Val(Label柱負担３径２階内面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階内任13.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階内任13.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Last of the ２階内 handlers, for Label柱負担３径２階内任23.
    ''' </summary>
    Private Sub Label柱負担３径２階内任23_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径２階内任23.DoubleClick

        ' 任意の負担面積   ２階内側
        If Val(Label柱負担３径２階内任23.Text) = 0 Then Exit Sub

        ' 建物概要で入力された座標が建物面積から求められた時の面積以外の時
        If Val(Label柱負担３径２階内面積.Text) > 0 Then
            ' Refusing a value below the inner reference also clears any mark, so no inner label
            ' can stay orange while it is under Label柱負担３径２階内面積.
            If Val(Label柱負担３径２階内任23.Text) < Val(Label柱負担３径２階内面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径２階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径２階内任23.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径２階内任23.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径２階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The only １階 handler. It checks Label柱負担３径１階外1051 against Label柱負担３径１階外面積 with the same steps
    ''' as the ２階 handlers.
    ''' </summary>
    Private Sub Label柱負担３径１階外1051_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label柱負担３径１階外1051.DoubleClick

        ' 任意の負担面積   １階外側
        If Val(Label柱負担３径１階外1051.Text) = 0 Then Exit Sub

        ' A reference of zero or below skips everything, so the color is left as it was and no
        ' warning is shown.
        If Val(Label柱負担３径１階外面積.Text) > 0 Then
            ' Example: a reference of 40 and a label of 39.9 is refused, while a label of 40
            ' toggles.
            If Val(Label柱負担３径１階外1051.Text) < Val(Label柱負担３径１階外面積.Text) Then
                MessageBox.Show(ml.教21, ml.建め, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Me.Label柱負担３径１階外1051.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Me.Label柱負担３径１階外1051.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Me.Label柱負担３径１階外1051.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Me.Label柱負担３径１階外1051.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If

    End Sub

End Class
