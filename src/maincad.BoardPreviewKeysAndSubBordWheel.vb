' Handles keyboard preview and mouse-wheel input for the maincad form's two board controls. Both
' PreviewKeyDown handlers mark arrow and Tab keys as input keys, so the controls receive them
' instead of focus navigation. On main_bord, a Shift key-down also toggles ma.mh.ShiftDownChk and
' the Label水平垂直 indicator, but only while WorkStyle is 0. The sub_bord wheel handler pans with
' Shift or Control, or zooms with no modifier. Any step that leaves the allowed range is undone;
' otherwise RefreshJikugumiView redraws the view.
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' View extent in board units: the main_bord pixel size divided by scaleFactor, recomputed
    ''' before each pan bound check.
    ''' </summary>
    Private viewWidth As Integer, viewHeight As Integer

    Private Sub main_bord_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles main_bord.PreviewKeyDown
        Select Case e.KeyCode
            Case Keys.Left, Keys.Up, Keys.Right, Keys.Down
                e.IsInputKey = True
            Case Keys.Tab
                e.IsInputKey = True
            Case Keys.ShiftKey
                '押している時shift_keyが入力される
                If ma.mh.WorkStyle = 0 Then
                    ' Each Shift key-down flips the flag, and the label mirrors its current state.
                    If ma.mh.ShiftDownChk = True Then
                        ma.mh.ShiftDownChk = False
                        Me.Label水平垂直.Visible = False
                    Else
                        ma.mh.ShiftDownChk = True
                        Me.Label水平垂直.Visible = True
                    End If
                Else
                    ' In any other WorkStyle the flag is forced off, so the label cannot stay
                    ' visible.
                    ma.mh.ShiftDownChk = False
                    Me.Label水平垂直.Visible = False
                End If
        End Select
    End Sub

    Private Sub sub_bord_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles sub_bord.MouseWheel
        ' Saved so a rejected zoom step restores the exact previous scale.
        Dim oldScale As Double = ma.mh.scaleFactor
        If e.Delta < 0 Then
            If Control.ModifierKeys = Keys.Shift Then
                ma.mh.GentenY -= 0.1
                viewHeight = Int(main_bord.Height / ma.mh.scaleFactor)
                ' The step is applied first and undone if the view's lower edge would pass -60000,
                ' so a refused step leaves GentenY unchanged and skips RefreshJikugumiView.
                If Int((-viewHeight) / 2 + viewHeight * ma.mh.GentenY) < -60000 Then
                    ma.mh.GentenY += 0.1
                    Exit Sub
                End If
            ElseIf Control.ModifierKeys = Keys.Control Then
                ma.mh.GentenX -= 0.1
                viewWidth = Int(main_bord.Width / ma.mh.scaleFactor)
                ' Example: width 800 at scale 0.04 gives viewWidth 20000. GentenX -2.6 gives 10000
                ' + 52000 = 62000, over 60000, so the step is undone.
                If Int(viewWidth / 2 - viewWidth * ma.mh.GentenX) > 60000 Then
                    ma.mh.GentenX += 0.1
                    Exit Sub
                End If
            Else
                ' Zoom is kept within 0.01 to 0.08; from 0.012, one step to 0.007 is refused.
                ma.mh.scaleFactor -= 0.005F
                If ma.mh.scaleFactor < 0.01 Then
                    ma.mh.scaleFactor = oldScale
                    Exit Sub
                End If
            End If
        Else
            If Control.ModifierKeys = Keys.Shift Then
                ma.mh.GentenY += 0.1
                viewHeight = Int(main_bord.Height / ma.mh.scaleFactor)
                ' Mirror of the lower check: the view's upper edge must stay at or below 60000.
                If Int(viewHeight / 2 + viewHeight * ma.mh.GentenY) > 60000 Then
                    ma.mh.GentenY -= 0.1
                    Exit Sub
                End If
            ElseIf Control.ModifierKeys = Keys.Control Then
                ma.mh.GentenX += 0.1
                viewWidth = Int(main_bord.Width / ma.mh.scaleFactor)
                If Int((-viewWidth) / 2 - viewWidth * ma.mh.GentenX) < -60000 Then
                    ma.mh.GentenX -= 0.1
                    Exit Sub
                End If
            Else
                ma.mh.scaleFactor += 0.005F
                If ma.mh.scaleFactor > 0.08 Then
                    ma.mh.scaleFactor = oldScale
                    Exit Sub
                End If
            End If

        End If
        ' Reached only when the pan or zoom step was kept.
        Call RefreshJikugumiView
    End Sub

    '入力モードで左キーを押されると「入力コード：37が渡される。

    '【参考】
    'http://www.microsoft.com/japan/technet/community/wiki/articles/030911.aspx#off

    ''' <summary>
    ''' フォームのキープレビューに反応し、方向キーを入力キーとして認識させる
    ''' </summary>
    Private Sub sub_bord_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles sub_bord.PreviewKeyDown
        ' Same input-key rule as main_bord, without the Shift handling.
        Select Case e.KeyCode
            Case Keys.Up, Keys.Left, Keys.Right, Keys.Down


                e.IsInputKey = True

            Case Keys.Tab


                e.IsInputKey = True

        End Select
    End Sub

End Class
