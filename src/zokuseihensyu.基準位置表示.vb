' Shows where the selected element's reference point sits on the CAD board, and fills this form's
' length and reference-coordinate boxes from the selection's endpoints WWxx1/WWyy1 and
' WWxx2/WWyy2. Each call can first paint a white circle at the reference point still shown in the
' boxes. It then recomputes the boxes from Kijunten and draws a blue circle at the new point. The
' form fields WkLine and WkAry keep the last line or endpoints seen, so the white circle is drawn
' only on a repeat call for the same selection.
Option Strict Off
Option Explicit On
Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Graphics for maincad.main_bord, created anew on each call and left with the board-centred,
    ''' Y-up transform set there.
    ''' </summary>
    Dim g As System.Drawing.Graphics
    Dim gWidth As Integer
    Dim gHeight As Integer
    ''' <summary>
    ''' Last WWorkLine seen for types 1, 9 and 20. It is empty until the first call stores one.
    ''' </summary>
    Dim WkLine As Object
    ''' <summary>
    ''' Last endpoints seen for types 0, 6 and 10, in the order x1, x2, y1, y2 at indexes 1 to 4.
    ''' Index 0 is not used.
    ''' </summary>
    Dim WkAry(4) As Object

    Private Sub 基準位置表示()
        '選択が一点のみでない

        If (SentakuKaku3Count > 0) Or (SentakuTakakuYukaCount > 0) Or (SentakuKaku4Count > 0) And KaitenChk Then
            ' Because And binds tighter than Or, this exits whenever SentakuKaku3Count or
            ' SentakuTakakuYukaCount is positive, but for SentakuKaku4Count only when KaitenChk is
            ' also set.
            Exit Sub
        End If
        Dim a(2) As Integer
        Dim Aperture As New System.Drawing.Pen(ColorTranslator.FromOle(RGB(245, 255, 255)))
        ' Because TranslateTransform comes before ScaleTransform, a model point is scaled first
        ' and then shifted. With width 800, GentenX 0 and scaleFactor 0.1, x = 1000 maps to
        ' 1000*0.1 + 400 = 500 pixels, and Y is flipped.
        g = maincad.main_bord.CreateGraphics
        gWidth = maincad.main_bord.Width
        gHeight = maincad.main_bord.Height

        'ズームする前に座標原点を移動する
        g.TranslateTransform(gWidth / 2 + gWidth * GentenX, gHeight / 2 + gHeight * GentenY)
        'ズームする
        g.ScaleTransform(scaleFactor, -scaleFactor)
        ' Reads the point still shown in the boxes, before the Select below overwrites them. Int
        ' floors the value and Val gives 0 for non-numeric text.
        a(1) = Int(Val(TextＸ座標基準.Text))
        a(2) = Int(Val(TextＹ座標基準.Text))
        Aperture.Width = 50
        ' For these types, a repeat call for the same WWorkLine paints white at the old point only
        ' if the boxes no longer show the midpoint.
        If (WorkSentakuSyile = 1) Or (WorkSentakuSyile = 9) Or (WorkSentakuSyile = 20) Then
            '種別が複線の場合
            If ((WWorkLine <> WkLine)) Then
                'マンセ基準が変わった場合
                WkLine = WWorkLine
            Else
                If (TextＸ座標基準.Text <> Format((WWxx1 + WWxx2) / 2, ml.җ)) Or (TextＹ座標基準.Text <> Format((WWyy1 + WWyy2) / 2, ml.җ)) Then
                    Aperture = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(255, 255, 255)))
                    Aperture.Width = 50
                    ' A circle of diameter 100 model units centred on (a(1), a(2)), drawn with a
                    ' pen 50 wide. Both sizes scale with scaleFactor.
                    g.DrawEllipse(Aperture, a(1) - 50, a(2) - 50, 100, 100)
                End If
            End If
        ElseIf (WorkSentakuSyile = 0) Or (WorkSentakuSyile = 6) Or (WorkSentakuSyile = 10) Then
            '種別が単線の場合

            If (WkAry(1) <> WWxx1) Or (WkAry(2) <> WWxx2) Or (WkAry(3) <> WWyy1) Or (WkAry(4) <> WWyy2) Then
                'マンセ基準が変わった場合
                WkAry(1) = WWxx1
                WkAry(2) = WWxx2
                WkAry(3) = WWyy1
                WkAry(4) = WWyy2
            Else
                ' For the same endpoints as last time, it always paints white at the old point.
                Aperture = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(255, 255, 255)))
                Aperture.Width = 50
                g.DrawEllipse(Aperture, a(1) - 50, a(2) - 50, 100, 100)
            End If

        End If

            ' Every case sets the lengths to the absolute differences. For x from 0 to 100 and y
            ' from 0 to 40, the lengths are 100 and 40, and case 0 gives the midpoint (50, 20).
            ' Values of Kijunten outside 0 to 8 leave all four boxes unchanged.
            Select Case Kijunten

                Case 0
                    TextＸ方向長.Text = Format(Math.Abs(WWxx1 - WWxx2), ml.җ)
                    TextＹ方向長.Text = Format(Math.Abs(WWyy1 - WWyy2), ml.җ)
                    TextＸ座標基準.Text = Format((WWxx1 + WWxx2) / 2, ml.җ)
                    TextＹ座標基準.Text = Format((WWyy1 + WWyy2) / 2, ml.җ)
                Case 1
                    TextＸ方向長.Text = Format(Math.Abs(WWxx1 - WWxx2), ml.җ)
                    TextＹ方向長.Text = Format(Math.Abs(WWyy1 - WWyy2), ml.җ)
                    TextＸ座標基準.Text = Format((WWxx1 + WWxx2) / 2, ml.җ)
                    TextＹ座標基準.Text = Format(WWyy2, ml.җ)
                Case 2
                    TextＸ方向長.Text = Format(Math.Abs(WWxx1 - WWxx2), ml.җ)
                    TextＹ方向長.Text = Format(Math.Abs(WWyy1 - WWyy2), ml.җ)
                    TextＸ座標基準.Text = Format((WWxx1 + WWxx2) / 2, ml.җ)
                    TextＹ座標基準.Text = Format(WWyy1, ml.җ)
                Case 3
                    TextＸ方向長.Text = Format(Math.Abs(WWxx1 - WWxx2), ml.җ)
                    TextＹ方向長.Text = Format(Math.Abs(WWyy1 - WWyy2), ml.җ)
                    TextＸ座標基準.Text = Format(WWxx1, ml.җ)
                    TextＹ座標基準.Text = Format((WWyy1 + WWyy2) / 2, ml.җ)
                Case 4
                    TextＸ方向長.Text = Format(Math.Abs(WWxx1 - WWxx2), ml.җ)
                    TextＹ方向長.Text = Format(Math.Abs(WWyy1 - WWyy2), ml.җ)
                    TextＸ座標基準.Text = Format(WWxx2, ml.җ)
                    TextＹ座標基準.Text = Format((WWyy1 + WWyy2) / 2, ml.җ)
                Case 5
                    TextＸ方向長.Text = Format(Math.Abs(WWxx1 - WWxx2), ml.җ)
                    TextＹ方向長.Text = Format(Math.Abs(WWyy1 - WWyy2), ml.җ)
                    TextＸ座標基準.Text = Format(WWxx2, ml.җ)
                    TextＹ座標基準.Text = Format(WWyy2, ml.җ)
                Case 6
                    TextＸ方向長.Text = Format(Math.Abs(WWxx1 - WWxx2), ml.җ)
                    TextＹ方向長.Text = Format(Math.Abs(WWyy1 - WWyy2), ml.җ)
                    ' For the single-line types, the result is (x2, y2), or (x2, y1) when
                    ' WWorkLine is 0. Otherwise it takes the endpoint with the lower Y value.
                    If ((WorkSentakuSyile = 0) And CadData(WWorkLine, 0) <> 1) Or (WorkSentakuSyile = 6) Or (WorkSentakuSyile = 10) Then
                        If (WWorkLine <> 0) Then
                            TextＸ座標基準.Text = Format(WWxx2, ml.җ)
                            TextＹ座標基準.Text = Format(WWyy2, ml.җ)
                        Else
                            TextＸ座標基準.Text = Format(WWxx2, ml.җ)
                            TextＹ座標基準.Text = Format(WWyy1, ml.җ)
                        End If
                    Else
                        If (WWyy2 > WWyy1) Then
                            TextＸ座標基準.Text = Format(WWxx1, ml.җ)
                            TextＹ座標基準.Text = Format(WWyy1, ml.җ)
                        Else
                            TextＸ座標基準.Text = Format(WWxx2, ml.җ)
                            TextＹ座標基準.Text = Format(WWyy2, ml.җ)
                        End If
                    End If
                Case 7
                    TextＸ方向長.Text = Format(Math.Abs(WWxx1 - WWxx2), ml.җ)
                    TextＹ方向長.Text = Format(Math.Abs(WWyy1 - WWyy2), ml.җ)
                    TextＸ座標基準.Text = Format(WWxx1, ml.җ)
                    TextＹ座標基準.Text = Format(WWyy1, ml.җ)
                Case 8
                    TextＸ方向長.Text = Format(Math.Abs(WWxx1 - WWxx2), ml.җ)
                    TextＹ方向長.Text = Format(Math.Abs(WWyy1 - WWyy2), ml.җ)
                    ' This mirrors case 6. For the single-line types, the result is (x1, y1), or
                    ' (x1, y2) when WWorkLine is 0. Otherwise it takes the endpoint with the
                    ' higher Y value.
                    If ((WorkSentakuSyile = 0) And CadData(WWorkLine, 0) <> 1) Or (WorkSentakuSyile = 6) Or (WorkSentakuSyile = 10) Then
                        If (WWorkLine <> 0) Then
                            TextＸ座標基準.Text = Format(WWxx1, ml.җ)
                            TextＹ座標基準.Text = Format(WWyy1, ml.җ)
                        Else
                            TextＸ座標基準.Text = Format(WWxx1, ml.җ)
                            TextＹ座標基準.Text = Format(WWyy2, ml.җ)
                        End If
                    Else
                        If (WWyy2 > WWyy1) Then
                            TextＸ座標基準.Text = Format(WWxx2, ml.җ)
                            TextＹ座標基準.Text = Format(WWyy2, ml.җ)
                        Else
                            TextＸ座標基準.Text = Format(WWxx1, ml.җ)
                            TextＹ座標基準.Text = Format(WWyy1, ml.җ)
                        End If
                    End If
            End Select
            ' Resets the offset and increment boxes to ml.җ after each recomputation of the
            ' reference point.
            TextＸ座標オフセット.Text = ml.җ
            TextＹ座標オフセット.Text = ml.җ
            TextＸ方向増減.Text = ml.җ
            TextＹ方向増減.Text = ml.җ
            Text斜め軸増減.Text = ml.җ
            Aperture = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
            ' Re-reads the boxes so the blue circle marks the newly chosen point rather than the
            ' old one.
            a(1) = Int(Val(TextＸ座標基準.Text))
            a(2) = Int(Val(TextＹ座標基準.Text))
            Aperture.Width = 50
            ' Only types 0, 6 and 10 get the blue circle, and only while KaitenChk is off. Types
            ' 1, 9 and 20 draw nothing here.
            If (WorkSentakuSyile = 1) Or (WorkSentakuSyile = 9) Then
                '種別が複線の場合
            ElseIf ((WorkSentakuSyile = 0) Or (WorkSentakuSyile = 6) Or (WorkSentakuSyile = 10)) Then
                '種別が単線の場合

                If Not KaitenChk Then
                    g.DrawEllipse(Aperture, a(1) - 50, a(2) - 50, 100, 100)
                End If
            End If


    End Sub
End Class
