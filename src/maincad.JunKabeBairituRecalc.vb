' For every row of CadData from 1 to LineCount whose column 0 is 41, recomputes column 6 through
' JUNKabeBairituKeisan2 and sets column 11 to 0 or 1. Inputs and results pass through properties
' on ma.mh, so each call depends on the values assigned just before it.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub RecalcJunKabeBairitu()
        Dim ci As Integer = 0
        Dim CadCounter As Integer = 1

        ' Starts at row 1, so row 0 is never visited.
        For ci = CadCounter To ma.mh.LineCount
            If ma.mh.CadData(ci, 0) = 41 Then
                ma.mh.Kaiko = Val(ma.mh.CadData(ci, 9))
                ma.mh.MenZai = ma.mh.CadData(ci, 10)
                ma.mh.MMM = CInt(Val(ma.mh.Kaisu))
                ' Reset so the previous row's result is not the starting value.
                ma.mh.KabeBairitu = 0
                ma.mh.JUNKabeBairituKeisan2()
                ma.mh.CadData(ci, 6) = Val(ma.mh.KabeBairitu)
                ' Only values above 1 are checked, so 0 or 1 leaves column 11 at 1.
                If ma.mh.CadData(ci, 9) > 1 Then
                    ' Loads columns 0–4, 8, 12 and 9 into slots 0–7 before the check runs.
                    ma.mh.JunkabeDATAChk(0) = ma.mh.CadData(ci, 0)
                    ma.mh.JunkabeDATAChk(1) = ma.mh.CadData(ci, 1)
                    ma.mh.JunkabeDATAChk(2) = ma.mh.CadData(ci, 2)
                    ma.mh.JunkabeDATAChk(3) = ma.mh.CadData(ci, 3)
                    ma.mh.JunkabeDATAChk(4) = ma.mh.CadData(ci, 4)
                    ma.mh.JunkabeDATAChk(5) = ma.mh.CadData(ci, 8)
                    ma.mh.JunkabeDATAChk(6) = ma.mh.CadData(ci, 12)
                    ma.mh.JunkabeDATAChk(7) = ma.mh.CadData(ci, 9)
                    ma.mh.KaikokabeTairyokuChk()
                    If ma.mh.KaikokabeKeisanChk = False Then
                        ma.mh.CadData(ci, 11) = 0
                    Else
                        ma.mh.CadData(ci, 11) = 1
                    End If
                Else
                    ma.mh.CadData(ci, 11) = 1
                End If
            End If
        Next
    End Sub
End Class
