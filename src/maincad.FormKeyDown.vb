Option Strict Off
Option Explicit On

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' View width and height in drawing units (pixels divided by scaleFactor), recomputed just
    ''' before each bound check.
    ''' </summary>
    Dim iWidth%, iHeight%

    ''' <summary>
    ''' Wired to both the form and sub_bord so the keys work whichever has focus. A rejected move or
    ''' an unhandled key exits early, so no redraw happens.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, sub_bord.KeyDown
        ' Captured before any change so that a zoom step leaving the 0.01 to 0.08 range can be
        ' restored exactly.
        Dim OldScale As Double

        OldScale = mh.scaleFactor

        Select Case e.KeyCode
            Case Keys.Up
                If mh.IdoKakuninCHK = True Then
                    mh.GentenY = mh.GentenY + 0.1
                    iHeight = Int(sub_bord.Height / mh.scaleFactor)
                    ' The view edge must stay within 60000 drawing units of zero. For example, a
                    ' height of 600 px at scale 0.03 gives iHeight 20000, so moving GentenY from
                    ' 2.5 to 2.6 gives 10000 + 52000 = 62000, and the step is undone.
                    If Int(iHeight / 2 + (iHeight * mh.GentenY)) > 60000 Then
                        mh.GentenY = mh.GentenY - 0.1
                        Exit Sub
                    End If
                Else
                    mh.GentenY = mh.GentenY - 0.1
                    iHeight = Int(sub_bord.Height / mh.scaleFactor)
                    If Int(-iHeight / 2 + (iHeight * mh.GentenY)) < -60000 Then
                        mh.GentenY = mh.GentenY + 0.1
                        Exit Sub
                    End If
                End If

            Case Keys.Down
                If mh.IdoKakuninCHK = True Then
                    mh.GentenY = mh.GentenY - 0.1
                    iHeight = Int(sub_bord.Height / mh.scaleFactor)
                    If Int(-iHeight / 2 + (iHeight * mh.GentenY)) < -60000 Then
                        mh.GentenY = mh.GentenY + 0.1
                        Exit Sub
                    End If
                Else
                    mh.GentenY = mh.GentenY + 0.1
                    iHeight = Int(sub_bord.Height / mh.scaleFactor)
                    If Int(iHeight / 2 + (iHeight * mh.GentenY)) > 60000 Then
                        mh.GentenY = mh.GentenY - 0.1
                        Exit Sub
                    End If
                End If

            Case Keys.Left
                If mh.IdoKakuninCHK = True Then
                    mh.GentenX = mh.GentenX + 0.1
                    iWidth = Int(sub_bord.Width / mh.scaleFactor)
                    ' Horizontal checks subtract iWidth * GentenX, so a larger GentenX moves the
                    ' view towards negative X, which is the opposite sign to the vertical checks.
                    If Int(-iWidth / 2 - (iWidth * mh.GentenX)) < -60000 Then
                        mh.GentenX = mh.GentenX - 0.1
                        Exit Sub
                    End If
                Else
                    mh.GentenX = mh.GentenX - 0.1
                    iWidth = Int(sub_bord.Width / mh.scaleFactor)
                    If Int(iWidth / 2 - (iWidth * mh.GentenX)) > 60000 Then
                        mh.GentenX = mh.GentenX + 0.1
                        Exit Sub
                    End If
                End If

            Case Keys.Right
                If mh.IdoKakuninCHK = True Then
                    mh.GentenX = mh.GentenX - 0.1
                    iWidth = Int(sub_bord.Width / mh.scaleFactor)
                    If Int(iWidth / 2 - (iWidth * mh.GentenX)) > 60000 Then
                        mh.GentenX = mh.GentenX + 0.1
                        Exit Sub
                    End If
                Else
                    mh.GentenX = mh.GentenX + 0.1
                    iWidth = Int(sub_bord.Width / mh.scaleFactor)
                    If Int(-iWidth / 2 - (iWidth * mh.GentenX)) < -60000 Then
                        mh.GentenX = mh.GentenX - 0.1
                        Exit Sub
                    End If
                End If

            Case Keys.PageDown  'ABF
                If mh.IdoKakuninCHK = True Then
                    ' The step is applied before the check, so a value that crosses the limit is
                    ' reverted to OldScale rather than clamped to it.
                    mh.scaleFactor = mh.scaleFactor - 0.005F
                    If mh.scaleFactor < 0.01 Then
                        mh.scaleFactor = OldScale
                        Exit Sub
                    End If
                Else
                    mh.scaleFactor = mh.scaleFactor + 0.005F
                    If mh.scaleFactor > 0.08 Then
                        mh.scaleFactor = OldScale
                        Exit Sub
                    End If
                End If

            Case Keys.PageUp  'ABF
                If mh.IdoKakuninCHK = True Then
                    mh.scaleFactor = mh.scaleFactor + 0.005F
                    If mh.scaleFactor > 0.08 Then
                        mh.scaleFactor = OldScale
                        Exit Sub
                    End If
                Else
                    mh.scaleFactor = mh.scaleFactor - 0.005F
                    If mh.scaleFactor < 0.01 Then
                        mh.scaleFactor = OldScale
                        Exit Sub
                    End If
                End If

            Case Keys.Home   'ABF
                ' The default zoom is derived from the standard magnification, so HyojunBairitu 3
                ' gives 0.015 + 0.023 = 0.038.
                mh.scaleFactor = (mh.HyojunBairitu * 0.005) + 0.023
                mh.GentenX = 0
                mh.GentenY = 0

            ' End is listed only to leave without redrawing, the same as any other unlisted key.
            Case Keys.End
                Exit Sub

            Case Else
                Exit Sub
        End Select

        RefreshJikugumiView()
        Cursor.Current = Cursors.Default
    End Sub
End Class
