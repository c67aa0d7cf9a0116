' Keyboard navigation and keystroke filtering for three groups of text boxes on the maincad form:
' a designer block of nine boxes, a five-row table that pairs Text床倍率仕様n with Text床倍率n, and a
' three-by-three grid of 階高, 横架 and 天井 boxes. KeyDown handlers send arrow keys to fixed
' neighbours, or swallow them, and set Handled so the box does not also act on the key. KeyPress
' handlers move focus on a carriage return, and in the numeric boxes they discard characters
' outside the range bounded by ma.ml.kfb() and ma.ml.kfc() unless an exception matches. In these
' three groups the arrow-key targets form closed loops, so stepping past the last field wraps to
' the first. The handlers keep no state of their own and only call Focus on the form's controls,
' so the field order comes entirely from the targets written in each handler.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Text設計郵便 is the top of the designer loop, so Up wraps to Text設計電話 at the bottom and Down
    ''' goes to Text設計住所１. Left and Right are marked handled without moving focus, so they are
    ''' consumed and the user cannot leave the box sideways.
    ''' </summary>
    Private Sub Text設計郵便_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text設計郵便.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text設計電話.Focus()
                ' Setting Handled after Focus stops the box that lost focus from also processing
                ' the arrow key. Every arrow branch in this file follows the same pattern.
                e.Handled = True
            Case Windows.Forms.Keys.Left
                e.Handled = True
            Case Windows.Forms.Keys.Right
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text設計住所１.Focus()
                e.Handled = True
        End Select

    End Sub
    ''' <summary>
    ''' Enter uses the same forward target as Down, so Enter in Text設計郵便 lands on Text設計住所１. Marking
    ''' the character handled keeps the carriage return out of the box's text.
    ''' </summary>
    Private Sub Text設計郵便_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text設計郵便.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text設計住所１.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Up goes back to Text設計郵便 and Down continues to Text設計住所２. Left and Right are swallowed, as
    ''' in every designer box.
    ''' </summary>
    Private Sub Text設計住所１_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text設計住所１.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text設計郵便.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                e.Handled = True
            Case Windows.Forms.Keys.Right
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text設計住所２.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Enter moves to Text設計住所２, the same target as Down, so the whole block can be filled using
    ''' Enter alone.
    ''' </summary>
    Private Sub Text設計住所１_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text設計住所１.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text設計住所２.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Down leaves the two address lines for Text設計事登録, and Up returns to Text設計住所１.
    ''' </summary>
    Private Sub Text設計住所２_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text設計住所２.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text設計住所１.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                e.Handled = True
            Case Windows.Forms.Keys.Right
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text設計事登録.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Enter also advances to Text設計事登録. If the Down target above changes, this target must change
    ''' with it, or Enter and Down will disagree.
    ''' </summary>
    Private Sub Text設計住所２_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text設計住所２.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text設計事登録.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Text設計事登録 sits between Text設計住所２ (Up) and Text設計事名１ (Down) in the chain.
    ''' </summary>
    Private Sub Text設計事登録_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text設計事登録.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text設計住所２.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                e.Handled = True
            Case Windows.Forms.Keys.Right
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text設計事名１.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Enter advances to Text設計事名１, matching Down.
    ''' </summary>
    Private Sub Text設計事登録_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text設計事登録.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text設計事名１.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Up returns to Text設計事登録 and Down goes to the second name line, Text設計事名２.
    ''' </summary>
    Private Sub Text設計事名１_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text設計事名１.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text設計事登録.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                e.Handled = True
            Case Windows.Forms.Keys.Right
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text設計事名２.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Enter advances to Text設計事名２.
    ''' </summary>
    Private Sub Text設計事名１_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text設計事名１.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text設計事名２.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Down moves on to Text設計資格, and Up goes back to Text設計事名１.
    ''' </summary>
    Private Sub Text設計事名２_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text設計事名２.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text設計事名１.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                e.Handled = True
            Case Windows.Forms.Keys.Right
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text設計資格.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Enter advances to Text設計資格, keeping Enter and Down in step.
    ''' </summary>
    Private Sub Text設計事名２_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text設計事名２.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text設計資格.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Text設計資格 links Text設計事名２ (Up) to Text設計氏名 (Down).
    ''' </summary>
    Private Sub Text設計資格_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text設計資格.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text設計事名２.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                e.Handled = True
            Case Windows.Forms.Keys.Right
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text設計氏名.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Enter advances to Text設計氏名.
    ''' </summary>
    Private Sub Text設計資格_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text設計資格.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text設計氏名.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Up returns to Text設計資格 and Down goes to Text設計電話, the last box in the chain.
    ''' </summary>
    Private Sub Text設計氏名_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text設計氏名.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text設計資格.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                e.Handled = True
            Case Windows.Forms.Keys.Right
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text設計電話.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Enter advances to Text設計電話.
    ''' </summary>
    Private Sub Text設計氏名_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text設計氏名.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text設計電話.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Text設計電話 closes the loop: Down wraps back to Text設計郵便, so Up and Down never stop at either
    ''' end. Starting at Text設計郵便, eight presses of Down reach this box, and a ninth returns to the
    ''' start.
    ''' </summary>
    Private Sub Text設計電話_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text設計電話.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text設計氏名.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                e.Handled = True
            Case Windows.Forms.Keys.Right
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text設計郵便.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Enter from the last designer box also wraps to Text設計郵便 rather than leaving the group.
    ''' </summary>
    Private Sub Text設計電話_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text設計電話.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text設計郵便.Focus()
            e.Handled = True
        End If
    End Sub
    Private Sub 制震項目１_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text制震壁量２.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                e.Handled = True
            Case Windows.Forms.Keys.Right
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text制震壁量１.Focus()
                e.Handled = True
        End Select
    End Sub
    Private Sub 制震項目１_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text制震壁量１.Focus()
            e.Handled = True
        End If
    End Sub
    Private Sub 制震項目２_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text制震金具名.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                e.Handled = True
            Case Windows.Forms.Keys.Right
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text制震壁量２.Focus()
                e.Handled = True
        End Select
    End Sub
    Private Sub 制震項目２_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text制震壁量２.Focus()
            e.Handled = True
        End If
    End Sub
    Private Sub 制震項目３_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text制震壁量１.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                e.Handled = True
            Case Windows.Forms.Keys.Right
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text制震金具名.Focus()
                e.Handled = True
        End Select
    End Sub
    Private Sub 制震項目３_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text制震金具名.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The floor-ratio table has five rows, each with a Text床倍率仕様n box and a Text床倍率n box. Up and
    ''' Down move within the column and wrap, so Up from row 1 goes to Text床倍率仕様5. With only two
    ''' columns, Left and Right both go to the partner box Text床倍率1.
    ''' </summary>
    Private Sub Text床倍率仕様1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text床倍率仕様1.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text床倍率仕様5.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left '矢印キー（左）
                Text床倍率1.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right '矢印キー（右）
                Text床倍率1.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text床倍率仕様2.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Mirror of Text床倍率仕様1 for the value column: Up wraps to Text床倍率5, Down goes to Text床倍率2, and
    ''' both sideways keys return to Text床倍率仕様1.
    ''' </summary>
    Private Sub Text床倍率1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text床倍率1.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text床倍率5.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text床倍率仕様1.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text床倍率仕様1.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text床倍率2.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Row 2 of the specification column: Up to row 1, Down to row 3, and sideways to Text床倍率2.
    ''' </summary>
    Private Sub Text床倍率仕様2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text床倍率仕様2.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text床倍率仕様1.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text床倍率2.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text床倍率2.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text床倍率仕様3.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Row 2 of the value column: Up to Text床倍率1, Down to Text床倍率3, and sideways back to
    ''' Text床倍率仕様2.
    ''' </summary>
    Private Sub Text床倍率2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text床倍率2.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text床倍率1.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text床倍率仕様2.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text床倍率仕様2.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text床倍率3.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Row 3 of the specification column: vertical moves stay in the column, and Left or Right
    ''' jumps to Text床倍率3.
    ''' </summary>
    Private Sub Text床倍率仕様3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text床倍率仕様3.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text床倍率仕様2.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text床倍率3.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text床倍率3.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text床倍率仕様4.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Row 3 of the value column: Up and Down reach Text床倍率2 and Text床倍率4, and sideways returns to
    ''' Text床倍率仕様3.
    ''' </summary>
    Private Sub Text床倍率3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text床倍率3.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text床倍率2.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text床倍率仕様3.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text床倍率仕様3.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text床倍率4.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Row 4 of the specification column, paired with Text床倍率4.
    ''' </summary>
    Private Sub Text床倍率仕様4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text床倍率仕様4.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text床倍率仕様3.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text床倍率4.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text床倍率4.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text床倍率仕様5.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Row 4 of the value column, paired with Text床倍率仕様4.
    ''' </summary>
    Private Sub Text床倍率4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text床倍率4.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text床倍率3.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text床倍率仕様4.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text床倍率仕様4.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text床倍率5.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Last specification row: Down wraps to Text床倍率仕様1, closing the column loop, and sideways goes
    ''' to Text床倍率5.
    ''' </summary>
    Private Sub Text床倍率仕様5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text床倍率仕様5.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text床倍率仕様4.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text床倍率5.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text床倍率5.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text床倍率仕様1.Focus()
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Last value row: Down wraps to Text床倍率1, and sideways returns to Text床倍率仕様5.
    ''' </summary>
    Private Sub Text床倍率5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text床倍率5.KeyDown
        '上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text床倍率4.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text床倍率仕様5.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text床倍率仕様5.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text床倍率1.Focus()
                e.Handled = True
        End Select
    End Sub


    ''' <summary>
    ''' Enter moves through the table row by row, specification box then value box, so from
    ''' Text床倍率仕様1 it goes sideways to Text床倍率1 rather than down the column. Specification boxes
    ''' apply no character filter.
    ''' </summary>
    Private Sub Text床倍率仕様1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床倍率仕様1.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text床倍率1.Focus()
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Value boxes add a keystroke filter after the Enter check. A carriage return moves focus to
    ''' the next row's specification box, Text床倍率仕様2. Any other character below ma.ml.kfb() or above
    ''' ma.ml.kfc() is discarded unless it equals ma.ml.kfd() or ma.ml.kfe(). A character inside the
    ''' range passes with no further test.
    ''' </summary>
    Private Sub Text床倍率1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床倍率1.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text床倍率仕様2.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then
            ' For example, a character below ma.ml.kfb() that equals ma.ml.kfe() is let through.
            ' One below the bound that matches neither exception has Handled set, so it never
            ' reaches the box's text.
            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter takes the specification box across to its partner, Text床倍率2.
    ''' </summary>
    Private Sub Text床倍率仕様2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床倍率仕様2.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text床倍率2.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same filter as Text床倍率1. Enter goes on to the next row's specification box, Text床倍率仕様3.
    ''' </summary>
    Private Sub Text床倍率2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床倍率2.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text床倍率仕様3.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then
            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter moves across to Text床倍率3, and any character is accepted.
    ''' </summary>
    Private Sub Text床倍率仕様3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床倍率仕様3.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text床倍率3.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Value filter as above. Enter continues the row-by-row order to Text床倍率仕様4.
    ''' </summary>
    Private Sub Text床倍率3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床倍率3.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text床倍率仕様4.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then
            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter moves across to Text床倍率4.
    ''' </summary>
    Private Sub Text床倍率仕様4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床倍率仕様4.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text床倍率4.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Value filter as above. Enter continues to the last row's specification box, Text床倍率仕様5.
    ''' </summary>
    Private Sub Text床倍率4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床倍率4.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text床倍率仕様5.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then
            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter moves across to Text床倍率5.
    ''' </summary>
    Private Sub Text床倍率仕様5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床倍率仕様5.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text床倍率5.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter from the last value box wraps to Text床倍率仕様1, closing the Enter loop, which visits all
    ''' ten boxes in turn. The character filter is the same as in the other value boxes.
    ''' </summary>
    Private Sub Text床倍率5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床倍率5.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text床倍率仕様1.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then
            If (e.KeyChar <> ma.ml.kfd()) And (e.KeyChar <> ma.ml.kfe()) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The height grid has three columns, Text階高*, Text横架* and Text天井*, each with rows 平家, １階 and
    ''' ２階. Up and Down cycle the rows within a column, and Left and Right cycle the columns within
    ''' a row. So from Text階高平家, Up wraps to Text階高２階 and Left wraps across to Text天井平家.
    ''' </summary>
    Private Sub Text階高平家_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text階高平家.KeyDown
        '左右上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text階高２階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text天井平家.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text横架平家.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text階高１階.Focus()
                e.Handled = True
        End Select
    End Sub


    ''' <summary>
    ''' Middle row of the 階高 column: Up to Text階高平家, Down to Text階高２階, Left wraps to Text天井１階, and
    ''' Right goes to Text横架１階.
    ''' </summary>
    Private Sub Text階高１階_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text階高１階.KeyDown
        '左右上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text階高平家.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text天井１階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text横架１階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text階高２階.Focus()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Bottom of the 階高 column: Down wraps to Text階高平家. Sideways moves stay on the ２階 row.
    ''' </summary>
    Private Sub Text階高２階_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text階高２階.KeyDown
        '左右上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text階高１階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text天井２階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text横架２階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text階高平家.Focus()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Middle column, 平家 row: Left returns to Text階高平家, Right goes to Text天井平家, and Up wraps to
    ''' Text横架２階.
    ''' </summary>
    Private Sub Text横架平家_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text横架平家.KeyDown
        '左右上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text横架２階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text階高平家.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text天井平家.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text横架１階.Focus()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Middle column, １階 row: Left and Right reach Text階高１階 and Text天井１階. Up and Down stay in the
    ''' 横架 column.
    ''' </summary>
    Private Sub Text横架１階_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text横架１階.KeyDown
        '左右上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text横架平家.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text階高１階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text天井１階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text横架２階.Focus()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Middle column, ２階 row: Down wraps to Text横架平家, and sideways moves reach the other ２階 boxes.
    ''' </summary>
    Private Sub Text横架２階_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text横架２階.KeyDown
        '左右上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text横架１階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text階高２階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text天井２階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text横架平家.Focus()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Last column, 平家 row: Right wraps around to Text階高平家, the first column, and Left goes back to
    ''' Text横架平家.
    ''' </summary>
    Private Sub Text天井平家_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text天井平家.KeyDown
        '左右上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text天井２階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text横架平家.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text階高平家.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text天井１階.Focus()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Last column, １階 row: Right wraps to Text階高１階, and Up and Down stay in the 天井 column.
    ''' </summary>
    Private Sub Text天井１階_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text天井１階.KeyDown
        '左右上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text天井平家.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text横架１階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text階高１階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text天井２階.Focus()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Last column, ２階 row, the bottom-right corner: Down wraps to Text天井平家 and Right wraps to
    ''' Text階高２階.
    ''' </summary>
    Private Sub Text天井２階_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text天井２階.KeyDown
        '左右上下キーで項目移動
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Up '矢印キー（上）
                Text天井１階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Left
                Text横架２階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Right
                Text階高２階.Focus()
                e.Handled = True
            Case Windows.Forms.Keys.Down
                Text天井平家.Focus()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Height boxes use a narrower filter than the floor-ratio values. Outside the range from
    ''' ma.ml.kfb() to ma.ml.kfc(), only ma.ml.kfd() is let through, because ma.ml.kfe() is not
    ''' checked here. A character equal to ma.ml.kfe() and outside the range is discarded here but
    ''' would be kept in Text床倍率1. Enter moves down the 階高 column.
    ''' </summary>
    Private Sub Text階高平家_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text階高平家.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text階高１階.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then
            If (e.KeyChar <> ma.ml.kfd()) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same filter. Enter continues down the column to Text階高２階.
    ''' </summary>
    Private Sub Text階高１階_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text階高１階.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text階高２階.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then
            If (e.KeyChar <> ma.ml.kfd()) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter from the bottom of the 階高 column goes to the top of the next column, Text横架平家, where
    ''' Down would wrap to Text階高平家. This makes Enter walk the grid column by column.
    ''' </summary>
    Private Sub Text階高２階_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text階高２階.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text横架平家.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then
            If (e.KeyChar <> ma.ml.kfd()) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same single-exception filter. Enter moves down to Text横架１階.
    ''' </summary>
    Private Sub Text横架平家_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text横架平家.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text横架１階.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then
            If (e.KeyChar <> ma.ml.kfd()) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter moves down to Text横架２階.
    ''' </summary>
    Private Sub Text横架１階_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text横架１階.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text横架２階.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then
            If (e.KeyChar <> ma.ml.kfd()) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter from Text横架２階 goes to Text天井平家, the first box of the third column, following the same
    ''' column-by-column order as Text階高２階.
    ''' </summary>
    Private Sub Text横架２階_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text横架２階.KeyPress
        'IMEの状態に関わらず改行コードが見つかれば、次項目へ移動
        If (e.KeyChar = ControlChars.Cr) Then
            Text天井平家.Focus()
            e.Handled = True
        ElseIf (e.KeyChar < ma.ml.kfb()) Or (e.KeyChar > ma.ml.kfc()) Then
            If (e.KeyChar <> ma.ml.kfd()) Then
                e.Handled = True
            End If
        End If
    End Sub

End Class
