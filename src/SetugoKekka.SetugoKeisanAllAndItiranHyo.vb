' Runs the full calculation through mh and builds a tally of result values. For each grid cell,
' ItiranHyoSakusei strips leading luy and mao markers from the matching Hyo3Kekka1 and Hyo3Kekka2
' entries and counts matches against the eleven entries in row 0 of KanaITIRAN.
Option Strict Off
Option Explicit On
Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form
    Private Sub SetugoKeisanAll()
        Call mh.SetugoKeisanAll()
    End Sub
    Private Sub ItiranHyoSakusei()
        Dim i, Idx As Integer
        Dim yokoti As String = ""
        Dim tateti As String = ""
        mh.KanaNyurokuChk1 = False
        mh.KanaNyurokuChk2 = False
        ' Only rows 1 and 2 are reset, so row 0 keeps the values being compared.
        For i = 1 To 2
            For Idx = 0 To 10
                mh.KanaITIRAN(i, Idx) = 0
            Next
        Next
        For i = 0 To mh.SetugoTenX - 1
            For Idx = 0 To mh.SetugoTenY - 1
                ' The result tables are offset by 2 in both dimensions, so grid cell (0,0) reads
                ' entry (2,2).
                yokoti = mh.Hyo3Kekka1(i + 2, Idx + 2)
                If Microsoft.VisualBasic.Left(yokoti, 1) = ma.ml.luy Then
                    yokoti = Microsoft.VisualBasic.Mid(yokoti, 2)
                End If
                ' The luy check runs first, so luy followed by mao loses both markers, while mao
                ' followed by luy keeps luy.
                If Microsoft.VisualBasic.Left(yokoti, 1) = ma.ml.mao Then
                    yokoti = Microsoft.VisualBasic.Mid(yokoti, 2)
                    mh.KanaNyurokuChk1 = True
                End If
                tateti = mh.Hyo3Kekka2(i + 2, Idx + 2)
                If Microsoft.VisualBasic.Left(tateti, 1) = ma.ml.luy Then
                    tateti = Microsoft.VisualBasic.Mid(tateti, 2)
                End If
                If Microsoft.VisualBasic.Left(tateti, 1) = ma.ml.mao Then
                    tateti = Microsoft.VisualBasic.Mid(tateti, 2)
                    mh.KanaNyurokuChk2 = True
                End If
                ' A value equal to several row-0 entries is counted once for each.
                For Idx2 As Integer = 0 To 10
                    If yokoti = mh.KanaITIRAN(0, Idx2) Then
                        mh.KanaITIRAN(1, Idx2) += 1
                    End If
                    If tateti = mh.KanaITIRAN(0, Idx2) Then
                        mh.KanaITIRAN(2, Idx2) += 1
                    End If
                Next
            Next Idx
        Next
    End Sub
End Class
