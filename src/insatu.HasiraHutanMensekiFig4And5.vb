' Draws overlay lines for the rows in mh.BunkatuData whose column 0 equals bpn, reading segment
' endpoints from columns 1 to 4 onto the Graphics passed in. Column 7 picks the routine that draws
' a row: 1 for 柱負担面積図描画4 and 2 for 柱負担面積図描画5. 書式設定4 either clears btw or shuts the application
' down, depending on whether btw contains ml.nsq.
Partial Public Class insatu

    Private Sub 柱負担面積図描画4(ByVal aa As System.Drawing.Graphics)

        Dim vPx(6) As Integer
        Dim i As Integer
        Dim a_Pen As System.Drawing.Pen
        a_Pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)))

        ReDim vPx(6)
        ' A zero count means there is nothing to draw, and the loop then covers rows 0 to
        ' BunkatuCount - 1.
        If mh.BunkatuCount = 0 Then Exit Sub    '記録なし
        For i = 0 To mh.BunkatuCount - 1

            '指定通り芯上の間壁データかチェック
            If Val(mh.BunkatuData(i, 0)) = bpn And Val(mh.BunkatuData(i, 7)) = 1 Then  '間壁データの場合
                '単純線引き
                a_Pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 150, 255)))
                ' Each matching wall row gets one 50-wide line from (col 1, col 2) to (col 3, col
                ' 4), and Int floors any fractional coordinates.
                a_Pen.Width = 50
                vPx(1) = Int(Val(mh.BunkatuData(i, 1)))
                vPx(2) = Int(Val(mh.BunkatuData(i, 2)))
                vPx(3) = Int(Val(mh.BunkatuData(i, 3)))
                vPx(4) = Int(Val(mh.BunkatuData(i, 4)))
                aa.DrawLine(a_Pen, vPx(1), vPx(2), vPx(3), vPx(4))
            End If
        Next i

    End Sub
    Private Sub 柱負担面積図描画5(ByVal aa As System.Drawing.Graphics)

        Dim vPx(6) As Integer
        Dim buf As Object
        Dim buf2 As Object
        Dim i As Integer
        Dim b As Object
        Dim a_Pen As System.Drawing.Pen
        a_Pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)))

        ReDim vPx(6)
        If mh.BunkatuCount = 0 Then Exit Sub    '記録なし
        For i = 0 To mh.BunkatuCount - 1

            '指定通り芯上の柱データかチェック
            If Val(mh.BunkatuData(i, 0)) = bpn And Val(mh.BunkatuData(i, 7)) = 2 Then  '柱データの場合

                '単純線引き（2008.07.11:管柱のときのチェック追加）
                If Val(mh.BunkatuData(i, 8)) = 2 Then '管柱
                    ' A row with 2 in column 8 is skipped when Radio柱負担一部 is checked, and
                    ' otherwise is drawn green instead of blue.
                    If Radio柱負担一部.Checked = True Then Continue For
                    a_Pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 128, 64)))    '色を少し変える
                Else
                    a_Pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)))
                End If

                a_Pen.Width = 30
                If mh.BunkatuData(i, 1) = mh.BunkatuData(i, 3) Then
                    For k As Integer = 1 To 4
                        vPx(k) = Int(Val(mh.BunkatuData(i, k)))
                    Next
                    aa.DrawLine(a_Pen, vPx(1) - 60, vPx(2), vPx(3) - 60, vPx(4))
                    aa.DrawLine(a_Pen, vPx(1) + 60, vPx(2), vPx(3) + 60, vPx(4))
                ElseIf mh.BunkatuData(i, 2) = mh.BunkatuData(i, 4) Then
                    For k As Integer = 1 To 4
                        vPx(k) = Int(Val(mh.BunkatuData(i, k)))
                    Next
                    aa.DrawLine(a_Pen, vPx(1), vPx(2) + 60, vPx(3), vPx(4) + 60)
                    aa.DrawLine(a_Pen, vPx(1), vPx(2) - 60, vPx(3), vPx(4) - 60)
                Else
                    buf2 = Val(mh.BunkatuData(i, 1)) - Val(mh.BunkatuData(i, 3))    '中心線方向長コンポーネント
                    buf = Val(mh.BunkatuData(i, 2)) - Val(mh.BunkatuData(i, 4))  '柱つながり方向長コンポーネント
                    ' b scales the segment's components so the perpendicular offset is 60 long.
                    ' For (0,0)-(300,400), buf2 is -300, buf is -400 and the length is 500, so b
                    ' is 0.12, vPx(5) is -36 and vPx(6) is -48, and the first line starts at
                    ' (-48,36), 60 from (0,0).
                    b = 60 / Math.Sqrt(buf2 ^ 2 + buf ^ 2)
                    For k As Integer = 1 To 4
                        vPx(k) = Int(Val(mh.BunkatuData(i, k)))    '座標を取り出す
                    Next
                    vPx(5) = Int(buf2 * b)
                    vPx(6) = Int(buf * b)
                    aa.DrawLine(a_Pen, vPx(1) + vPx(6), vPx(2) - vPx(5), vPx(3) + vPx(6), vPx(4) - vPx(5))
                    aa.DrawLine(a_Pen, vPx(1) - vPx(6), vPx(2) + vPx(5), vPx(3) - vPx(6), vPx(4) + vPx(5))
                End If

            End If
        Next i

    End Sub

    Private Sub 書式設定4()

        ' Execution continues only when btw contains ml.nsq, in which case btw is emptied;
        ' otherwise the form closes, mh.AP終了Chk is set and the application exits.
        If InStr(btw, ml.nsq) > 0 Then
            btw = ""
        Else
            Me.Close()
            mh.AP終了Chk = True
            Application.Exit()    'システムの終了
        End If

    End Sub

End Class
