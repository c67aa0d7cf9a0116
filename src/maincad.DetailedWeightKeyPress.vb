Partial Public Class maincad
    Inherits System.Windows.Forms.Form

#Region " 連続操作選択処理 "
    '連続操作選択処理


    '******************************************************************************
    'handles Text小屋裏荷重11.KeyPress
    Private Sub Text小屋裏荷重11_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text小屋裏荷重11.KeyPress

        ' Enter arrives in KeyPress as Chr(13). It is tested before the character filter, so how
        ' it is handled does not depend on the values that kfb(), kfc(), kfd() and kfe() return.
        If e.KeyChar = ControlChars.Cr Then
            ' Focus is put back on this same box, so Enter never advances input to another control
            ' from this handler.
            Text小屋裏荷重11.Focus()
            ' Marking the key handled stops the TextBox from acting on Chr(13) itself. A multiline
            ' box gets no line break, and a single-line box gives no beep.
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            ' Reached only for characters below kfb() or above kfc(). kfb() and kfc() are both
            ' called for every key except Enter, and kfd() and kfe() are both called for every
            ' character outside the range, because Or and And evaluate both operands. Control keys
            ' such as Backspace also come through here. They survive only if they lie inside the
            ' range or equal kfd() or kfe().
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                ' Rejected, so the character is dropped and the box text stays unchanged. A
                ' character that passes keeps Handled at its default False and is inserted as
                ' typed. Text that does not come from a key press, such as a context-menu paste or
                ' a value set in code, is not checked here.
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Text床積載荷重1.KeyPress
    Private Sub Text床積載荷重1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text床積載荷重1.KeyPress

        ' Same filter as Text小屋裏荷重11_KeyPress. The handlers share no code, so a change to the
        ' permitted characters or to the Enter behaviour has to be repeated in every handler of
        ' this region. Otherwise the boxes will accept different input.
        If e.KeyChar = ControlChars.Cr Then
            Text床積載荷重1.Focus()
            ' Because Enter is marked handled, it never changes Text. It raises no TextChanged and
            ' never blanks the results that the TextChanged handlers clear.
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            ' Text床積載荷重1 is in the Handles list of Text床仕上重量11_Changed. Each character that gets
            ' through here changes Text, and unless AutoCalcRunning is True, that blanks the floor
            ' results ending in 1 and the 地耐力 totals.
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                ' A rejected key leaves any selected text in place instead of replacing it, and it
                ' raises no TextChanged.
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Text床地震時積載荷重1.KeyPress
    Private Sub Text床地震時積載荷重1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text床地震時積載荷重1.KeyPress

        ' Only Chr(13) takes this branch. Shift+Enter also arrives as Chr(13), but Ctrl+Enter
        ' arrives as Chr(10) and is judged by the filter below like any other character.
        If e.KeyChar = ControlChars.Cr Then
            Text床地震時積載荷重1.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            ' Text床地震時積載荷重1 shares that Handles list, so an accepted key here clears the same
            ' floor results and 地耐力 totals as one typed in Text床積載荷重1.
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Text床面積1.KeyPress
    Private Sub Text床面積1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text床面積1.KeyPress

        ' This branch runs only if Enter reaches KeyPress at all. When the form has an
        ' AcceptButton and this box does not accept Return, that button takes Enter before any
        ' character message is made, and this handler never sees it.
        If e.KeyChar = ControlChars.Cr Then
            Text床面積1.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            ' If kfb() returned a character above kfc(), every character would fail this range
            ' test, so only kfd() and kfe() would get through. With kfb() not above kfc(), a
            ' character x is kept when kfb() <= x <= kfc(), or when x equals kfd() or kfe().
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Text床重量1.KeyPress
    Private Sub Text床重量1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text床重量1.KeyPress

        ' Text床重量1 is one of the results that Text床仕上重量11_Changed blanks, yet typing into it is
        ' filtered the same way. It is not in that handler's Handles list, so a typed change here
        ' does not run that handler's blanking.
        If e.KeyChar = ControlChars.Cr Then
            Text床重量1.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            ' The kfd() and kfe() tests matter only outside the range. A character equal to kfd()
            ' that already lies between kfb() and kfc() is kept by the outer test and never
            ' reaches this line.
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Text床地震時重量1.KeyPress
    Private Sub Text床地震時重量1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text床地震時重量1.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text床地震時重量1.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            ' Text床地震時重量1 and Text床採用重量1 are, like Text床重量1, blanked by Text床仕上重量11_Changed but
            ' absent from its Handles list, so keys typed into them trigger none of that blanking.
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Text床採用重量1.KeyPress
    Private Sub Text床採用重量1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text床採用重量1.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text床採用重量1.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Textバル荷重1.KeyPress
    Private Sub Textバル荷重1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Textバル荷重1.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textバル荷重1.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            ' Textバル荷重1 is in the Handles list of Textバル仕上重量11_Changed. An accepted key here
            ' blanks Textバル重量1, Textバル地震時重量1, Textバル採用重量1 and the 地耐力 totals, and with Check未計算
            ' checked it flags Groupバルコニー重量1.
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Textバル断熱荷重1.KeyPress
    Private Sub Textバル断熱荷重1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Textバル断熱荷重1.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textバル断熱荷重1.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Textバル積雪荷重1.KeyPress
    Private Sub Textバル積雪荷重1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Textバル積雪荷重1.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textバル積雪荷重1.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Textバル積載1.KeyPress
    Private Sub Textバル積載1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Textバル積載1.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textバル積載1.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Textバル地震時積載1.KeyPress
    Private Sub Textバル地震時積載1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Textバル地震時積載1.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textバル地震時積載1.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Textバル面積1.KeyPress
    Private Sub Textバル面積1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Textバル面積1.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textバル面積1.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            ' All six boxes in the Handles list of Textバル仕上重量11_Changed have a KeyPress handler in
            ' this region, and this is the last of them. An accepted key in any of the six runs
            ' the same blanking.
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Textバル重量1.KeyPress
    Private Sub Textバル重量1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Textバル重量1.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textバル重量1.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            ' Textバル重量1 and the two boxes after it are results blanked by Textバル仕上重量11_Changed.
            ' They are not in its Handles list, so typing in them does not run that blanking.
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Textバル地震時重量1.KeyPress
    Private Sub Textバル地震時重量1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Textバル地震時重量1.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textバル地震時重量1.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Textバル採用重量1.KeyPress
    Private Sub Textバル採用重量1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Textバル採用重量1.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textバル採用重量1.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Text屋根勾配2.KeyPress
    Private Sub Text屋根勾配2_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text屋根勾配2.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text屋根勾配2.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            ' No TextChanged handler that blanks weights names Text屋根勾配2, Text軒の出2 or Text詳細建物長辺長2
            ' in a Handles clause. Keys accepted in these three boxes are not tied to that
            ' blanking by Handles.
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Text軒の出2.KeyPress
    Private Sub Text軒の出2_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text軒の出2.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text軒の出2.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub




    '******************************************************************************
    'handles Text詳細建物長辺長2.KeyPress
    Private Sub Text詳細建物長辺長2_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text詳細建物長辺長2.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text詳細建物長辺長2.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            ' The filter judges one character at a time and never looks at the existing text. Any
            ' order or count of permitted characters can be built up, including kfd() or kfe()
            ' repeated.
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Text屋根仕上重量21.KeyPress
    Private Sub Text屋根仕上重量21_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text屋根仕上重量21.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text屋根仕上重量21.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            ' Text屋根仕上重量21, 22 and 23 are wired here by Handles, while the roof TextChanged
            ' handlers such as Text屋根単位重量12_Changed have no Handles clause. Whether an accepted
            ' key here blanks roof results depends on how those handlers are attached with
            ' AddHandler.
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Text屋根仕上重量22.KeyPress
    Private Sub Text屋根仕上重量22_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text屋根仕上重量22.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text屋根仕上重量22.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Text屋根仕上重量23.KeyPress
    Private Sub Text屋根仕上重量23_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text屋根仕上重量23.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text屋根仕上重量23.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    Private Sub Text屋根仕上重量24_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        ' This handler has no Handles clause, so it filters keys only once it is attached with
        ' AddHandler. Without that, Text屋根仕上重量24 gets neither the Enter handling nor the character
        ' filter. sender is not read, so Enter focuses Text屋根仕上重量24 whatever control raised the
        ' event.
        If e.KeyChar = ControlChars.Cr Then
            Text屋根仕上重量24.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    Private Sub Text屋根仕上重量25_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        ' This handler also has no Handles clause and focuses Text屋根仕上重量25 by name. If it were
        ' attached to another box with AddHandler, Enter there would move focus to Text屋根仕上重量25.
        If e.KeyChar = ControlChars.Cr Then
            Text屋根仕上重量25.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    Private Sub Text屋根積載2_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        ' Text屋根積載2 and Text屋根地震時積載2 are likewise reached only when their handlers are attached
        ' with AddHandler. Their filter is the same as the one on the boxes wired by Handles.
        If e.KeyChar = ControlChars.Cr Then
            Text屋根積載2.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    Private Sub Text屋根地震時積載2_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        If e.KeyChar = ControlChars.Cr Then
            Text屋根地震時積載2.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub


    '******************************************************************************
    'handles Text屋根勾配係数2.KeyPress
    Private Sub Text屋根勾配係数2_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text屋根勾配係数2.KeyPress

        ' Unlike the four handlers above it, this one is wired by a Handles clause, so it needs no
        ' AddHandler call to take effect.
        If e.KeyChar = ControlChars.Cr Then
            Text屋根勾配係数2.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or ma.ml.kfc() < e.KeyChar Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub

#End Region

End Class
