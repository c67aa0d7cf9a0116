' Draws the rows of the mh CAD table that have type 2, 5 or 500 as thick straight lines on the
' given Graphics. Only rows whose column 8 matches bpn are drawn.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Math

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Private Sub 図要素描画05(ByVal G As Graphics)
        '２５　寸法値表示
        Dim p As New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
        Dim cnt As Integer
        Dim Lv(4) As Integer

        ' A LineCount of zero skips everything, and rows are read from index 1.
        If mh.LineCount Then
            For cnt = 1 To mh.LineCount
                If mh.CadData(cnt, 8) = bpn Then
                    If mh.CadData(cnt, 0) = 2 Or mh.CadData(cnt, 0) = 5 Or mh.CadData(cnt, 0) = 500 Then
                        ' With colour printing the line is blue-violet, otherwise black.
                        If Checkカラー印刷.Checked Then
                            p = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                        Else
                            p = New Pen(Brushes.Black)
                        End If
                        p.Width = 20
                        p.DashStyle = DashStyle.Solid
                        For i = 1 To 4
                            ' Val then Int turns stored text into whole coordinates, so "12.7"
                            ' becomes 12 and non-numeric text becomes 0.
                            Lv(i) = Int(Val(mh.CadData(cnt, i)))
                        Next
                        G.DrawLine(p, Lv(1), Lv(2), Lv(3), Lv(4))
                    End If
                End If
            Next

        End If

    End Sub

End Class
