' Computes a cross-section's area and centroid with the shoelace formula from the vertex list
' TakakuX/TakakuY in ma.mh, leaving the results in the three fields for callers to read after
' CalcPolygonAreaCentroid runs.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private PolygonArea As Single
    Private PolygonCentroidX As Single
    Private PolygonCentroidY As Single

    Private Sub CalcPolygonAreaCentroid()
        '---------------------------
        '断面計算
        '---------------------------
        '戻り値 PolygonArea 断面積
        '       PolygonCentroidX 図心位置Ｘ 
        '       PolygonCentroidY 図心位置Ｙ
        '---------------------------

        PolygonArea = 0
        PolygonCentroidX = 0
        PolygonCentroidY = 0

        ' Pairs each vertex with the next, up to TakakuCount; no edge wraps back to the first
        ' vertex, so the outline closes only if its last point repeats the first.
        For ja As Integer = 1 To ma.mh.TakakuCount - 1
            PolygonArea += (ma.mh.TakakuX(ja + 1) + ma.mh.TakakuX(ja)) * (ma.mh.TakakuY(ja + 1) - ma.mh.TakakuY(ja)) / 1000000.0F
            PolygonCentroidX += (ma.mh.TakakuX(ja) * ma.mh.TakakuY(ja + 1) - ma.mh.TakakuY(ja) * ma.mh.TakakuX(ja + 1)) * (ma.mh.TakakuX(ja) + ma.mh.TakakuX(ja + 1))
            PolygonCentroidY += (ma.mh.TakakuX(ja) * ma.mh.TakakuY(ja + 1) - ma.mh.TakakuY(ja) * ma.mh.TakakuX(ja + 1)) * (ma.mh.TakakuY(ja) + ma.mh.TakakuY(ja + 1))
        Next

        ' A zero area skips the division below and reports the centroid as 0,0.
        If PolygonArea = 0.0 Then
            PolygonCentroidX = 0
            PolygonCentroidY = 0
        End If
        If PolygonArea <> 0.0 Then
            PolygonArea = PolygonArea / 2
            ' The area was scaled by 1/1000000, so this cancels and the centroid stays in input
            ' units: square (0,0),(1000,0),(1000,1000),(0,1000),(0,0) gives area 1 and
            ' 3000000000/6000000 = 500.
            PolygonCentroidX = PolygonCentroidX / 6000000.0F
            PolygonCentroidY = PolygonCentroidY / 6000000.0F
            ' Dividing by the signed area cancels the winding direction; Fix truncates toward
            ' zero.
            PolygonCentroidX = Fix(PolygonCentroidX * 10 / PolygonArea) / 10
            PolygonCentroidY = Fix(PolygonCentroidY * 10 / PolygonArea) / 10
            ' Abs is applied only after the centroid has used the signed value.
            PolygonArea = Math.Abs(PolygonArea)
            PolygonArea = Fix(PolygonArea * 10000) / 10000
        End If

    End Sub

End Class
