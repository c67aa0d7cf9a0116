' Lets the user highlight or clear each column load label by double-clicking it, but only when its
' value is not smaller than an area value. Every handler reads two labels: its own, and a shared
' area label. The handlers in the first run share Label柱負担３径１階外面積, and those in the second run
' share Label柱負担３径１階内面積. The result is kept only in the label's BackColor: it toggles between the
' system Window colour and an orange of RGB 255,192,128. A value below the area brings up a
' warning and forces the label back to Window. Handlers never change any Text, and none of them
' calls another.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' The click is ignored when the label value is zero or the area is not positive. A value below
    ''' the area gives a warning and clears the highlight. Any other value flips the highlight. Each
    ''' double-click is judged afresh against the area's current text, so a label highlighted
    ''' earlier is cleared if the area has since grown past it.
    ''' </summary>
    Private Sub Label柱負担３径１階外1201_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階外1201.DoubleClick
        ' Val reads only the leading numeric part of the text and returns 0 for empty or
        ' non-numeric text. So "", "abc" and "0.0" all leave the label untouched, with no warning.
        If Val(Label柱負担３径１階外1201.Text) = 0 Then Exit Sub
        ' If the area text gives 0 or a negative number, for example while it is still empty, the
        ' handler does nothing at all. There is no warning and no toggle, so the label keeps
        ' whatever colour it had.
        If Val(Label柱負担３径１階外面積.Text) > 0 Then
            ' The test is strict. With an area of 100, a value of 99.9 is rejected, while 100 and
            ' 120 both go on to the toggle.
            If Val(Label柱負担３径１階外1201.Text) < Val(Label柱負担３径１階外面積.Text) Then
                ' The box is modal, so the colour reset below runs only after the user presses OK.
                ' The first argument is the message text and the second is the caption.
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                ' The reset applies whatever the current colour is, so a rejected label is never
                ' left orange.
                Label柱負担３径１階外1201.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            ' Color equality compares the known-colour identity as well as the RGB value. Any
            ' BackColor other than the known colour Window counts as highlighted here, so the next
            ' branch resets it to Window.
            If Label柱負担３径１階外1201.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                ' The orange is built by RGB rather than as a named colour, so it never equals the
                ' known colour Window and the next double-click takes the Else branch.
                Label柱負担３径１階外1201.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階外1201.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same rule as the handler above, checked against the same outer area label. With an area of
    ''' 50, a value of 60 toggles and a value of 40 brings up the warning.
    ''' </summary>
    Private Sub Label柱負担３径１階外任11_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階外任11.DoubleClick
        ' Val stops at the first character it cannot read, so a text like "1,500" gives 1. Against
        ' any area above 1 that triggers the warning instead of a toggle.
        If Val(Label柱負担３径１階外任11.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階外面積.Text) > 0 Then
            If Val(Label柱負担３径１階外任11.Text) < Val(Label柱負担３径１階外面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階外任11.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            ' Two double-clicks in a row with unchanged values return the label to Window. The
            ' toggle holds no other state.
            If Label柱負担３径１階外任11.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階外任11.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階外任11.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same validation and toggle, again against the outer area.
    ''' </summary>
    Private Sub Label柱負担３径１階外任21_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階外任21.DoubleClick
        ' A negative value such as "-5" is not zero, so it gets past this check. It is then below
        ' any positive area and is rejected with the warning.
        If Val(Label柱負担３径１階外任21.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階外面積.Text) > 0 Then
            If Val(Label柱負担３径１階外任21.Text) < Val(Label柱負担３径１階外面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            ' Each handler reads and writes only its own label's BackColor, so highlighting one
            ' label never changes its neighbours.
            If Label柱負担３径１階外任21.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階外任21.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for this label. The rule depends only on this label's own value and the shared
    ''' outer area.
    ''' </summary>
    Private Sub Label柱負担３径１階外1052_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階外1052.DoubleClick
        If Val(Label柱負担３径１階外1052.Text) = 0 Then Exit Sub
        ' The area is parsed again on every click rather than cached. Editing the area text
        ' changes the outcome of the next double-click with no further wiring.
        If Val(Label柱負担３径１階外面積.Text) > 0 Then
            ' Val ignores spaces inside the number, so " 1 2 0" is read as 120 and compared as
            ' such.
            If Val(Label柱負担３径１階外1052.Text) < Val(Label柱負担３径１階外面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階外1052.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階外1052.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階外1052.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階外1052.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the outer area. The message box and the reset run together, so the
    ''' warning is always followed by a cleared highlight.
    ''' </summary>
    Private Sub Label柱負担３径１階外1202_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階外1202.DoubleClick
        If Val(Label柱負担３径１階外1202.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階外面積.Text) > 0 Then
            If Val(Label柱負担３径１階外1202.Text) < Val(Label柱負担３径１階外面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階外1202.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            ' From Window the label goes to orange, and from orange it goes back. A label starting
            ' in some other colour goes to Window on its first valid double-click.
            If Label柱負担３径１階外1202.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階外1202.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階外1202.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the outer area.
    ''' </summary>
    Private Sub Label柱負担３径１階外任12_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階外任12.DoubleClick
        If Val(Label柱負担３径１階外任12.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階外面積.Text) > 0 Then
            ' Val always uses a period as the decimal separator. "12,5" is read as 12, not 12.5,
            ' which can push a value below the area.
            If Val(Label柱負担３径１階外任12.Text) < Val(Label柱負担３径１階外面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階外任12.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階外任12.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階外任12.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階外任12.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the outer area. A maintainer changing the threshold must edit every
    ''' handler, because each repeats the comparison inline.
    ''' </summary>
    Private Sub Label柱負担３径１階外任22_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階外任22.DoubleClick
        If Val(Label柱負担３径１階外任22.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階外面積.Text) > 0 Then
            ' With an area of 30.5, a value of 30.5 passes and 30.4 is rejected. Equal values
            ' always take the toggle path.
            If Val(Label柱負担３径１階外任22.Text) < Val(Label柱負担３径１階外面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階外任22.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階外任22.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the outer area.
    ''' </summary>
    Private Sub Label柱負担３径１階外1053_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階外1053.DoubleClick
        ' This zero check runs before the area is read. A zero value is therefore ignored even
        ' when the area is empty or negative.
        If Val(Label柱負担３径１階外1053.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階外面積.Text) > 0 Then
            If Val(Label柱負担３径１階外1053.Text) < Val(Label柱負担３径１階外面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階外1053.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階外1053.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the outer area.
    ''' </summary>
    Private Sub Label柱負担３径１階外1203_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階外1203.DoubleClick
        If Val(Label柱負担３径１階外1203.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階外面積.Text) > 0 Then
            If Val(Label柱負担３径１階外1203.Text) < Val(Label柱負担３径１階外面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            ' The check compares against FromKnownColor(KnownColor.Window), not against
            ' SystemColors.Window read at another time. Both forms name the same known colour, so
            ' they compare equal.
            If Label柱負担３径１階外1203.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階外1203.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the outer area.
    ''' </summary>
    Private Sub Label柱負担３径１階外任13_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階外任13.DoubleClick
        ' A value like "abc" gives 0 here, so text with no number cannot be highlighted.
        If Val(Label柱負担３径１階外任13.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階外面積.Text) > 0 Then
            If Val(Label柱負担３径１階外任13.Text) < Val(Label柱負担３径１階外面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階外任13.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階外任13.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Last handler that reads the outer area label. It follows the same ignore, reject and toggle
    ''' order as the rest.
    ''' </summary>
    Private Sub Label柱負担３径１階外任23_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階外任23.DoubleClick
        If Val(Label柱負担３径１階外任23.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階外面積.Text) > 0 Then
            ' The reject check has to come before the toggle. Otherwise a value below the area
            ' could turn orange before the warning appeared.
            If Val(Label柱負担３径１階外任23.Text) < Val(Label柱負担３径１階外面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階外任23.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階外任23.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handlers from here on follow the same rules but use Label柱負担３径１階内面積 as the shared area. A
    ''' value is never compared with the outer area.
    ''' </summary>
    Private Sub Label柱負担３径１階内1051_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階内1051.DoubleClick
        If Val(Label柱負担３径１階内1051.Text) = 0 Then Exit Sub
        ' An empty or zero inner area makes every label in this run ignore double-clicks, whatever
        ' the outer area holds.
        If Val(Label柱負担３径１階内面積.Text) > 0 Then
            ' With an inner area of 80 and this label at 75, the user sees the warning and the
            ' label returns to Window.
            If Val(Label柱負担３径１階内1051.Text) < Val(Label柱負担３径１階内面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            ' Same two-state toggle as the outer labels, with the same orange, so both runs look
            ' alike when highlighted.
            If Label柱負担３径１階内1051.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階内1051.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the inner area.
    ''' </summary>
    Private Sub Label柱負担３径１階内1201_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階内1201.DoubleClick
        If Val(Label柱負担３径１階内1201.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階内面積.Text) > 0 Then
            ' With an inner area of 80 and a value of 80 or more, no warning is shown and the
            ' label toggles.
            If Val(Label柱負担３径１階内1201.Text) < Val(Label柱負担３径１階内面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階内1201.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階内1201.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the inner area.
    ''' </summary>
    Private Sub Label柱負担３径１階内任11_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階内任11.DoubleClick
        If Val(Label柱負担３径１階内任11.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階内面積.Text) > 0 Then
            ' The comparison is between Doubles from Val, so small fractional differences decide
            ' it. With an area of 10.25, a value of 10.2 is rejected.
            If Val(Label柱負担３径１階内任11.Text) < Val(Label柱負担３径１階内面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階内任11.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階内任11.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the inner area.
    ''' </summary>
    Private Sub Label柱負担３径１階内任21_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階内任21.DoubleClick
        If Val(Label柱負担３径１階内任21.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階内面積.Text) > 0 Then
            If Val(Label柱負担３径１階内任21.Text) < Val(Label柱負担３径１階内面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階内任21.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階内任21.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the inner area.
    ''' </summary>
    Private Sub Label柱負担３径１階内1052_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階内1052.DoubleClick
        If Val(Label柱負担３径１階内1052.Text) = 0 Then Exit Sub
        ' The inner area is read on every click, like the outer one, so changing its text changes
        ' what later double-clicks allow.
        If Val(Label柱負担３径１階内面積.Text) > 0 Then
            If Val(Label柱負担３径１階内1052.Text) < Val(Label柱負担３径１階内面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階内1052.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階内1052.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the inner area.
    ''' </summary>
    Private Sub Label柱負担３径１階内1202_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階内1202.DoubleClick
        If Val(Label柱負担３径１階内1202.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階内面積.Text) > 0 Then
            ' A label already orange that now falls below the area is forced to Window here and
            ' does not toggle.
            If Val(Label柱負担３径１階内1202.Text) < Val(Label柱負担３径１階内面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階内1202.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階内1202.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the inner area.
    ''' </summary>
    Private Sub Label柱負担３径１階内任12_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階内任12.DoubleClick
        If Val(Label柱負担３径１階内任12.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階内面積.Text) > 0 Then
            If Val(Label柱負担３径１階内任12.Text) < Val(Label柱負担３径１階内面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階内任12.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階内任12.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the inner area.
    ''' </summary>
    Private Sub Label柱負担３径１階内任22_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階内任22.DoubleClick
        If Val(Label柱負担３径１階内任22.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階内面積.Text) > 0 Then
            If Val(Label柱負担３径１階内任22.Text) < Val(Label柱負担３径１階内面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階内任22.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階内任22.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the inner area.
    ''' </summary>
    Private Sub Label柱負担３径１階内1053_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階内1053.DoubleClick
        ' Zero values leave the colour as it is, so a label that was orange stays orange if its
        ' text later becomes 0.
        If Val(Label柱負担３径１階内1053.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階内面積.Text) > 0 Then
            If Val(Label柱負担３径１階内1053.Text) < Val(Label柱負担３径１階内面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階内1053.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階内1053.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the inner area.
    ''' </summary>
    Private Sub Label柱負担３径１階内1203_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階内1203.DoubleClick
        If Val(Label柱負担３径１階内1203.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階内面積.Text) > 0 Then
            If Val(Label柱負担３径１階内1203.Text) < Val(Label柱負担３径１階内面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階内1203.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階内1203.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern against the inner area.
    ''' </summary>
    Private Sub Label柱負担３径１階内任13_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階内任13.DoubleClick
        If Val(Label柱負担３径１階内任13.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階内面積.Text) > 0 Then
            If Val(Label柱負担３径１階内任13.Text) < Val(Label柱負担３径１階内面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            If Label柱負担３径１階内任13.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階内任13.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Last handler, against the inner area. Like every other handler, it changes only its own
    ''' label's BackColor, and only on a double-click.
    ''' </summary>
    Private Sub Label柱負担３径１階内任23_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label柱負担３径１階内任23.DoubleClick
        If Val(Label柱負担３径１階内任23.Text) = 0 Then Exit Sub
        If Val(Label柱負担３径１階内面積.Text) > 0 Then
            If Val(Label柱負担３径１階内任23.Text) < Val(Label柱負担３径１階内面積.Text) Then
                MessageBox.Show(ma.ml.nby(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Label柱負担３径１階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)
                Exit Sub
            End If
            ' Window means not highlighted and the orange means highlighted. Code elsewhere that
            ' reads these labels' state has to compare against these same two colours.
            If Label柱負担３径１階内任23.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                Label柱負担３径１階内任23.BackColor = Color.FromArgb(255, 192, 128)
            Else
                Label柱負担３径１階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        End If
    End Sub

End Class
