' Tests whether a point stored on the current floor lies inside the four-corner outline held in
' ijn..iju, and sets mh.YukaJuhukuUMU to True on a hit. For each qualifying row of mh.CadData, a
' long horizontal line is drawn through the row's y value and intersected with each outline edge.
' The first two crossings are kept. If the row's x value lies between them, beyond
' YukaJuhukuMargin, the flag is set and the scan ends. The flag is never cleared here.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
#Region "壁量計算法チェック関連"

    Private Sub tdp()
        Dim yA, yB, yC, kai, kai2, Dd As Double
        Dim yu, yv, yw, yx, yy, yz As Double
        Dim e, f, zz, g, hh, j, h As Double
        Dim ell As Double
        Dim GG As Integer '交点の数
        Dim ghh(1) As Double '交点座標
        Dim gte(1) As Double '交点座標
        Dim xp, xh, xq, xs As Integer
        Dim ijk As Integer

        GG = 0
        yu = 0
        yv = 0
        yw = 0
        yx = 0
        yy = 0
        yz = 0
        yB = 0
        kai = 0
        ' Tolerance on the intersection determinant; below it an edge is treated as parallel to
        ' the scan line.
        Dd = 0.000001

        If ijx = 41 Or ijx = 30 Then Exit Sub
        If ijx = 0 And (mh.WorkStyle = 3 Or (mh.WorkStyle = 35 And mh.SutiNyurokuData(16) = 0 And mh.SutiNyurokuData(17) = 0)) Then Exit Sub

        If ijx = 0 And (mh.WorkStyle = 7 Or mh.WorkStyle = 35 And mh.SutiNyurokuData(16) > 0) Then Exit Sub

        If mh.Kaku4Count + mh.Kaku3Count < 2 Then Exit Sub
        BoardPlanWidth = Int(main_bord.Width / mh.scaleFactor)
        xs = -100000
        xq = 100000
        ' Slot 4 repeats corner 0, so edge xp always runs from corner xp to xp+1 and the outline
        ' is closed; slot 5 receives each intersection.
        ios(0) = ijn
        iot(0) = ijr
        ios(1) = ijo
        iot(1) = ijs
        ios(2) = ijp
        iot(2) = ijt
        ios(3) = ijq
        iot(3) = iju
        ios(4) = ijn
        iot(4) = ijr

        For ijk = 1 To mh.LineCount
            ' Column 1 is used as the tested point's x and column 2 as its y.
            If mh.CadData(ijk, 8) = mh.Kaisu And (mh.CadData(ijk, 0) = 2 Or mh.CadData(ijk, 0) = 21 Or mh.CadData(ijk, 0) = 5 Or mh.CadData(ijk, 0) = 51) Then

                ' With ijx = 0 the scan stops at the kind 2 or 21 row whose column 9 equals
                ' mh.Kaku4Count, so later rows are never tested.
                If ijx = 0 And mh.CadData(ijk, 8) = mh.Kaisu And (mh.CadData(ijk, 0) = 2 Or mh.CadData(ijk, 0) = 21) And mh.CadData(ijk, 9) = mh.Kaku4Count Then Exit For

                If ijx = 42 And mh.CadData(ijk, 8) = mh.Kaisu And (mh.CadData(ijk, 0) = 2 Or mh.CadData(ijk, 0) = 21) And mh.CadData(ijk, 9) = ijy Then GoTo st98
                yu = xs
                yy = mh.CadData(ijk, 2)
                yv = xq
                yz = mh.CadData(ijk, 2)
                zz = yv - yu
                hh = yz - yy
                ' This is the scan line in the form A·x + C·y + ell = 0; being horizontal, A is 0,
                ' C is 200000 and ell is -200000·y.
                yA = -hh
                yC = zz
                ell = yu * yz - yv * yy
                xh = 0
                xp = 0
                Do
                    yw = ios(xp)
                    yx = iot(xp)
                    yB = ios(xp + 1)
                    kai = iot(xp + 1)
                    e = yB - yw
                    j = kai - yx
                    f = -j
                    h = e
                    kai2 = yw * kai - yB * yx
                    ' g is the Cramer determinant of both lines. For example, edge (0,0)-(0,10)
                    ' against y = 5 gives g = 2000000 and crossing (0, 5).
                    g = yA * h - f * yC
                    If Math.Abs(g) < Dd Then GoTo st97
                    ' Fix truncates toward zero to one decimal, e.g. 12.37 becomes 12.3 and -12.37
                    ' becomes -12.3.
                    ios(5) = Fix((yC * kai2 - h * ell) / g * 10) / 10
                    iot(5) = Fix((f * ell - yA * kai2) / g * 10) / 10
                    ' A crossing counts only inside the edge's x and y ranges; a vertical edge is
                    ' checked on y alone.
                    If ios(xp) = ios(xp + 1) Then
                        If iot(xp) <= iot(xp + 1) And iot(xp) <= iot(5) And iot(5) <= iot(xp + 1) Then GoTo rit
                        If iot(xp) > iot(xp + 1) And iot(xp) > iot(5) And iot(5) > iot(xp + 1) Then GoTo rit
                    ElseIf ios(xp) <= ios(xp + 1) And ios(xp) <= ios(5) And ios(5) <= ios(xp + 1) Then
                        If iot(xp) <= iot(xp + 1) And iot(xp) <= iot(5) And iot(5) <= iot(xp + 1) Then GoTo rit
                        If iot(xp) > iot(xp + 1) And iot(xp) > iot(5) And iot(5) > iot(xp + 1) Then GoTo rit
                    ElseIf ios(xp) > ios(xp + 1) And ios(xp) > ios(5) And ios(5) > ios(xp + 1) Then
                        If iot(xp) <= iot(xp + 1) And iot(xp) <= iot(5) And iot(5) <= iot(xp + 1) Then GoTo rit
                        If iot(xp) > iot(xp + 1) And iot(xp) > iot(5) And iot(5) > iot(xp + 1) Then GoTo rit
                    End If
                    GoTo st97
rit:
                    ghh(xh) = ios(5)
                    gte(xh) = iot(5)
                    xh = xh + 1
                    ' Only the first two crossings are judged, and the loop is left here, so ghh
                    ' and gte never overrun.
                    If xh = 2 Then
                        If ghh(0) < ghh(1) Then
                            ' An overlap needs CadData(ijk, 1) strictly between the two crossings,
                            ' with a margin of YukaJuhukuMargin on each side. Otherwise the next stored line is
                            ' tried.
                            If Not (mh.CadData(ijk, 1) > ghh(0) + YukaJuhukuMargin And mh.CadData(ijk, 1) < ghh(1) - YukaJuhukuMargin) Then Exit Do
                            mh.YukaJuhukuUMU = True
                            GoTo fin
                        End If
                        ' Same test for crossings found right to left; equal crossings skip the
                        ' first branch.
                        If mh.CadData(ijk, 1) < ghh(0) - YukaJuhukuMargin And mh.CadData(ijk, 1) > ghh(1) + YukaJuhukuMargin Then
                            mh.YukaJuhukuUMU = True
                            GoTo fin
                        End If
                        ' Leaving the Do moves on to the next row rather than ending the scan.
                        Exit Do
                    End If
st97:
                    xp = xp + 1
                Loop Until xp > 3
st98:
            End If
        Next
fin:

    End Sub

#End Region

End Class
