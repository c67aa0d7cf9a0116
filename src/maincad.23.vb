Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private ijk As Single
    Private ijl As Single
    Private ijm As Single

    Private Sub tfo()
        '---------------------------
        '断面計算
        '---------------------------
        '戻り値 ijk 断面積
        '       ijl 図心位置Ｘ 
        '       ijm 図心位置Ｙ
        '---------------------------

        ijk = 0
        ijl = 0
        ijm = 0

        ' Only consecutive vertices pair up, so the outline closes only if the last vertex repeats
        ' the first.
        For ja As Integer = 1 To ma.mh.TakakuCount - 1
            ijk += (ma.mh.TakakuX(ja + 1) + ma.mh.TakakuX(ja)) * (ma.mh.TakakuY(ja + 1) - ma.mh.TakakuY(ja)) / 1000000.0F
            ijl += (ma.mh.TakakuX(ja) * ma.mh.TakakuY(ja + 1) - ma.mh.TakakuY(ja) * ma.mh.TakakuX(ja + 1)) * (ma.mh.TakakuX(ja) + ma.mh.TakakuX(ja + 1))
            ijm += (ma.mh.TakakuX(ja) * ma.mh.TakakuY(ja + 1) - ma.mh.TakakuY(ja) * ma.mh.TakakuX(ja + 1)) * (ma.mh.TakakuY(ja) + ma.mh.TakakuY(ja + 1))
        Next

        If ijk = 0.0 Then
            ijl = 0
            ijm = 0
        End If
        If ijk <> 0.0 Then
            ijk = ijk / 2
            ijl = ijl / 6000000.0F
            ijm = ijm / 6000000.0F
            ' Divided by the signed area before Math.Abs, so the centroid is right for either
            ' winding direction. Fix truncates toward zero rather than rounding.
            ijl = Fix(ijl * 10 / ijk) / 10
            ijm = Fix(ijm * 10 / ijk) / 10
            ijk = Math.Abs(ijk)
            ijk = Fix(ijk * 10000) / 10000
        End If

    End Sub

End Class
