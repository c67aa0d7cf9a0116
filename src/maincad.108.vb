Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports Microsoft.Win32
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub tln()
        Call tcr()
    End Sub

    Private Sub tlh()
    End Sub

    ''' <summary>
    ''' Chooses the point-marking routine by PointStyle. Any value outside 1 to 6 matches no case,
    ''' so no points are marked.
    ''' </summary>
    Private Sub tli()
        'パージ線
        Select Case ma.mh.PointStyle
            Case 1
                Call thf()
            Case 2
                Call tid()
            Case 3
                ' tfu snaps Now_X/Now_Y, so the click goes in and comes back through them.
                Now_X = imq : Now_Y = imr
                Call tfu()
                imq = Now_X : imr = Now_Y
            Case 4
                Call tip()
            Case 5
                Call tiq()
            Case 6
                Call tir()
        End Select
    End Sub


End Class
