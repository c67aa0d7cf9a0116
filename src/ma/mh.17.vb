Imports KabeChk6
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' Fills YukaBairituHojo1 for the upper storey (CadData(i, 8) = 1) and YukaBairituHojo2 for the
    ''' lower storey (CadData(i, 8) = 2), using rows 1 to 20 of each. The row counts go to
    ''' YukaBaiHojoCount1 and YukaBaiHojoCount2. Each row comes from one type-14 entry whose field
    ''' 14 contains khh.
    ''' </summary>
    Public Sub YukaBairituHojoSantei()
        Dim i, n, YukaCnt As Integer
        Dim TempStr As String = ""
        Dim TempStr1 As String = ""
        Dim Moji As String = ""
        '上段
        For i = 0 To 20
            ' Both arrays are cleared in full before the Kaidate exit. Rows from an earlier run
            ' never survive, and any column a row does not write reads 0. For example, columns 3
            ' to 10 stay 0 when field 12 has no khh. Both arrays must be at least 21 by 31.
            For n = 0 To 30
                YukaBairituHojo1(i, n) = 0
                YukaBairituHojo2(i, n) = 0
            Next
        Next
        YukaBaiHojoCount1 = 0
        YukaBaiHojoCount2 = 0
        ' One counter serves the kind-1 and kind-2 passes of a storey, so kind-2 rows are numbered
        ' after all kind-1 rows.
        YukaCnt = 0
        ' Kind-1 entries (CadData(i, 6) = 1) are taken from the highest section number down to 1,
        ' while kind-2 entries are taken from 1 upward. The row order follows this: with three
        ' sections, kind-1 rows come out as sections 3, 2, 1. With YukaKukakuCount or LineCount at
        ' 0, no rows are filled and the count stays 0.
        For n = YukaKukakuCount To 1 Step -1
            For i = 1 To LineCount
                ' Only the first line matching section n is used, because every path out of this
                ' block ends the inner loop. Later lines for the same section and kind are
                ' ignored.
                If CadData(i, 9) = n And CadData(i, 0) = 14 And CadData(i, 6) = 1 And CadData(i, 8) = 1 Then
                    Moji = CadData(i, 14)
                    ' An entry whose field 14 is empty or equals kfb() takes no row.
                    If Moji = kfb() Or Moji = "" Then
                        Exit For
                    End If
                    If InStr(Moji, khh) > 0 Then
                        YukaCnt = YukaCnt + 1
                        ' Reaching 21 stops this pass at once. The counter is not reset, so the
                        ' kind-2 pass then stops at its first candidate as well.
                        If YukaCnt > 20 Then
                            GoTo EndTag1
                        End If
                        ' Field 14 is split at its first khh into a value and a label. For value
                        ' 1.5 and label A, column 1 gets 1.5 and column 0 gets "A". Everything
                        ' after the first khh goes to column 0, including any further khh.
                        TempStr = CadData(i, 14)
                        ' Val reads only the leading number and gives 0 when that text is not
                        ' numeric, so a missing value becomes 0.
                        YukaBairituHojo1(YukaCnt, 1) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        YukaBairituHojo1(YukaCnt, 0) = Mid(TempStr, InStr(TempStr, khh) + 1)
                        TempStr1 = CadData(i, 12)
                        TempStr = CadData(i, 12)
                        ' When field 12 contains khh, it is cut into nine pieces. The first goes
                        ' as a number into column 2, and the next eight are trimmed into columns 3
                        ' to 10. Each piece is the text before the next khh, so the field must
                        ' hold at least nine khh, and any text after the ninth is dropped.
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo1(YukaCnt, 2) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 3) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 4) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 5) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 6) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 7) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 8) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 9) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 10) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            ' When field 12 has no khh, the whole field is read as one number into
                            ' column 2.
                            YukaBairituHojo1(YukaCnt, 2) = Val(CadData(i, 12))
                        End If
                    End If
                    ' The row is already counted at this point. Stopping on an empty field 15
                    ' keeps the row, with columns 11 to 21 left at 0.
                    Moji = CadData(i, 15)
                    If Moji = kfb() Or Moji = "" Then
                        Exit For
                    End If
                    ' Field 15 is stored value first into column 12 and label into column 11, the
                    ' reverse of field 14's column order. It needs at least two khh, because the
                    ' second one ends the label.
                    If InStr(Moji, khh) > 0 Then
                        TempStr = CadData(i, 15)
                        YukaBairituHojo1(YukaCnt, 12) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                        YukaBairituHojo1(YukaCnt, 11) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr1 = CadData(i, 13)
                        TempStr = CadData(i, 13)
                        ' Field 13 is split like field 12: the number goes into column 13 and the
                        ' next eight trimmed pieces into columns 14 to 21. It needs at least nine
                        ' khh.
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo1(YukaCnt, 13) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 14) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 15) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 16) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 17) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 18) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 19) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 20) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 21) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            ' When field 13 has no khh, the whole field becomes the number in
                            ' column 13.
                            YukaBairituHojo1(YukaCnt, 13) = Val(CadData(i, 13))
                        End If
                    End If
                    Exit For
                End If
            Next
        Next
EndTag1:
        ' Upper storey, kind 2 (CadData(i, 6) = 2). Parsing is the same as the kind-1 pass,
        ' sections are taken in ascending order, and rows are appended after the kind-1 rows.
        For n = 1 To YukaKukakuCount
            For i = 1 To LineCount
                If CadData(i, 9) = n And CadData(i, 0) = 14 And CadData(i, 6) = 2 And CadData(i, 8) = 1 Then
                    Moji = CadData(i, 14)
                    If Moji = kfb() Or Moji = "" Then
                        Exit For
                    End If
                    If InStr(Moji, khh) > 0 Then
                        YukaCnt = YukaCnt + 1
                        If YukaCnt > 20 Then
                            GoTo EndTag2
                        End If
                        TempStr = CadData(i, 14)
                        YukaBairituHojo1(YukaCnt, 1) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        YukaBairituHojo1(YukaCnt, 0) = Mid(TempStr, InStr(TempStr, khh) + 1)
                        TempStr1 = CadData(i, 12)
                        TempStr = CadData(i, 12)
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo1(YukaCnt, 2) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 3) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 4) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 5) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 6) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 7) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 8) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 9) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 10) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            YukaBairituHojo1(YukaCnt, 2) = Val(CadData(i, 12))
                        End If
                    End If
                    Moji = CadData(i, 15)
                    If Moji = kfb() Or Moji = "" Then
                        Exit For
                    End If
                    If InStr(Moji, khh) > 0 Then
                        TempStr = CadData(i, 15)
                        YukaBairituHojo1(YukaCnt, 12) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                        YukaBairituHojo1(YukaCnt, 11) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr1 = CadData(i, 13)
                        TempStr = CadData(i, 13)
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo1(YukaCnt, 13) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 14) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 15) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 16) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 17) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 18) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 19) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 20) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 21) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            YukaBairituHojo1(YukaCnt, 13) = Val(CadData(i, 13))
                        End If
                    End If
                    Exit For
                End If
            Next
        Next
EndTag2:
        ' This is the number of rows filled for the upper storey.
        YukaBaiHojoCount1 = YukaCnt
        '下段
        If Kaidate = 0 Then Exit Sub
        ' The lower storey starts again at row 1, in YukaBairituHojo2.
        YukaCnt = 0
        ' Lower storey, kind 1. The rules match the upper kind-1 pass, with sections taken in
        ' descending order.
        For n = YukaKukakuCount To 1 Step -1
            For i = 1 To LineCount
                If CadData(i, 9) = n And CadData(i, 0) = 14 And CadData(i, 6) = 1 And CadData(i, 8) = 2 Then
                    Moji = CadData(i, 14)
                    If Moji = kfb() Or Moji = "" Then
                        Exit For
                    End If
                    If InStr(Moji, khh) > 0 Then
                        YukaCnt = YukaCnt + 1
                        If YukaCnt > 20 Then
                            GoTo EndTag3
                        End If
                        TempStr = CadData(i, 14)
                        YukaBairituHojo2(YukaCnt, 1) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        YukaBairituHojo2(YukaCnt, 0) = Mid(TempStr, InStr(TempStr, khh) + 1)
                        TempStr1 = CadData(i, 12)
                        TempStr = CadData(i, 12)
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo2(YukaCnt, 2) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 3) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 4) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 5) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 6) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 7) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 8) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 9) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 10) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            YukaBairituHojo2(YukaCnt, 2) = Val(CadData(i, 12))
                        End If
                    End If
                    Moji = CadData(i, 15)
                    If Moji = kfb() Or Moji = "" Then
                        Exit For
                    End If
                    If InStr(Moji, khh) > 0 Then
                        TempStr = CadData(i, 15)
                        YukaBairituHojo2(YukaCnt, 12) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                        YukaBairituHojo2(YukaCnt, 11) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr1 = CadData(i, 13)
                        TempStr = CadData(i, 13)
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo2(YukaCnt, 13) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 14) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 15) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 16) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 17) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 18) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 19) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 20) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 21) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            YukaBairituHojo2(YukaCnt, 13) = Val(CadData(i, 13))
                        End If
                    End If
                    Exit For
                End If
            Next
        Next
EndTag3:
        ' Lower storey, kind 2, with sections taken in ascending order and rows appended after the
        ' lower kind-1 rows.
        For n = 1 To YukaKukakuCount
            For i = 1 To LineCount
                If CadData(i, 9) = n And CadData(i, 0) = 14 And CadData(i, 6) = 2 And CadData(i, 8) = 2 Then
                    Moji = CadData(i, 14)
                    If Moji = kfb() Or Moji = "" Then
                        Exit For
                    End If
                    If InStr(Moji, khh) > 0 Then
                        YukaCnt = YukaCnt + 1
                        If YukaCnt > 20 Then
                            GoTo EndTag4
                        End If
                        TempStr = CadData(i, 14)
                        YukaBairituHojo2(YukaCnt, 1) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        YukaBairituHojo2(YukaCnt, 0) = Mid(TempStr, InStr(TempStr, khh) + 1)
                        TempStr1 = CadData(i, 12)
                        TempStr = CadData(i, 12)
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo2(YukaCnt, 2) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 3) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 4) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 5) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 6) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 7) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 8) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 9) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 10) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            YukaBairituHojo2(YukaCnt, 2) = Val(CadData(i, 12))
                        End If
                    End If
                    Moji = CadData(i, 15)
                    If Moji = kfb() Or Moji = "" Then
                        Exit For
                    End If
                    If InStr(Moji, khh) > 0 Then
                        TempStr = CadData(i, 15)
                        YukaBairituHojo2(YukaCnt, 12) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                        YukaBairituHojo2(YukaCnt, 11) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr1 = CadData(i, 13)
                        TempStr = CadData(i, 13)
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo2(YukaCnt, 13) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 14) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 15) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 16) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 17) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 18) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 19) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 20) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 21) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            YukaBairituHojo2(YukaCnt, 13) = Val(CadData(i, 13))
                        End If
                    End If
                    Exit For
                End If
            Next
        Next
EndTag4:
        ' This is the number of rows filled for the lower storey.
        YukaBaiHojoCount2 = YukaCnt
    End Sub
End Module
End Namespace
