' Marks which section numbers are in use and finds where two reference lines cross the drawn
' section outlines, writing all results to shared module arrays and counters. The KaiHyoji flag
' picks which pair of YukaBairituKeisan tables the two numbering routines read: pair 1 when it is
' 0, pair 2 when it is 1, and nothing for any other value. YukaKukakuHaniSantei relies on
' XWidth3/YWidth3 and CadData being filled before it runs. It leaves up to two crossing points per
' reference line in XWidth1/YWidth1 and XWidth2/YWidth2, with the counts in LLL and MMM.
Imports KabeChk6
Imports System.Math
Namespace Global.ma
Partial Module mh

    ''' <summary>
    ''' Row counts for the four YukaBairituKeisan tables. Each loop reads rows 0 to count-1, so a
    ''' count of 0 means that table is not scanned.
    ''' </summary>
    Public YukaBairituCount1X, YukaBairituCount2X, YukaBairituCount1Y, YukaBairituCount2Y As Object

    '***********************************************************************************
    Public Sub HiutiSiyoBangoSantei()
        Dim ix, KukakuNo As Integer
        ' Flags HiutiSiyoBango entries by reading column 7 of each row. Only values above 20
        ' count, and entries are set to 1 but never cleared here.
        If KaiHyoji = 0 Then
            For ix = 0 To YukaBairituCount1X - 1
                If Val(YukaBairituKeisan1X(ix, 7)) > 20 Then
                    ' The stored value is offset by 20, so "23" gives Val 23 and marks entry 3.
                    KukakuNo = (Val(YukaBairituKeisan1X(ix, 7))) - 20
                    HiutiSiyoBango(KukakuNo) = 1
                End If
            Next
            For ix = 0 To YukaBairituCount1Y - 1
                If Val(YukaBairituKeisan1Y(ix, 7)) > 20 Then
                    KukakuNo = (Val(YukaBairituKeisan1Y(ix, 7))) - 20
                    HiutiSiyoBango(KukakuNo) = 1
                End If
            Next
        ElseIf KaiHyoji = 1 Then
            For ix = 0 To YukaBairituCount2X - 1
                If Val(YukaBairituKeisan2X(ix, 7)) > 20 Then
                    KukakuNo = (Val(YukaBairituKeisan2X(ix, 7))) - 20
                    HiutiSiyoBango(KukakuNo) = 1
                End If
            Next
            For ix = 0 To YukaBairituCount2Y - 1
                If Val(YukaBairituKeisan2Y(ix, 7)) > 20 Then
                    KukakuNo = (Val(YukaBairituKeisan2Y(ix, 7))) - 20
                    HiutiSiyoBango(KukakuNo) = 1
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Flags YukaSiyoBango entries from columns 16 and 20 of each row. Both columns are parsed the
    ''' same way, and entries are only ever set to 1.
    ''' </summary>
    Public Sub YukaSiyoBangoSantei()
        Dim ix, KukakuNo As Integer
        Dim YukaNoAns, YukaNoAns2 As String
        YukaNoAns2 = ""
        If KaiHyoji = 0 Then
            For ix = 0 To YukaBairituCount1X - 1
                YukaNoAns = ""
                YukaNoAns2 = ""
                YukaNoAns2 = YukaBairituKeisan1X(ix, 16)
                ' An empty cell or one equal to ml.luz() is skipped. Otherwise only the text
                ' before the first khk() separator is kept; if there is no separator, the whole
                ' cell is used.
                If YukaNoAns2 <> "" And YukaNoAns2 <> ml.luz() Then
                    If InStr(YukaNoAns2, khk()) > 0 Then
                        YukaNoAns = Left(YukaNoAns2, InStr(YukaNoAns2, khk()) - 1)
                    Else
                        YukaNoAns = YukaNoAns2
                    End If
                End If
                ' Val reads only the leading digits, so text such as "12abc" gives 12. Only
                ' numbers 1 to 25 are accepted, and 0 or 26 leaves the flags untouched.
                If YukaNoAns <> "" And Val(YukaNoAns) > 0 And Val(YukaNoAns) < 26 Then
                    KukakuNo = Val(YukaNoAns)
                    YukaSiyoBango(KukakuNo) = 1
                End If

                ' Column 20 is a second slot in the same row and goes through the same parse and
                ' the same 1 to 25 range check.
                YukaNoAns = ""
                YukaNoAns2 = ""
                YukaNoAns2 = YukaBairituKeisan1X(ix, 20)
                If YukaNoAns2 <> "" And YukaNoAns2 <> ml.luz() Then
                    If InStr(YukaNoAns2, khk()) > 0 Then
                        YukaNoAns = Left(YukaNoAns2, InStr(YukaNoAns2, khk()) - 1)
                    Else
                        YukaNoAns = YukaNoAns2
                    End If
                End If
                If YukaNoAns <> "" And Val(YukaNoAns) > 0 And Val(YukaNoAns) < 26 Then
                    KukakuNo = Val(YukaNoAns)
                    YukaSiyoBango(KukakuNo) = 1
                End If
            Next
            For ix = 0 To YukaBairituCount1Y - 1
                YukaNoAns = ""
                YukaNoAns2 = ""
                YukaNoAns2 = YukaBairituKeisan1Y(ix, 16)
                If YukaNoAns2 <> "" And YukaNoAns2 <> ml.luz() Then
                    If InStr(YukaNoAns2, khk()) > 0 Then
                        YukaNoAns = Left(YukaNoAns2, InStr(YukaNoAns2, khk()) - 1)
                    Else
                        YukaNoAns = YukaNoAns2
                    End If
                End If
                If YukaNoAns <> "" And Val(YukaNoAns) > 0 And Val(YukaNoAns) < 26 Then
                    KukakuNo = Val(YukaNoAns)
                    YukaSiyoBango(KukakuNo) = 1
                End If

                YukaNoAns = ""
                YukaNoAns2 = ""
                YukaNoAns2 = YukaBairituKeisan1Y(ix, 20)
                If YukaNoAns2 <> "" And YukaNoAns2 <> ml.luz() Then
                    If InStr(YukaNoAns2, khk()) > 0 Then
                        YukaNoAns = Left(YukaNoAns2, InStr(YukaNoAns2, khk()) - 1)
                    Else
                        YukaNoAns = YukaNoAns2
                    End If
                End If
                If YukaNoAns <> "" And Val(YukaNoAns) > 0 And Val(YukaNoAns) < 26 Then
                    KukakuNo = Val(YukaNoAns)
                    YukaSiyoBango(KukakuNo) = 1
                End If
            Next
        ElseIf KaiHyoji = 1 Then
            ' Same two-column parse as above, applied to the second pair of tables.
            For ix = 0 To YukaBairituCount2X - 1
                YukaNoAns = ""
                YukaNoAns2 = ""
                YukaNoAns2 = YukaBairituKeisan2X(ix, 16)
                If YukaNoAns2 <> "" And YukaNoAns2 <> ml.luz() Then
                    If InStr(YukaNoAns2, khk()) > 0 Then
                        YukaNoAns = Left(YukaNoAns2, InStr(YukaNoAns2, khk()) - 1)
                    Else
                        YukaNoAns = YukaNoAns2
                    End If
                End If
                If YukaNoAns <> "" And Val(YukaNoAns) > 0 And Val(YukaNoAns) < 26 Then
                    KukakuNo = Val(YukaNoAns)
                    YukaSiyoBango(KukakuNo) = 1
                End If

                YukaNoAns = ""
                YukaNoAns2 = ""
                YukaNoAns2 = YukaBairituKeisan2X(ix, 20)
                If YukaNoAns2 <> "" And YukaNoAns2 <> ml.luz() Then
                    If InStr(YukaNoAns2, khk()) > 0 Then
                        YukaNoAns = Left(YukaNoAns2, InStr(YukaNoAns2, khk()) - 1)
                    Else
                        YukaNoAns = YukaNoAns2
                    End If
                End If
                If YukaNoAns <> "" And Val(YukaNoAns) > 0 And Val(YukaNoAns) < 26 Then
                    KukakuNo = Val(YukaNoAns)
                    YukaSiyoBango(KukakuNo) = 1
                End If
            Next
            For ix = 0 To YukaBairituCount2Y - 1
                YukaNoAns = ""
                YukaNoAns2 = ""
                YukaNoAns2 = YukaBairituKeisan2Y(ix, 16)
                If YukaNoAns2 <> "" And YukaNoAns2 <> ml.luz() Then
                    If InStr(YukaNoAns2, khk()) > 0 Then
                        YukaNoAns = Left(YukaNoAns2, InStr(YukaNoAns2, khk()) - 1)
                    Else
                        YukaNoAns = YukaNoAns2
                    End If
                End If
                If YukaNoAns <> "" And Val(YukaNoAns) > 0 And Val(YukaNoAns) < 26 Then
                    KukakuNo = Val(YukaNoAns)
                    YukaSiyoBango(KukakuNo) = 1
                End If

                YukaNoAns = ""
                YukaNoAns2 = ""
                YukaNoAns2 = YukaBairituKeisan2Y(ix, 20)
                If YukaNoAns2 <> "" And YukaNoAns2 <> ml.luz() Then
                    If InStr(YukaNoAns2, khk()) > 0 Then
                        YukaNoAns = Left(YukaNoAns2, InStr(YukaNoAns2, khk()) - 1)
                    Else
                        YukaNoAns = YukaNoAns2
                    End If
                End If
                If YukaNoAns <> "" And Val(YukaNoAns) > 0 And Val(YukaNoAns) < 26 Then
                    KukakuNo = Val(YukaNoAns)
                    YukaSiyoBango(KukakuNo) = 1
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Treats each XWidth3/YWidth3 segment as an infinite line. It intersects that line with every
    ''' type-14 CadData segment on floor SanteiKai for sections 1 to YukaKukakuCount.
    ''' </summary>
    Public Sub YukaKukakuHaniSantei()
        Dim XG1, YG1, XG2, YG2 As Double
        Dim XHani(1) As Object
        Dim XLEN1, YLEN1, XLEN2, YLEN2, Z0, Z1, Z2 As Double
        Dim XOut0, YOut0 As Double
        Dim YHani(1) As Object
        Dim ix, YukaNo, Ai, DaiAi As Integer
        Dim ZHani(1) As Object
        Dim XX1, YY1, XX2, YY2 As Object
        Dim CheckData As Double

        ' Clears the previous results first so that stale points and counts never survive a pass
        ' that finds fewer crossings.
        LLL = 0
        MMM = 0
        DaiAi = 0
        ix = 0
        Do
            XWidth1(ix) = 0
            YWidth1(ix) = 0
            XWidth2(ix) = 0
            YWidth2(ix) = 0
            ix = ix + 1
        Loop While ix <= 3
        ' Tolerance below which the determinant is taken as zero, meaning the two lines are
        ' parallel.
        CheckData = 0.000001
        Ai = 0
        Do
            ' Because the Dim has an initializer, Kazu restarts at 0 on each pass of the Ai loop,
            ' so each reference line gets its own count.
            Dim Kazu As Integer = 0
            Dim XX3, YY3, XxX, YyY As Object
            ' Pass Ai uses points 2*Ai and 2*Ai+1, so pass 0 reads indices 0 and 1 and pass 1
            ' reads indices 2 and 3.
            XX1 = XWidth3(Ai * 2)
            YY1 = YWidth3(Ai * 2)
            XX2 = XWidth3(Ai * 2 + 1)
            YY2 = YWidth3(Ai * 2 + 1)
            XLEN2 = XX2 - XX1
            YLEN2 = YY2 - YY1
            ' Writes the line as XG*x + YG*y + Z = 0, where (XG, YG) = (-dy, dx) and Z = x1*y2 -
            ' x2*y1.
            XG2 = -YLEN2
            YG2 = XLEN2
            Z2 = XX1 * YY2 - XX2 * YY1
            For YukaNo = 1 To YukaKukakuCount
                For ix = 1 To LineCount
                    ' Column 0 is the record type. Columns 8 and 9 tie the segment to the current
                    ' floor and section, and columns 1 to 4 hold its endpoints.
                    If CadData(ix, 0) = 14 And CadData(ix, 8) = SanteiKai And CadData(ix, 9) = YukaNo Then
                        XX3 = CadData(ix, 1)
                        YY3 = CadData(ix, 2)
                        XxX = CadData(ix, 3)
                        YyY = CadData(ix, 4)
                        XLEN1 = XxX - XX3
                        YLEN1 = YyY - YY3
                        XG1 = -YLEN1
                        YG1 = XLEN1
                        Z1 = XX3 * YyY - XxX * YY3
                        ' Determinant of the two line equations; a value near zero means the lines
                        ' are parallel and no point is stored.
                        Z0 = XG2 * YG1 - XG1 * YG2
                        If Abs(Z0) < CheckData Then
                        Else
                            ' Cramer's rule, with Fix truncating toward zero. For example, a
                            ' reference line (0,0)-(10,0) gives XG2=0, YG2=10, Z2=0, and a segment
                            ' (5,-5)-(5,5) gives XG1=-10, YG1=0, Z1=50. That makes Z0=100,
                            ' XOut0=500/100=5 and YOut0=0.
                            XOut0 = Fix((YG2 * Z1 - YG1 * Z2) / Z0)
                            YOut0 = Fix((XG1 * Z2 - XG2 * Z1) / Z0)
                            ' The point must lie strictly between the segment's x ends, so a
                            ' crossing that truncates onto an endpoint is rejected. When both ends
                            ' share the same x, this check is skipped.
                            If CadData(ix, 1) < CadData(ix, 3) Then
                                If CadData(ix, 1) >= XOut0 Or CadData(ix, 3) <= XOut0 Then
                                    GoTo LL1
                                End If
                            ElseIf CadData(ix, 1) > CadData(ix, 3) Then
                                If CadData(ix, 3) >= XOut0 Or CadData(ix, 1) <= XOut0 Then
                                    GoTo LL1
                                End If
                            End If
                            ' Same strict test on y. In the example, -5 < 0 < 5 passes, so (5,0)
                            ' is kept.
                            If CadData(ix, 2) < CadData(ix, 4) Then
                                If CadData(ix, 2) >= YOut0 Or CadData(ix, 4) <= YOut0 Then
                                    GoTo LL2
                                End If
                            ElseIf CadData(ix, 2) > CadData(ix, 4) Then
                                If CadData(ix, 4) >= YOut0 Or CadData(ix, 2) <= YOut0 Then
                                    GoTo LL2
                                End If
                            End If

                            ' Only the first two accepted points per reference line are stored, in
                            ' YukaNo then row order, and later ones are dropped. LLL and MMM
                            ' mirror the count for pass 0 and pass 1.
                            If Ai = 0 Then
                                If Kazu >= 2 Then

                                Else
                                    XWidth1(Kazu) = XOut0
                                    YWidth1(Kazu) = YOut0
                                    Kazu = Kazu + 1
                                    LLL = Kazu
                                End If
                            Else
                                If Kazu >= 2 Then
                                Else
                                    XWidth2(Kazu) = XOut0
                                    YWidth2(Kazu) = YOut0
                                    Kazu = Kazu + 1
                                    MMM = Kazu
                                End If
                            End If

                        End If
                    End If
' Both labels mark the same place, so a failed x or y test just moves on to the next CadData row.
LL1:
LL2:
                Next
            Next
            ' Runs exactly two passes, Ai = 0 and Ai = 1.
            Ai = Ai + 1
        Loop While Ai <= 1

    End Sub

End Module
End Namespace
