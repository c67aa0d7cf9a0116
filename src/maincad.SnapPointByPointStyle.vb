' Routes a click to a snap routine chosen by ma.mh.PointStyle, and also has a small wrapper that
' redraws the view through DrawJikugumiView.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports Microsoft.Win32
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub RefreshJikugumiView()
        Call DrawJikugumiView()
    End Sub

    Private Sub tlh()
    End Sub

    ''' <summary>
    ''' Point styles outside 1 to 6 match no case, so nothing is called here and ClickX and ClickY
    ''' keep their clicked values.
    ''' </summary>
    Private Sub SnapPointByPointStyle()
        'パージ線
        Select Case ma.mh.PointStyle
            Case 1
                Call SnapToNearestEndPoint()
            Case 2
                Call SnapToNearestCrossPoint()
            Case 3
                ' SnapToGridDivision snaps Now_X/Now_Y, so the click goes in and comes back through them.
                Now_X = ClickX : Now_Y = ClickY
                Call SnapToGridDivision()
                ' The copy back must come after the call, or the snapped coordinates would stay
                ' only in Now_X and Now_Y.
                ClickX = Now_X : ClickY = Now_Y
            Case 4
                Call SnapToLineMidpoint()
            Case 5
                Call BeepIfNoLineSelected()
            Case 6
                Call SnapToPerpendicularFoot()
        End Select
    End Sub


End Class
