' Handles the keyboard for a group of input boxes on the maincad form. The KeyDown handlers turn
' the arrow keys into focus moves along fixed columns and row pairs. The KeyPress handlers make
' Enter advance focus in a set order and drop characters outside a range. That range comes from
' ma.ml.kfb() and ma.ml.kfc(), with ma.ml.kfd() and, for some boxes, ma.ml.kfe() also let through;
' all of these are called afresh on every key press. No state is kept here; each handler changes
' only focus and e.Handled, and several jumps depend on whether the second and third 筋かい面 boxes
' are visible.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Enter moves on to Text天井１階. The Enter chain in this group runs 天井平家, 天井１階, 天井２階, 掃出高, 腰窓大,
    ''' 腰窓中, 小窓高 and then out to Text階高平家. Setting Handled keeps the carriage return out of the box.
    ''' </summary>
    Private Sub Text天井平家_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text天井平家.KeyPress
        If e.KeyChar = vbCr Then
            Text天井１階.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same filter as Text天井平家; only the Enter target differs.
    ''' </summary>
    Private Sub Text天井１階_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text天井１階.KeyPress
        If e.KeyChar = vbCr Then
            Text天井２階.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter from the last 天井 box hands off to the window-height loop, starting at Text掃出高.
    ''' </summary>
    Private Sub Text天井２階_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text天井２階.KeyPress
        If e.KeyChar = vbCr Then
            Text掃出高.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up and Down cycle focus through four boxes: Down goes 掃出高, 腰窓大, 腰窓中, 小窓高 and back to 掃出高,
    ''' and Up goes the other way. Left and Right are marked handled without moving focus, so the
    ''' horizontal arrows are consumed here instead of being passed on to the box.
    ''' </summary>
    Private Sub Text掃出高_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text掃出高.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text小窓高.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                Text腰窓大.Focus()
                e.Handled = True

        End Select
    End Sub
    ''' <summary>
    ''' Down goes to 腰窓中 and Up goes back to 掃出高. Each target is paired with a reverse move in a
    ''' neighbour's handler, so changing one without its partner breaks the round trip.
    ''' </summary>
    Private Sub Text腰窓大_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text腰窓大.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text掃出高.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                Text腰窓中.Focus()
                e.Handled = True

        End Select
    End Sub
    ''' <summary>
    ''' Up to 腰窓大 and Down to 小窓高 keep the four-box loop closed on both sides.
    ''' </summary>
    Private Sub Text腰窓中_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text腰窓中.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text腰窓大.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                Text小窓高.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Down from 小窓高 wraps to 掃出高 and Up goes to 腰窓中, closing the loop.
    ''' </summary>
    Private Sub Text小窓高_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text小窓高.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text腰窓中.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                Text掃出高.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Enter here follows the same order as the Down arrow, from 掃出高 to 腰窓大. The filter is the same
    ''' as on the 天井 boxes, letting through only kfd() beyond the kfb()..kfc() range.
    ''' </summary>
    Private Sub Text掃出高_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text掃出高.KeyPress
        If e.KeyChar = vbCr Then
            Text腰窓大.Focus()
            e.Handled = True

        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter goes to 腰窓中, matching Down arrow.
    ''' </summary>
    Private Sub Text腰窓大_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text腰窓大.KeyPress
        If e.KeyChar = vbCr Then
            Text腰窓中.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter goes to 小窓高, matching Down arrow.
    ''' </summary>
    Private Sub Text腰窓中_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text腰窓中.KeyPress
        If e.KeyChar = vbCr Then
            Text小窓高.Focus()
            e.Handled = True

        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter from 小窓高 leaves the loop for Text階高平家, while Down arrow wraps back to 掃出高. In these
    ''' handlers, this is the only key that sends focus out of the four boxes.
    ''' </summary>
    Private Sub Text小窓高_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text小窓高.KeyPress
        If e.KeyChar = vbCr Then
            Text階高平家.Focus()
            e.Handled = True

        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' The 準 boxes form a 材質 column for rows 1 and 3 to 5 and a 倍率 column for rows 1 to 5. In the
    ''' 材質 column Down goes 1, 3, 4, 5 and wraps to 1, and Up goes the other way, so Up from 準１材質
    ''' lands on 準５材質. Left and Right both jump to the 倍率 box in the same row.
    ''' </summary>
    Private Sub Text準１材質_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text準１材質.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text準５材質.Focus()
                e.Handled = True
            Case Keys.Left
                Text準１倍率.Focus()
                e.Handled = True
            Case Keys.Right
                Text準１倍率.Focus()
                e.Handled = True
            Case Keys.Down
                Text準３材質.Focus()
                e.Handled = True



        End Select

    End Sub
    ''' <summary>
    ''' Up from row 3 goes straight to row 1, skipping row 2 in the 材質 column.
    ''' </summary>
    Private Sub Text準３材質_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text準３材質.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text準１材質.Focus()
                e.Handled = True
            Case Keys.Left
                Text準３倍率.Focus()
                e.Handled = True
            Case Keys.Right
                Text準３倍率.Focus()
                e.Handled = True
            Case Keys.Down
                Text準４材質.Focus()
                e.Handled = True


        End Select

    End Sub
    ''' <summary>
    ''' Row 4 follows the same pattern, with Left and Right crossing to 準４倍率.
    ''' </summary>
    Private Sub Text準４材質_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text準４材質.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text準３材質.Focus()
                e.Handled = True
            Case Keys.Left
                Text準４倍率.Focus()
                e.Handled = True
            Case Keys.Right
                Text準４倍率.Focus()
                e.Handled = True
            Case Keys.Down
                Text準５材質.Focus()
                e.Handled = True
        End Select

    End Sub
    ''' <summary>
    ''' Down from the last row wraps to 準１材質, matching the Up wrap in Text準１材質_KeyDown.
    ''' </summary>
    Private Sub Text準５材質_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text準５材質.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text準４材質.Focus()
                e.Handled = True
            Case Keys.Left
                Text準５倍率.Focus()
                e.Handled = True
            Case Keys.Right
                Text準５倍率.Focus()
                e.Handled = True
            Case Keys.Down
                Text準１材質.Focus()
                e.Handled = True
        End Select

    End Sub
    ''' <summary>
    ''' The 倍率 column moves through all five rows: Down goes 1 to 5 and wraps, and Up goes the other
    ''' way. Left and Right go across to 準１材質.
    ''' </summary>
    Private Sub Text準１倍率_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text準１倍率.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text準５倍率.Focus()
                e.Handled = True
            Case Keys.Left
                Text準１材質.Focus()
                e.Handled = True
            Case Keys.Right
                Text準１材質.Focus()
                e.Handled = True
            Case Keys.Down
                Text準２倍率.Focus()
                e.Handled = True
        End Select

    End Sub
    ''' <summary>
    ''' Left and Right have no target from 準２倍率, so they are only consumed and focus stays here. Up
    ''' and Down keep to the 倍率 column order.
    ''' </summary>
    Private Sub Text準２倍率_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text準２倍率.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text準１倍率.Focus()
                e.Handled = True
            Case Keys.Left
                e.Handled = True
            Case Keys.Right
                e.Handled = True
            Case Keys.Down
                Text準３倍率.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Left and Right cross to 準３材質; vertical moves stay in the 倍率 column.
    ''' </summary>
    Private Sub Text準３倍率_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text準３倍率.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text準２倍率.Focus()
                e.Handled = True
            Case Keys.Left
                Text準３材質.Focus()
                e.Handled = True
            Case Keys.Right
                Text準３材質.Focus()
                e.Handled = True
            Case Keys.Down
                Text準４倍率.Focus()
                e.Handled = True
        End Select

    End Sub
    ''' <summary>
    ''' Same pattern for row 4, crossing to 準４材質.
    ''' </summary>
    Private Sub Text準４倍率_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text準４倍率.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text準３倍率.Focus()
                e.Handled = True
            Case Keys.Left
                Text準４材質.Focus()
                e.Handled = True
            Case Keys.Right
                Text準４材質.Focus()
                e.Handled = True
            Case Keys.Down
                Text準５倍率.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Down from row 5 wraps to 準１倍率, closing the 倍率 column loop.
    ''' </summary>
    Private Sub Text準５倍率_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text準５倍率.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text準４倍率.Focus()
                e.Handled = True
            Case Keys.Left
                Text準５材質.Focus()
                e.Handled = True
            Case Keys.Right
                Text準５材質.Focus()
                e.Handled = True
            Case Keys.Down
                Text準１倍率.Focus()
                e.Handled = True
        End Select

    End Sub
    ''' <summary>
    ''' The 材質 boxes filter nothing. Only Enter is intercepted, sending focus to the 倍率 box in the
    ''' same row, and every other character is typed as normal.
    ''' </summary>
    Private Sub Text準１材質_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text準１材質.KeyPress
        If e.KeyChar = vbCr Then
            Text準１倍率.Focus()
            e.Handled = True


        End If
    End Sub
    ''' <summary>
    ''' Enter visits the 準 boxes row by row: 1材質, 1倍率, 2倍率, 3材質, 3倍率, 4材質, 4倍率, 5材質, 5倍率 and back to
    ''' 1材質. The arrow keys, by contrast, stay within one column.
    ''' </summary>
    Private Sub Text準１倍率_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text準１倍率.KeyPress
        If e.KeyChar = vbCr Then
            Text準２倍率.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            ' The 倍率 boxes let through one more character than the 天井 and window boxes: a
            ' character outside kfb()..kfc() survives if it equals kfd() or kfe(). And does not
            ' short-circuit, so both calls run, and the key is swallowed only when it matches
            ' neither.
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then


                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter from row 2 goes to 準３材質, since the Enter chain passes through row 2 only on its 倍率
    ''' box.
    ''' </summary>
    Private Sub Text準２倍率_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text準２倍率.KeyPress
        If e.KeyChar = vbCr Then
            Text準３材質.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True

            End If
        End If

    End Sub
    ''' <summary>
    ''' Enter only; any other character reaches 準３材質 unfiltered.
    ''' </summary>
    Private Sub Text準３材質_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text準３材質.KeyPress
        If e.KeyChar = vbCr Then
            Text準３倍率.Focus()
            e.Handled = True

        End If
    End Sub
    Private Sub Text準３倍率_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text準３倍率.KeyPress
        If e.KeyChar = vbCr Then
            Text準４材質.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True

            End If
        End If

    End Sub
    Private Sub Text準４材質_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text準４材質.KeyPress
        If e.KeyChar = vbCr Then
            Text準４倍率.Focus()
            e.Handled = True

        End If
    End Sub
    Private Sub Text準４倍率_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text準４倍率.KeyPress
        If e.KeyChar = vbCr Then
            Text準５材質.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True

            End If
        End If

    End Sub
    Private Sub Text準５材質_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text準５材質.KeyPress
        If e.KeyChar = vbCr Then
            Text準５倍率.Focus()
            e.Handled = True

        End If
    End Sub
    ''' <summary>
    ''' Enter from the last 倍率 box wraps to 準１材質, so Enter never leaves the 準 group.
    ''' </summary>
    Private Sub Text準５倍率_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text準５倍率.KeyPress
        If e.KeyChar = vbCr Then
            Text準１材質.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True

            End If
        End If

    End Sub
    ''筋かい面幅入力欄フォーカスセット
    Private Sub Text筋かい面Ｘ３_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text筋かい面Ｘ３.KeyDown
        ' The 筋かい面 boxes form an X column and a Y column of up to three boxes each, and the second
        ' and third of each may be hidden. From X3, Up goes to X1 and Down goes to X2 without a
        ' visibility test. Left or Right crosses to Y3.
        Select Case e.KeyCode
            Case Keys.Up
                Text筋かい面Ｘ１.Focus()
                e.Handled = True
            Case Keys.Left
                Text筋かい面Ｙ３.Focus()
                e.Handled = True
            Case Keys.Right
                Text筋かい面Ｙ３.Focus()
                e.Handled = True
            Case Keys.Down
                Text筋かい面Ｘ２.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Up picks X3 when it is visible and otherwise falls back to X1, so with X3 hidden, X2 and X1
    ''' form a two-box loop.
    ''' </summary>
    Private Sub Text筋かい面Ｘ２_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text筋かい面Ｘ２.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                If (Text筋かい面Ｘ３.Visible = True) Then
                    Text筋かい面Ｘ３.Focus()
                Else
                    Text筋かい面Ｘ１.Focus()
                End If
                e.Handled = True
            Case Keys.Left
                Text筋かい面Ｙ２.Focus()
                e.Handled = True
            Case Keys.Right
                Text筋かい面Ｙ２.Focus()
                e.Handled = True
            Case Keys.Down
                Text筋かい面Ｘ１.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Up from X1 tries only X2; if X2 is hidden, the key is still consumed and focus stays on X1.
    ''' Down prefers X3, then X2, and also stays put when both are hidden. With all three visible,
    ''' Down from X1 goes to X3, then X2, then back to X1, and Up goes to X2, then X3, then back to
    ''' X1.
    ''' </summary>
    Private Sub Text筋かい面Ｘ１_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text筋かい面Ｘ１.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                If Text筋かい面Ｘ２.Visible = True Then
                    Text筋かい面Ｘ２.Focus()
                End If
                e.Handled = True
            Case Keys.Left
                Text筋かい面Ｙ１.Focus()
                e.Handled = True
            Case Keys.Right
                Text筋かい面Ｙ１.Focus()

                e.Handled = True
            Case Keys.Down
                If (Text筋かい面Ｘ３.Visible = True) Then
                    Text筋かい面Ｘ３.Focus()
                ElseIf (Text筋かい面Ｘ２.Visible = True) Then
                    Text筋かい面Ｘ２.Focus()
                End If
                e.Handled = True
        End Select
    End Sub
    ''筋かい面幅入力欄フォーカスセット
    Private Sub Text筋かい面Ｙ３_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text筋かい面Ｙ３.KeyDown
        ' The Y column mirrors the X column, and Left and Right cross back to the X box with the
        ' same number. The two columns are kept symmetric, so a change to one column's order
        ' changes only that column unless it is copied.
        Select Case e.KeyCode
            Case Keys.Up
                Text筋かい面Ｙ１.Focus()
                e.Handled = True
            Case Keys.Left
                Text筋かい面Ｘ３.Focus()
                e.Handled = True
            Case Keys.Right
                Text筋かい面Ｘ３.Focus()
                e.Handled = True
            Case Keys.Down
                Text筋かい面Ｙ２.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Same fallback as X2: Y3 if visible, else Y1.
    ''' </summary>
    Private Sub Text筋かい面Ｙ２_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text筋かい面Ｙ２.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                If Text筋かい面Ｙ３.Visible = True Then
                    Text筋かい面Ｙ３.Focus()
                Else
                    Text筋かい面Ｙ１.Focus()
                End If
                e.Handled = True
            Case Keys.Left
                Text筋かい面Ｘ２.Focus()
                e.Handled = True
            Case Keys.Right
                Text筋かい面Ｘ２.Focus()
                e.Handled = True
            Case Keys.Down
                Text筋かい面Ｙ１.Focus()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' As with X1, Up or Down with no visible target leaves focus on Y1 but still consumes the key.
    ''' </summary>
    Private Sub Text筋かい面Ｙ１_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text筋かい面Ｙ１.KeyDown
        Select Case e.KeyCode
            Case Keys.Up

                If Text筋かい面Ｙ２.Visible = True Then
                    Text筋かい面Ｙ２.Focus()
                End If
                e.Handled = True
            Case Keys.Left
                Text筋かい面Ｘ１.Focus()
                e.Handled = True
            Case Keys.Right
                Text筋かい面Ｘ１.Focus()
                e.Handled = True
            Case Keys.Down
                If (Text筋かい面Ｙ３.Visible = True) Then
                    Text筋かい面Ｙ３.Focus()
                ElseIf (Text筋かい面Ｙ２.Visible = True) Then
                    Text筋かい面Ｙ２.Focus()
                End If
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Enter walks down the X column by number, from X3 to X2 to X1, with no visibility check on
    ''' the next box. The character filter is the same two-extra form used by the 倍率 boxes.
    ''' </summary>
    Private Sub Text筋かい面Ｘ３_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text筋かい面Ｘ３.KeyPress
        If e.KeyChar = vbCr Then
            Text筋かい面Ｘ２.Focus()
            e.Handled = True

        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True

            End If
        End If

    End Sub
    ''' <summary>
    ''' Enter from X2 goes to X1 unconditionally.
    ''' </summary>
    Private Sub Text筋かい面Ｘ２_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text筋かい面Ｘ２.KeyPress
        If e.KeyChar = vbCr Then
            Text筋かい面Ｘ１.Focus()
            e.Handled = True

        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True


            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter from X1 crosses to the highest-numbered visible Y box: Y3 if shown, else Y2, else Y1.
    ''' With only X1 and Y1 visible, Enter alternates between them.
    ''' </summary>
    Private Sub Text筋かい面Ｘ１_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text筋かい面Ｘ１.KeyPress
        If e.KeyChar = vbCr Then
            If Text筋かい面Ｙ３.Visible = True Then
                Text筋かい面Ｙ３.Focus()
            ElseIf Text筋かい面Ｙ２.Visible = True Then
                Text筋かい面Ｙ２.Focus()
            Else
                Text筋かい面Ｙ１.Focus()
            End If

            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True


            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter walks down the Y column from Y3 to Y2, as on the X side.
    ''' </summary>
    Private Sub Text筋かい面Ｙ３_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text筋かい面Ｙ３.KeyPress
        If e.KeyChar = vbCr Then
            Text筋かい面Ｙ２.Focus()
            e.Handled = True

        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True


            End If
        End If

    End Sub
    ''' <summary>
    ''' Enter from Y2 goes to Y1 unconditionally.
    ''' </summary>
    Private Sub Text筋かい面Ｙ２_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text筋かい面Ｙ２.KeyPress
        If e.KeyChar = vbCr Then
            Text筋かい面Ｙ１.Focus()
            e.Handled = True

        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True


            End If
        End If

    End Sub
    ''' <summary>
    ''' Enter from Y1 returns to the highest visible X box. Enter therefore runs down one column and
    ''' restarts at the top of the other, forming a loop that never leaves the 筋かい面 boxes.
    ''' </summary>
    Private Sub Text筋かい面Ｙ１_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text筋かい面Ｙ１.KeyPress
        If e.KeyChar = vbCr Then
            If Text筋かい面Ｘ３.Visible = True Then
                Text筋かい面Ｘ３.Focus()
            ElseIf Text筋かい面Ｘ２.Visible = True Then
                Text筋かい面Ｘ２.Focus()
            Else
                Text筋かい面Ｘ１.Focus()
            End If

            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True


            End If
        End If

    End Sub
End Class
