' Handles the move-attribute panel's four text boxes and the previous/next buttons that step
' through numbered lines of the Jikugumi view. Typed X/Y offsets are scaled by the display zoom
' step and scaleFactor into ptSakuzu(0) while WorkStyle is 19, and drawFlag asks for a redraw.
' Arrow keys move focus among the offset and coordinate boxes, and Enter hands off to
' MoveByTypedOffset. The step buttons choose a new XTori, YTori or NTori from SinData, wrapping at
' either end. They then reset the board position and redraw through DrawJikugumiView.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Imports System.drawing.Printing
Partial Public Class maincad
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Zoom levels 1 to 5 map to 1, 1.25, 1.5, 1.75 and 2; any other level leaves hairetu at 0, so
	''' the point collapses to 0,0. For example, typing 10 with scaleFactor 2 at level 3 gives
	''' 10*2*1.5 = 30, so X = 30 or Y = -30. Val of an empty or non-numeric box gives 0. Int floors
	''' before the cast.
	''' </summary>
	Private Sub Text属性移動Ｙ_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text属性移動Ｙ.TextChanged, Text属性移動Ｘ.TextChanged
		Dim hairetu As Single = 0
		If ma.mh.HyojiKakudairitu = 1 Then
			hairetu = 1
		ElseIf ma.mh.HyojiKakudairitu = 2 Then
			hairetu = 1.25
		ElseIf ma.mh.HyojiKakudairitu = 3 Then
			hairetu = 1.5
		ElseIf ma.mh.HyojiKakudairitu = 4 Then
			hairetu = 1.75
		ElseIf ma.mh.HyojiKakudairitu = 5 Then
			hairetu = 2
		End If
		If ma.mh.WorkStyle = 19 Then
			ma.mh.ptSakuzu(0).X = CInt(Int(Val(Text属性移動Ｘ.Text) * ma.mh.scaleFactor * hairetu))
			ma.mh.ptSakuzu(0).Y = CInt(-Int(Val(Text属性移動Ｙ.Text) * ma.mh.scaleFactor * hairetu))

			ma.mh.drawFlag = True
			ma.mh.ptEnd.X = -500000
			ma.mh.ptEnd.Y = -500000
		End If
	End Sub

	''' <summary>
	''' Up and Down always jump to the Y offset box. Left and Right reach the X coordinate box only
	''' when WorkStyle is 110 and that box is enabled. Every arrow is marked handled, so the caret
	''' never moves inside the box.
	''' </summary>
	Private Sub Text属性移動Ｘ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text属性移動Ｘ.KeyDown
		Select Case e.KeyCode
			Case Keys.Up
				Text属性移動Ｙ.Focus()
				e.Handled = True
			Case Keys.Down
				Text属性移動Ｙ.Focus()
				e.Handled = True
			Case Keys.Left
				If ma.mh.WorkStyle = 110 And Text属性移動座標Ｘ.Enabled = True Then
					Text属性移動座標Ｘ.Focus()
				End If
				e.Handled = True
			Case Keys.Right
				If ma.mh.WorkStyle = 110 And Text属性移動座標Ｘ.Enabled = True Then
					Text属性移動座標Ｘ.Focus()
				End If
				e.Handled = True
		End Select
	End Sub

	''' <summary>
	''' Mirrors the X handler: vertical arrows return to the X offset box, and horizontal arrows
	''' reach the Y coordinate box under the same WorkStyle 110 and Enabled test.
	''' </summary>
	Private Sub Text属性移動Ｙ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text属性移動Ｙ.KeyDown
		Select Case e.KeyCode
			Case Keys.Up
				Text属性移動Ｘ.Focus()
				e.Handled = True
			Case Keys.Down
				Text属性移動Ｘ.Focus()
				e.Handled = True
			Case Keys.Left
				If ma.mh.WorkStyle = 110 And Text属性移動座標Ｙ.Enabled = True Then
					Text属性移動座標Ｙ.Focus()
				End If
				e.Handled = True
			Case Keys.Right
				If ma.mh.WorkStyle = 110 And Text属性移動座標Ｙ.Enabled = True Then
					Text属性移動座標Ｙ.Focus()
				End If
				e.Handled = True
		End Select
	End Sub

	''' <summary>
	''' The coordinate boxes pair with each other on Up and Down. Left and Right go back to the
	''' offset box on the same axis, without the WorkStyle check.
	''' </summary>
	Private Sub Text属性移動座標Ｘ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text属性移動座標Ｘ.KeyDown
		Select Case e.KeyCode
			Case Keys.Up
				Text属性移動座標Ｙ.Focus()
				e.Handled = True
			Case Keys.Down
				Text属性移動座標Ｙ.Focus()
				e.Handled = True
			Case Keys.Left
				Text属性移動Ｘ.Focus()
				e.Handled = True
			Case Keys.Right
				Text属性移動Ｘ.Focus()
				e.Handled = True
		End Select
	End Sub

	Private Sub Text属性移動座標Ｙ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text属性移動座標Ｙ.KeyDown
		Select Case e.KeyCode
			Case Keys.Up
				Text属性移動座標Ｘ.Focus()
				e.Handled = True
			Case Keys.Down
				Text属性移動座標Ｘ.Focus()
				e.Handled = True
			Case Keys.Left
				Text属性移動Ｙ.Focus()
				e.Handled = True
			Case Keys.Right
				Text属性移動Ｙ.Focus()
				e.Handled = True
		End Select
	End Sub

	Private Sub Text属性移動Ｙ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text属性移動Ｙ.KeyPress, Text属性移動Ｘ.KeyPress, Text属性移動座標Ｙ.KeyPress, Text属性移動座標Ｘ.KeyPress
		' Enter runs MoveByTypedOffset; any other character outside kfb to kfc that is not kfd, kfe or kfs is
		' rejected.
		If e.KeyChar = ControlChars.Cr Then
			e.Handled = True
			Call MoveByTypedOffset()
		ElseIf (e.KeyChar < ma.ml.kfb() Or e.KeyChar > ma.ml.kfc()) AndAlso (e.KeyChar <> ma.ml.kfd() And e.KeyChar <> ma.ml.kfe() And e.KeyChar <> ma.ml.kfs()) Then
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' Tag 0 steps backward and any Tag 1 steps forward; the Tag is compared through late binding.
	''' JikuHyoji 2 walks lines whose column 0 is 1, 3 walks diagonal lines, and anything else walks
	''' lines whose column 0 is 2. Only entries with column 7 equal to 2 count, and column 9 holds
	''' their number.
	''' </summary>
	Private Sub Button軸組次_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button軸組次.Click, Button軸組前.Click
		Dim count, loopCount As Integer
		Select Case sender.Tag
			Case 0
				If ma.mh.JikuHyoji = 2 Then
					If ma.mh.XTori > 1 Then
						' Tries XTori-1, XTori-2 and so on until some entry carries that number.
						' Exit Select skips the wraparound. For example, XTori 5 with entries
						' numbered 2 and 4 lands on 4.
						For loopCount = 1 To ma.mh.XTori - 1
							For count = 1 To ma.mh.SinCount
								If ma.mh.SinData(count, 0) = 1 And ma.mh.SinData(count, 7) = 2 And ma.mh.XTori - loopCount = ma.mh.SinData(count, 9) Then
									ma.mh.XTori = ma.mh.SinData(count, 9)
									Exit Select
								End If
							Next count
						Next loopCount
					End If
					' Nothing was found below, so this wraps to the highest qualifying number. If
					' no entry qualifies, XTori stays 1.
					ma.mh.XTori = 1
					For count = 1 To ma.mh.SinCount
						If ma.mh.SinData(count, 0) = 1 And ma.mh.SinData(count, 7) = 2 Then
							If ma.mh.SinData(count, 9) > ma.mh.XTori Then
								ma.mh.XTori = ma.mh.SinData(count, 9)
							End If
						End If
					Next count
				ElseIf ma.mh.JikuHyoji = 3 Then
					' Diagonal lines are counted 1 to NanameSinCount, with no SinData lookup.
					If ma.mh.NTori > 1 Then
						ma.mh.NTori = ma.mh.NTori - 1
					Else
						ma.mh.NTori = ma.mh.NanameSinCount
					End If
				Else
					If ma.mh.YTori > 1 Then
						For loopCount = 1 To ma.mh.YTori - 1
							For count = 1 To ma.mh.SinCount
								If ma.mh.SinData(count, 0) = 2 And ma.mh.SinData(count, 7) = 2 And ma.mh.YTori - loopCount = ma.mh.SinData(count, 9) Then
									ma.mh.YTori = ma.mh.SinData(count, 9)
									Exit Select
								End If
							Next count
						Next loopCount
					End If
					ma.mh.YTori = 1
					For count = 1 To ma.mh.SinCount
						If ma.mh.SinData(count, 0) = 2 And ma.mh.SinData(count, 7) = 2 Then
							If ma.mh.SinData(count, 9) > ma.mh.YTori Then
								ma.mh.YTori = ma.mh.SinData(count, 9)
							End If
						End If
					Next count
				End If
			Case 1
				If ma.mh.JikuHyoji = 2 Then
					If ma.mh.XTori < ma.mh.XSinCount Then
						' The forward search stops at XSinCount, so numbers above it are never
						' reached here.
						For loopCount = 1 To ma.mh.XSinCount - ma.mh.XTori
							For count = 1 To ma.mh.SinCount
								If ma.mh.SinData(count, 0) = 1 And ma.mh.SinData(count, 7) = 2 And ma.mh.XTori + loopCount = ma.mh.SinData(count, 9) Then
									ma.mh.XTori = ma.mh.SinData(count, 9)
									Exit Select
								End If
							Next count
						Next loopCount
					End If
					' This wraps to the lowest qualifying number; 50 is the starting ceiling and
					' remains if nothing matches.
					ma.mh.XTori = 50
					For count = 1 To ma.mh.SinCount
						If ma.mh.SinData(count, 0) = 1 And ma.mh.SinData(count, 7) = 2 Then
							If ma.mh.SinData(count, 9) < ma.mh.XTori Then
								ma.mh.XTori = ma.mh.SinData(count, 9)
							End If
						End If
					Next count
				ElseIf ma.mh.JikuHyoji = 3 Then
					If ma.mh.NTori < ma.mh.NanameSinCount Then
						ma.mh.NTori = ma.mh.NTori + 1
					Else
						ma.mh.NTori = 1
					End If
				Else
					If ma.mh.YTori < ma.mh.YSinCount Then
						For loopCount = 1 To ma.mh.YSinCount - ma.mh.YTori
							For count = 1 To ma.mh.SinCount
								If ma.mh.SinData(count, 0) = 2 And ma.mh.SinData(count, 7) = 2 And ma.mh.YTori + loopCount = ma.mh.SinData(count, 9) Then
									ma.mh.YTori = ma.mh.SinData(count, 9)
									Exit Select
								End If
							Next count
						Next loopCount
					End If
					ma.mh.YTori = 50
					For count = 1 To ma.mh.SinCount
						If ma.mh.SinData(count, 0) = 2 And ma.mh.SinData(count, 7) = 2 Then
							If ma.mh.SinData(count, 9) < ma.mh.YTori Then
								ma.mh.YTori = ma.mh.SinData(count, 9)
							End If
						End If
					Next count
				End If
			Case Else
				Exit Sub
		End Select

		' Other tags leave by Exit Sub above, so nothing is redrawn.
		Cursor.Current = Cursors.WaitCursor
		' The board is moved back to the origin before DrawJikugumiView redraws it, and the scroll is reset
		' afterwards so the view opens at the top-left.
		ShigutiSubBord.Top = 0 ''大きさ復元
		ShigutiSubBord.Left = 0
		Call DrawJikugumiView()
		Cursor.Current = Cursors.Default
		ShigutiSubBord.Select()
		'コントロールの最初めに表示
		ShigutiMainBord.AutoScrollPosition = New Point(0, 0)
		' Setting AutoScrollPosition shifts child controls, so the sub board is placed at the
		' origin again afterwards.
		ShigutiSubBord.Location = New Point(0, 0)


	End Sub

End Class
