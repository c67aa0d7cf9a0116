' Handles keyboard input for two groups of text boxes on this editing form: a ring of zone fields
' moved through with Enter, and a grid of combined-zone fields moved through with the arrow keys
' and with Enter. Each KeyPress handler moves focus to the next field in a fixed order when Enter
' is pressed. On the numeric fields, the KeyPress handler also drops every other character that
' falls outside the range given by ma.ml.kfb() and ma.ml.kfc(), unless it equals ma.ml.kfd() or
' ma.ml.kfe(). Each KeyDown handler maps Up, Down, Left and Right to a fixed neighbour in the
' grid. The handlers share no state beyond the controls themselves. The navigation only stays
' consistent while each field's targets match the targets of the fields next to it.
Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' First field of the Enter ring. This is a text field, so any character is accepted and only
    ''' Enter is intercepted.
    ''' </summary>
    Private Sub Text区画名称_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text区画名称.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text区画面積.Focus()
            ' Marking the carriage return as handled stops the text box from processing it after
            ' focus has already moved to the next field.
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Numeric field: Enter moves focus on to the first shortest-distance field, and other
    ''' characters pass through the range filter below.
    ''' </summary>
    Private Sub Text区画面積_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text区画面積.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text最短距離１.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            ' kfd() and kfe() are the only characters outside the range that can still be typed.
            ' Any other character outside the range has Handled set, so it never reaches the text.
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Uses the same range filter as the area field. Enter continues the ring to the second
    ''' shortest-distance field.
    ''' </summary>
    Private Sub Text最短距離１_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text最短距離１.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text最短距離２.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Last of the distance fields. Enter leaves this group and moves to the zone 1 correction-type
    ''' field.
    ''' </summary>
    Private Sub Text最短距離２_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text最短距離２.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textゾーン１補正種類.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Type field for the zone 1 correction. Like the name field it has no character filter, so
    ''' Enter is the only key it intercepts.
    ''' </summary>
    Private Sub Textゾーン１補正種類_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Textゾーン１補正種類.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textゾーン１補正床倍.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Numeric field for the zone 1 correction multiplier. It uses the shared range filter, and
    ''' Enter advances to the zone 1 correction distance.
    ''' </summary>
    Private Sub Textゾーン１補正床倍_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Textゾーン１補正床倍.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textゾーン１補正距離.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Enter moves from zone 1's correction distance to zone 2's type field. Both zones therefore
    ''' follow the same type, multiplier, distance order.
    ''' </summary>
    Private Sub Textゾーン１補正距離_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Textゾーン１補正距離.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textゾーン２補正種類.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Zone 2 correction type accepts free text, the same as the zone 1 type field.
    ''' </summary>
    Private Sub Textゾーン２補正種類_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Textゾーン２補正種類.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textゾーン２補正床倍.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Numeric filter as above. Enter goes on to the zone 2 correction distance.
    ''' </summary>
    Private Sub Textゾーン２補正床倍_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Textゾーン２補正床倍.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Textゾーン２補正距離.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Enter here wraps focus back to the name field, which closes a ring of ten fields. If a field
    ''' is added to or removed from the ring, the Enter target of the field before it must be
    ''' updated too, or the ring breaks.
    ''' </summary>
    Private Sub Textゾーン２補正距離_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Textゾーン２補正距離.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text区画名称.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Arrow-key handlers lay the combined-zone fields out as two columns. The left column holds
    ''' zones 1, 3 and 13, and the right column holds zones 2, 4 and 24. Each zone stacks type,
    ''' multiplier, distance and amount from top to bottom, but zones 13 and 24 have no amount
    ''' field. Marking an arrow key as handled keeps the text box from moving its caret with that
    ''' key. KeyDown never sees Enter as a character, so these handlers do not clash with the
    ''' KeyPress handlers on the same boxes.
    ''' </summary>
    Private Sub Text合成ゾーン１種類_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン１種類.KeyDown

        ' Up from the top of the left column wraps to its bottom cell, zone 13's distance.
        If e.KeyCode = Keys.Up Then
            Text合成ゾーン１３距離.Focus()
            e.Handled = True
        End If
        ' With only two columns, Left and Right both go to the same partner cell in the other
        ' column. Each of the four If blocks tests a different key code, so at most one of them
        ' runs per key.
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン２種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン２種類.Focus()
            e.Handled = True
        End If
        ' Down stays within zone 1 and moves to its multiplier.
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン１床倍.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Zone 1 multiplier: vertical moves go between type and distance, and horizontal moves go to
    ''' zone 2's multiplier.
    ''' </summary>
    Private Sub Text合成ゾーン１床倍_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン１床倍.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン１種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン２床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン２床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン１距離.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Zone 1 distance: Up goes to the multiplier and Down goes to the amount.
    ''' </summary>
    Private Sub Text合成ゾーン１距離_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン１距離.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン１床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン２距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン２距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン１床量.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Down from the last zone 1 cell crosses into zone 3's type field, continuing the left column.
    ''' </summary>
    Private Sub Text合成ゾーン１床量_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン１床量.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン１距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン２床量.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン２床量.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン３種類.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Top of the right column: Up wraps to zone 24's distance, which mirrors zone 1 wrapping to
    ''' zone 13.
    ''' </summary>
    Private Sub Text合成ゾーン２種類_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン２種類.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン２４距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン１種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン１種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン２床倍.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Zone 2 multiplier: Left and Right both go to zone 1's multiplier.
    ''' </summary>
    Private Sub Text合成ゾーン２床倍_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン２床倍.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン２種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン１床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン１床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン２距離.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Zone 2 distance, horizontally paired with zone 1's distance.
    ''' </summary>
    Private Sub Text合成ゾーン２距離_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン２距離.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン２床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン１距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン１距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン２床量.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Down leaves zone 2 and moves to zone 4's type, the next block of the right column.
    ''' </summary>
    Private Sub Text合成ゾーン２床量_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン２床量.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン２距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン１床量.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン１床量.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン４種類.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Up from zone 3's type returns to zone 1's amount, which is the reverse of the move handled
    ''' at the zone 1 amount field.
    ''' </summary>
    Private Sub Text合成ゾーン３種類_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン３種類.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン１床量.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン４種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン４種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン３床倍.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Zone 3 multiplier, paired with zone 4's multiplier.
    ''' </summary>
    Private Sub Text合成ゾーン３床倍_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン３床倍.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン３種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン４床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン４床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン３距離.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Zone 3 distance: Down goes on to zone 3's amount.
    ''' </summary>
    Private Sub Text合成ゾーン３距離_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン３距離.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン３床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン４距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン４距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン３床量.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Down from zone 3's amount enters zone 13's type, the last block of the left column.
    ''' </summary>
    Private Sub Text合成ゾーン３床量_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン３床量.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン３距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン４床量.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン４床量.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン１３種類.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Up from zone 4's type goes back to zone 2's amount. Left and Right go to zone 3's type.
    ''' </summary>
    Private Sub Text合成ゾーン４種類_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン４種類.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン２床量.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン３種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン３種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン４床倍.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Zone 4 multiplier, paired horizontally with zone 3's multiplier.
    ''' </summary>
    Private Sub Text合成ゾーン４床倍_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン４床倍.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン４種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン３床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン３床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン４距離.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Zone 4 distance: Down goes to zone 4's amount.
    ''' </summary>
    Private Sub Text合成ゾーン４距離_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン４距離.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン４床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン３距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン３距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン４床量.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Down from zone 4's amount moves to zone 24's type, the final block of the right column.
    ''' </summary>
    Private Sub Text合成ゾーン４床量_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン４床量.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン４距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン３床量.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン３床量.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン２４種類.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Zone 13 block: Up returns to zone 3's amount, and horizontal moves go to zone 24's type.
    ''' </summary>
    Private Sub Text合成ゾーン１３種類_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン１３種類.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン３床量.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン２４種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン２４種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン１３床倍.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Zone 13 multiplier, paired with zone 24's multiplier.
    ''' </summary>
    Private Sub Text合成ゾーン１３床倍_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン１３床倍.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン１３種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン２４床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン２４床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン１３距離.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Zone 13's distance is the bottom of the left column, so Down wraps to zone 1's type. This
    ''' matches Up wrapping from that cell to here.
    ''' </summary>
    Private Sub Text合成ゾーン１３距離_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン１３距離.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン１３床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン２４距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン２４距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン１種類.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Up from zone 24's type goes back to zone 4's amount. Left and Right go to zone 13's type.
    ''' </summary>
    Private Sub Text合成ゾーン２４種類_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン２４種類.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン４床量.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン１３種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン１３種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン２４床倍.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Zone 24 multiplier, paired with zone 13's multiplier.
    ''' </summary>
    Private Sub Text合成ゾーン２４床倍_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン２４床倍.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン２４種類.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン１３床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン１３床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン２４距離.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Bottom of the right column: Down wraps to zone 2's type, mirroring the left column's wrap.
    ''' </summary>
    Private Sub Text合成ゾーン２４距離_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text合成ゾーン２４距離.KeyDown

        If e.KeyCode = Keys.Up Then
            Text合成ゾーン２４床倍.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Left Then
            Text合成ゾーン１３距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            Text合成ゾーン１３距離.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            Text合成ゾーン２種類.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Enter order for the combined-zone fields differs from the Down arrow. Enter runs through all
    ''' of zone 1, then zone 2, then zone 3, while Down jumps from zone 1 to zone 3 within the left
    ''' column. Type fields accept any character.
    ''' </summary>
    Private Sub Text合成ゾーン１種類_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン１種類.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン１床倍.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Numeric combined-zone field: it uses the same kfb()..kfc() range with the kfd()/kfe()
    ''' exceptions as the zone fields above, and Enter goes to zone 1's distance.
    ''' </summary>
    Private Sub Text合成ゾーン１床倍_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン１床倍.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン１距離.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Enter moves from zone 1's distance to its amount. Characters outside the filter are
    ''' suppressed.
    ''' </summary>
    Private Sub Text合成ゾーン１距離_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン１距離.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン１床量.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Enter from zone 1's amount goes to zone 2's type, whereas Down from this field goes to zone
    ''' 3's type.
    ''' </summary>
    Private Sub Text合成ゾーン１床量_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン１床量.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン２種類.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Zone 2 type: free text. Enter advances to zone 2's multiplier.
    ''' </summary>
    Private Sub Text合成ゾーン２種類_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン２種類.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン２床倍.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Same numeric filter as above. Enter continues to zone 2's distance.
    ''' </summary>
    Private Sub Text合成ゾーン２床倍_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン２床倍.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン２距離.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Zone 2 distance: Enter goes to zone 2's amount.
    ''' </summary>
    Private Sub Text合成ゾーン２距離_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン２距離.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン２床量.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Enter from zone 2's amount moves on to zone 3's type, continuing the zone-by-zone Enter
    ''' order.
    ''' </summary>
    Private Sub Text合成ゾーン２床量_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン２床量.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン３種類.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Zone 3 type has no character filter. Enter goes to zone 3's multiplier.
    ''' </summary>
    Private Sub Text合成ゾーン３種類_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン３種類.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン３床倍.Focus()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Zone 3 multiplier uses the numeric filter, and Enter moves to zone 3's distance.
    ''' </summary>
    Private Sub Text合成ゾーン３床倍_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text合成ゾーン３床倍.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text合成ゾーン３距離.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc() Then
            If e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() Then
                e.Handled = True
            End If
        End If

    End Sub
End Class
