' Tests whether the click point (ClickX, ClickY) lies near the segment stored in row ipk of
' ma.mh.JusokuData, whose columns 1 to 4 hold start X, start Y, end X and end Y. The point must
' lie within ma.mh.Gosa of the segment's line and fall between its endpoints, and only then is ipk
' copied to PickedCadRow.
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.Net.Mail


Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '指定座標が直線の内部分に含まれるかの判定
    Private Sub HitTestJusokuLine()
        Dim tolerance As Double
        Dim deltaX As Double
        Dim lengthSquared As Double
        Dim dotProduct As Double
        Dim crossProduct As Double
        Dim deltaY As Double
        Dim allowance As Double
        Dim margin As Double
        Dim startX As Double = 0
        Dim endX As Double
        Dim pointX As Double
        Dim relativeX As Double
        Dim startY As Double = 0
        endX = 0
        Dim endY As Double = 0
        tolerance = 0.000001
        pointX = ClickX
        Dim pointY As Double = ClickY
        allowance = ma.mh.Gosa
        startX = ma.mh.JusokuData(ipk, 1)
        startY = ma.mh.JusokuData(ipk, 2)
        endX = ma.mh.JusokuData(ipk, 3)
        endY = ma.mh.JusokuData(ipk, 4)
        deltaX = endX - startX
        deltaY = endY - startY
        lengthSquared = deltaX ^ 2 + deltaY ^ 2
        relativeX = pointX - startX
        Dim relativeY As Double = pointY - startY
        ' The cross product is the perpendicular distance times the length, and the dot product is
        ' the projection times the length, so no square root is needed.
        crossProduct = deltaX * relativeY - deltaY * relativeX
        dotProduct = deltaX * relativeX + deltaY * relativeY
        ' A positive margin means the distance is below Gosa. For example, segment (0,0)-(10,0),
        ' click (5,0.5) and Gosa 1 give cross 5 and margin 100-25=75, a hit. A zero-length segment
        ' gives margin 0 and never hits.
        margin = allowance ^ 2 * lengthSquared - crossProduct ^ 2
        If margin > tolerance Then
            ' Axis-aligned segments compare coordinates directly in either direction, excluding
            ' the endpoints.
            If startY = endY Then
                If startX <= endX And startX < pointX And endX > pointX Then
                ElseIf startX >= endX And startX > pointX And endX < pointX Then
                Else
                    GoTo SS01
                End If
            ElseIf startX = endX Then
                If startY <= endY And startY < pointY And endY > pointY Then
                ElseIf startY >= endY And startY > pointY And endY < pointY Then
                Else
                    GoTo SS01
                End If
            Else
                ' Diagonal segments need the point's projection strictly inside the segment.
                If dotProduct > 0 And dotProduct < lengthSquared Then
                Else
                    GoTo SS01
                End If
            End If

            ' Only a hit writes PickedCadRow; on a miss it keeps its earlier value.
            PickedCadRow = ipk
        End If

SS01:
        Return
    End Sub
End Class
