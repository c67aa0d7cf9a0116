' Event handlers on the maincad form keep dependent controls in step with what the user picks or
' types. Choosing a section size in any of the four section combo boxes writes the matching
' small-diameter text from a fixed five-way table in ma.ml. It also empties the result labels and
' resets highlight colours left over from the earlier choice. The three storey-height boxes and
' two buttons fill ma.mh.NchiHosei (index 0 for 平家, 1 for １階, 2 for ２階) and the displayed Ｎ補 and
' 横架 boxes. override_init_flag gates the combo and height handlers so programmatic filling does
' not trigger recalculation, and the KeyPress handlers filter keystrokes in the numeric input
' boxes.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Skip flag read by this file's handlers. The four section combo handlers do their work only
    ''' while it is False, and the three storey-height TextChanged handlers return at once while it
    ''' is True. The KeyPress, checkbox and button handlers ignore it and run whatever its value.
    ''' </summary>
    Private override_init_flag As Boolean        '処理中フラグ

    ''' <summary>
    ''' Maps the chosen text to a small-diameter text by exact string match against five ma.ml
    ''' entries: myg→tqb, myh→myi, myj→myk, myl→mym, myn→myo. If the text matches none of them,
    ''' Text詳細柱負担２階柱小径 keeps its previous content, but the clearing and colour reset below still
    ''' run.
    ''' </summary>
    Private Sub Combo詳細柱負担２階断面寸法_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Combo詳細柱負担２階断面寸法.SelectedIndexChanged

        If override_init_flag = False Then '処理中の場合は実行しない

            If Combo詳細柱負担２階断面寸法.Text = ma.ml.myg Then
                Text詳細柱負担２階柱小径.Text = ma.ml.tqb
            ElseIf Combo詳細柱負担２階断面寸法.Text = ma.ml.myh Then
                Text詳細柱負担２階柱小径.Text = ma.ml.myi
            ElseIf Combo詳細柱負担２階断面寸法.Text = ma.ml.myj Then
                Text詳細柱負担２階柱小径.Text = ma.ml.myk
            ElseIf Combo詳細柱負担２階断面寸法.Text = ma.ml.myl Then
                Text詳細柱負担２階柱小径.Text = ma.ml.mym
            ElseIf Combo詳細柱負担２階断面寸法.Text = ma.ml.myn Then
                Text詳細柱負担２階柱小径.Text = ma.ml.myo
            End If

            ' Emptied so that no figure worked out for the previous section stays on screen beside
            ' the new one.
            Label詳細柱負担２階二次半径.Text = ""
            Label詳細柱負担２階有効細.Text = ""
            Label詳細柱負担２階柱小径比率.Text = ""

            ' Every highlight label goes back to the system Window colour, dropping any colour it
            ' was given earlier.
            Label柱負担２径２階小径1.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
            Label柱負担２径２階小径2.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
            Label柱負担２径２階小径3.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

            ' This detailed handler also resets twelve 外 and twelve 内 labels, 27 labels in all,
            ' whereas the plain combo handlers reset only three.
            Label柱負担３径２階外1051.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階外1201.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階外任11.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階外任21.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階外1052.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階外1202.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階外任12.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階外任22.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階外1053.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階外1203.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階外任13.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階外任23.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

            Label柱負担３径２階内1051.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階内1201.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階内任11.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階内任21.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階内1052.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階内1202.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階内任12.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階内任22.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階内1053.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階内1203.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階内任13.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径２階内任23.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        End If

    End Sub

    ''' <summary>
    ''' Same five-way lookup, clearing and 27-label colour reset as the ２階 detailed handler, applied
    ''' only to the １階 controls, so the two handlers never touch each other's controls.
    ''' </summary>
    Private Sub Combo詳細柱負担１階断面寸法_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Combo詳細柱負担１階断面寸法.SelectedIndexChanged

        If override_init_flag = False Then '処理中の場合は実行しない

            If Combo詳細柱負担１階断面寸法.Text = ma.ml.myg Then
                Text詳細柱負担１階柱小径.Text = ma.ml.tqb
            ElseIf Combo詳細柱負担１階断面寸法.Text = ma.ml.myh Then
                Text詳細柱負担１階柱小径.Text = ma.ml.myi
            ElseIf Combo詳細柱負担１階断面寸法.Text = ma.ml.myj Then
                Text詳細柱負担１階柱小径.Text = ma.ml.myk
            ElseIf Combo詳細柱負担１階断面寸法.Text = ma.ml.myl Then
                Text詳細柱負担１階柱小径.Text = ma.ml.mym
            ElseIf Combo詳細柱負担１階断面寸法.Text = ma.ml.myn Then
                Text詳細柱負担１階柱小径.Text = ma.ml.myo
            End If

            ' Results shown for the former １階 section are wiped before any new calculation fills
            ' them.
            Label詳細柱負担１階二次半径.Text = ""
            Label詳細柱負担１階有効細.Text = ""
            Label詳細柱負担１階柱小径比率.Text = ""

            Label柱負担２径１階小径1.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
            Label柱負担２径１階小径2.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
            Label柱負担２径１階小径3.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

            Label柱負担３径１階外1051.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階外1201.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階外任11.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階外任21.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階外1052.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階外1202.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階外任12.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階外任22.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階外1053.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階外1203.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階外任13.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階外任23.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

            Label柱負担３径１階内1051.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階内1201.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階内任11.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階内任21.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階内1052.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階内1202.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階内任12.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階内任22.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階内1053.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階内1203.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階内任13.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Label柱負担３径１階内任23.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        End If

    End Sub

    ''' <summary>
    ''' Plain counterpart of the detailed handler, using the same lookup table. Afterwards only its
    ''' three result labels and the three 柱負担２径２階小径 labels are reset, and the 外 and 内 label groups
    ''' keep whatever colour they had.
    ''' </summary>
    Private Sub Combo柱負担２階断面寸法_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Combo柱負担２階断面寸法.SelectedIndexChanged

        If override_init_flag = False Then '処理中の場合は実行しない

            If Me.Combo柱負担２階断面寸法.Text = ma.ml.myg Then
                Me.Text柱負担２階柱小径.Text = ma.ml.tqb
            ElseIf Combo柱負担２階断面寸法.Text = ma.ml.myh Then
                Me.Text柱負担２階柱小径.Text = ma.ml.myi
            ElseIf Combo柱負担２階断面寸法.Text = ma.ml.myj Then
                Me.Text柱負担２階柱小径.Text = ma.ml.myk
            ElseIf Combo柱負担２階断面寸法.Text = ma.ml.myl Then
                Me.Text柱負担２階柱小径.Text = ma.ml.mym
            ElseIf Combo柱負担２階断面寸法.Text = ma.ml.myn Then
                Me.Text柱負担２階柱小径.Text = ma.ml.myo
            End If

            Me.Label柱負担２階二次半径.Text = ""
            Me.Label柱負担２階有効細.Text = ""
            Me.Label柱負担２階柱小径比率.Text = ""

            Me.Label柱負担２径２階小径1.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
            Me.Label柱負担２径２階小径2.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
            Me.Label柱負担２径２階小径3.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

        End If

    End Sub

    ''' <summary>
    ''' Same lookup and three-label reset as the plain ２階 handler, for the １階 controls.
    ''' </summary>
    Private Sub Combo柱負担１階断面寸法_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Combo柱負担１階断面寸法.SelectedIndexChanged

        If override_init_flag = False Then '処理中の場合は実行しない

            If Me.Combo柱負担１階断面寸法.Text = ma.ml.myg Then
                Me.Text柱負担１階柱小径.Text = ma.ml.tqb
            ElseIf Combo柱負担１階断面寸法.Text = ma.ml.myh Then
                Me.Text柱負担１階柱小径.Text = ma.ml.myi
            ElseIf Combo柱負担１階断面寸法.Text = ma.ml.myj Then
                Me.Text柱負担１階柱小径.Text = ma.ml.myk
            ElseIf Combo柱負担１階断面寸法.Text = ma.ml.myl Then
                Me.Text柱負担１階柱小径.Text = ma.ml.mym
            ElseIf Combo柱負担１階断面寸法.Text = ma.ml.myn Then
                Me.Text柱負担１階柱小径.Text = ma.ml.myo
            End If

            Me.Label柱負担１階二次半径.Text = ""
            Me.Label柱負担１階有効細.Text = ""
            Me.Label柱負担１階柱小径比率.Text = ""

            Me.Label柱負担２径１階小径1.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
            Me.Label柱負担２径１階小径2.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
            Me.Label柱負担２径１階小径3.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

        End If

    End Sub

    ''' <summary>
    ''' Shows a white background while checked and the system Control colour when cleared; only the
    ''' appearance changes here.
    ''' </summary>
    Private Sub Check性能準耐力壁割合_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Check性能準耐力壁割合.CheckedChanged

        If Check性能準耐力壁割合.Checked = True Then
            Check性能準耐力壁割合.BackColor = Color.White
        Else
            Check性能準耐力壁割合.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If

    End Sub


    'Ｎ値補正ボタン
    Private Sub ButtonＮ値補正_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonＮ値補正.Click

        ' Heights are read with Val, so empty or non-numeric text counts as 0, and leading digits
        ' are taken from text such as 3500mm. VB's And evaluates all three comparisons. When every
        ' height is at most 3200, a warning box appears before all three factors are set to 1.
        If Val(Text階高平家.Text) <= 3200.0 And _
           Val(Text階高１階.Text) <= 3200.0 And _
           Val(Text階高２階.Text) <= 3200.0 Then

            MessageBox.Show( _
                ma.ml.myf(), _
                ma.ml.ª(), _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation, _
                MessageBoxDefaultButton.Button1)

            ' Index 0 holds the 平家 factor, 1 the １階 factor and 2 the ２階 factor, matching the boxes
            ' they are shown in below.
            ma.mh.NchiHosei(0) = 1
            ma.mh.NchiHosei(1) = 1
            ma.mh.NchiHosei(2) = 1

        Else

            ' Otherwise each height is judged on its own, and one at or below 3200 still gives
            ' exactly 1.
            If Val(Text階高平家.Text) <= 3200.0 Then

                ma.mh.NchiHosei(0) = 1

            Else

                ' Factor is height/2700 truncated to two decimals. 3500 gives 350000/2700 =
                ' 129.63, Fix cuts it to 129, and dividing by 100 yields 1.29. Fix truncates
                ' rather than rounds, so 3255 (120.56) becomes 1.20, not 1.21.
                ma.mh.NchiHosei(0) = Fix(Val(Text階高平家.Text) * 100.0 / 2700.0) / 100.0

            End If

            If Val(Text階高１階.Text) <= 3200.0 Then

                ma.mh.NchiHosei(1) = 1

            Else

                ' Same truncated ratio for １階; 3300 gives 122.2, then 122, then 1.22.
                ma.mh.NchiHosei(1) = Fix(Val(Text階高１階.Text) * 100.0 / 2700.0) / 100.0

            End If

            If Val(Text階高２階.Text) <= 3200.0 Then

                ma.mh.NchiHosei(2) = 1

            Else

                ' Same truncated ratio for ２階.
                ma.mh.NchiHosei(2) = Fix(Val(Text階高２階.Text) * 100.0 / 2700.0) / 100.0

            End If

        End If

        ' All three boxes are refreshed from the array whichever branch ran, using the format
        ' string ma.ml.kfa. Val returns a Double, which Format then renders.
        TextＮ補平家.Text = Format(Val(ma.mh.NchiHosei(0)), ma.ml.kfa)
        TextＮ補１階.Text = Format(Val(ma.mh.NchiHosei(1)), ma.ml.kfa)
        TextＮ補２階.Text = Format(Val(ma.mh.NchiHosei(2)), ma.ml.kfa)

    End Sub

    '横架材間計算ボタン
    Private Sub Button横架材間計算_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button横架材間計算.Click

        ' The box is modal, so the heights below are read only after the user closes it.
        MessageBox.Show( _
            ma.ml.mye(), _
            ma.ml.ғ(), _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Information, _
            MessageBoxDefaultButton.Button1)

        ' Subtracts fixed offsets: 105 for 平家 and ２階, 120 for １階. A 2800 平家 height gives 2695, and
        ' a 2900 １階 height gives 2780. There is no 1000 threshold here, unlike the TextChanged
        ' handlers, so 900 becomes 795. The Double result is converted to text implicitly.
        Text横架平家.Text = Val(Text階高平家.Text) - 105
        Text横架１階.Text = Val(Text階高１階.Text) - 120
        Text横架２階.Text = Val(Text階高２階.Text) - 105

    End Sub

    ''' <summary>
    ''' Runs on every edit, including each keystroke, so partial text such as 3 briefly yields
    ''' factor 1 and a 横架 value of 3. While override_init_flag is True it returns at once, leaving
    ''' NchiHosei(0) and both dependent boxes untouched.
    ''' </summary>
    Private Sub Text階高平家_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Text階高平家.TextChanged

        If override_init_flag = True Then '処理中の場合は実行しない
            Return
        End If

        ' A ratio needs strictly more than 3200, matching the button's at-or-below test for 1;
        ' 3200 itself gives 1, and 3500 gives 1.29.
        If Val(Text階高平家.Text) > 3200.0 Then
            ma.mh.NchiHosei(0) = Fix(Val(Text階高平家.Text) * 100.0 / 2700.0) / 100.0
        Else
            ma.mh.NchiHosei(0) = 1
        End If

        ' Refreshed on every edit so the shown factor always matches NchiHosei(0).
        TextＮ補平家.Text = Format(Val(ma.mh.NchiHosei(0)), ma.ml.kfa)

        ' Heights of 1000 or less are copied unchanged instead of having 105 subtracted, so small
        ' or partly typed values never go negative: 1000 stays 1000, while 1001 becomes 896.
        If Val(Text階高平家.Text) > 1000.0 Then
            Text横架平家.Text = Val(Text階高平家.Text) - 105
        Else
            Text横架平家.Text = Val(Text階高平家.Text)
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the 平家 handler for index 1, with 120 subtracted once the height exceeds 1000. 2900
    ''' gives factor 1 and 2780; 3300 gives 1.22 and 3180.
    ''' </summary>
    Private Sub Text階高１階_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Text階高１階.TextChanged

        If override_init_flag = True Then '処理中の場合は実行しない
            Return
        End If


        If Val(Text階高１階.Text) > 3200.0 Then
            ma.mh.NchiHosei(1) = Fix(Val(Text階高１階.Text) * 100.0 / 2700.0) / 100.0
        Else
            ma.mh.NchiHosei(1) = 1
        End If

        TextＮ補１階.Text = Format(Val(ma.mh.NchiHosei(1)), ma.ml.kfa)

        If Val(Text階高１階.Text) > 1000 Then
            Text横架１階.Text = Val(Text階高１階.Text) - 120
        Else
            Text横架１階.Text = Val(Text階高１階.Text)
        End If

    End Sub

    ''' <summary>
    ''' Mirror for index 2 with the 105 offset; 3500 gives factor 1.29 and 3395.
    ''' </summary>
    Private Sub Text階高２階_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Text階高２階.TextChanged

        If override_init_flag = True Then '処理中の場合は実行しない
            Return
        End If

        If Val(Text階高２階.Text) > 3200.0 Then
            ma.mh.NchiHosei(2) = Fix(Val(Text階高２階.Text) * 100.0 / 2700.0) / 100.0
        Else
            ma.mh.NchiHosei(2) = 1
        End If

        TextＮ補２階.Text = Format(Val(ma.mh.NchiHosei(2)), ma.ml.kfa)

        If Val(Text階高２階.Text) > 1000.0 Then
            Text横架２階.Text = Val(Text階高２階.Text) - 105
        Else
            Text横架２階.Text = Val(Text階高２階.Text)
        End If

    End Sub

    ''' <summary>
    ''' Enter keeps focus on the same box and is marked handled, so the character is not inserted.
    ''' Any other character below ma.ml.kfb or above ma.ml.kfc is swallowed unless it equals
    ''' ma.ml.kfd. Characters inside that range always pass.
    ''' </summary>
    Private Sub Text柱負担２階壁量_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担２階壁量.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text柱負担２階壁量.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc Then
            If e.KeyChar <> ma.ml.kfd Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter as the ２階 wall box: only the kfb–kfc range and kfd get through.
    ''' </summary>
    Private Sub Text柱負担１階壁量_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担１階壁量.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text柱負担１階壁量.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc Then
            If e.KeyChar <> ma.ml.kfd Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Accepts one more character than the wall boxes: ma.ml.kfe passes along with kfd and the
    ''' kfb–kfc range. Both inequality tests are evaluated, since And does not short-circuit.
    ''' </summary>
    Private Sub Text柱負担Z_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担Z.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text柱負担Z.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc Then
            If e.KeyChar <> ma.ml.kfd And _
               e.KeyChar <> ma.ml.kfe Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the narrower wall-box filter, so kfe is rejected in this box.
    ''' </summary>
    Private Sub Text柱負担外壁開口率_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担外壁開口率.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text柱負担外壁開口率.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc Then
            If e.KeyChar <> ma.ml.kfd Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Wider filter, letting kfd and kfe through as well as the kfb–kfc range.
    ''' </summary>
    Private Sub Text柱負担せん断力_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担せん断力.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text柱負担せん断力.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc Then
            If e.KeyChar <> ma.ml.kfd And _
               e.KeyChar <> ma.ml.kfe Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same wider filter; Enter stays in the box without inserting a character.
    ''' </summary>
    Private Sub Text柱負担１階階高_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担１階階高.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text柱負担１階階高.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc Then
            If e.KeyChar <> ma.ml.kfd And _
               e.KeyChar <> ma.ml.kfe Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same wider filter, kfd and kfe allowed.
    ''' </summary>
    Private Sub Text柱負担１階床面積_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担１階床面積.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text柱負担１階床面積.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc Then
            If e.KeyChar <> ma.ml.kfd And _
               e.KeyChar <> ma.ml.kfe Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same wider filter as the other １階 boxes.
    ''' </summary>
    Private Sub Text柱負担１階短辺_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担１階短辺.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text柱負担１階短辺.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc Then
            If e.KeyChar <> ma.ml.kfd And _
               e.KeyChar <> ma.ml.kfe Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same wider filter; every other character outside kfb–kfc is discarded.
    ''' </summary>
    Private Sub Text柱負担１階長辺_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text柱負担１階長辺.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Text柱負担１階長辺.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc Then
            If e.KeyChar <> ma.ml.kfd And _
               e.KeyChar <> ma.ml.kfe Then
                e.Handled = True
            End If
        End If
    End Sub

End Class
