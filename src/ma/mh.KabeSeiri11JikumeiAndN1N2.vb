' Three procedures that work on shared module state. KabeSeiri11 tags arc records in CadData with
' a split-direction code in column 12. JikumeiHenko turns an axis index into a one-character label
' from a character set chosen by the axis direction. N1N2Keisan adds column 10 of two
' KenkokuSetugo rows and stores the result in column 11 of the first row.
Imports KabeChk6
Namespace Global.ma
Partial Module mh

    Public Sub KabeSeiri11()
        '半円を分割して溶接長さのを作成する
        Dim i As Integer

        ' Rows are indexed from 1, so an empty table has nothing to tag.
        If LineCount = 0 Then Exit Sub
        For i = 1 To LineCount
            ' Codes: 1 when the start and end Y are equal, 2 when the start and end X are equal,
            ' otherwise 3 or 4 depending on which span is larger.
            If CadData(i, 0) = 4 Then '線データが円弧の場合
                If CadData(i, 2) = CadData(i, 4) Then '上下分割（始点と終点Ｙ座標が等しい）
                    CadData(i, 12) = 1
                ElseIf CadData(i, 1) = CadData(i, 3) Then '左右分割（始点と終点Ｘ座標が等しい）
                    CadData(i, 12) = 2
                Else '左上分割
                    ' Ties go to code 3; for example, start (0,0) and end (10,3) give an X span of
                    ' 10 and a Y span of 3, which yields code 3.
                    If Math.Abs(CadData(i, 1) - CadData(i, 3)) >= Math.Abs(CadData(i, 2) - CadData(i, 4)) Then '左右分割の場合
                        CadData(i, 12) = 3
                    Else '上下分割の場合
                        CadData(i, 12) = 4
                    End If
                End If
            End If
        Next
        ' If any type 41 row already has a positive code, the second pass is skipped, so existing
        ' type 41 codes are never overwritten.
        For i = 1 To LineCount
            If CadData(i, 0) = 41 And Val(CadData(i, 12)) > 0 Then Exit Sub
        Next
        ' Uses the same rules as the first pass, applied to type 41 rows.
        For i = 1 To LineCount
            If CadData(i, 0) = 41 Then '線データが円弧の場合
                If CadData(i, 2) = CadData(i, 4) Then '上下分割（始点と終点Ｙ座標が等しい）
                    CadData(i, 12) = 1
                ElseIf CadData(i, 1) = CadData(i, 3) Then '左右分割（始点と終点Ｘ座標が等しい）
                    CadData(i, 12) = 2
                Else '左上分割
                    If Math.Abs(CadData(i, 1) - CadData(i, 3)) >= Math.Abs(CadData(i, 2) - CadData(i, 4)) Then '左右分割の場合
                        CadData(i, 12) = 3
                    Else '上下分割の場合
                        CadData(i, 12) = 4
                    End If
                End If
            End If
        Next
    End Sub


    Public Sub JikumeiHenko()

        Dim JikumeiHoko10
        Dim JikuMS As String

        '●軸通り名称変換ロジック
        If JikumeiHoko = 1 Then
            JikumeiHoko10 = XJikumei
        ElseIf JikumeiHoko = 2 Then
            JikumeiHoko10 = YJikumei
        Else
            Exit Sub
        End If
        ' Each set has its own length limit (48, 48, 20, 26 or 26); above that limit, the number
        ' itself becomes the name. Types other than 1, 2, 4, 5 and 6 leave the name unchanged.
        If JikumeiHoko10 = 1 Then  '軸通り名称配列の種別
            If JikumeiSuji <= 48 Then
                JikuMS = ml.mvt()
                JikuNameHen = Mid(JikuMS, JikumeiSuji, 1)
            Else
                JikuNameHen = JikumeiSuji
            End If
        ElseIf JikumeiHoko10 = 2 Then '軸通り名称配列の種別
            If JikumeiSuji <= 48 Then
                JikuMS = ml.mvu()
                JikuNameHen = Mid(JikuMS, JikumeiSuji, 1)
            Else
                JikuNameHen = JikumeiSuji
            End If
        ElseIf JikumeiHoko10 = 4 Then '軸通り名称配列の種別
            If JikumeiSuji <= 20 Then
                JikuMS = ml.mvv()
                JikuNameHen = Mid(JikuMS, JikumeiSuji, 1)
            Else
                JikuNameHen = JikumeiSuji
            End If
        ElseIf JikumeiHoko10 = 5 Then '軸通り名称配列の種別
            If JikumeiSuji <= 26 Then
                JikuMS = ml.mvw()
                JikuNameHen = Mid(JikuMS, JikumeiSuji, 1)
            Else
                JikuNameHen = JikumeiSuji
            End If
        ElseIf JikumeiHoko10 = 6 Then '軸通り名称配列の種別
            If JikumeiSuji <= 26 Then
                JikuMS = ml.mvx()
                JikuNameHen = Mid(JikuMS, JikumeiSuji, 1)
            Else
                JikuNameHen = JikumeiSuji
            End If
        End If
    End Sub

    Public Sub N1N2Keisan()
        Dim n31 As Single

        ' A zero in the first row means the second row's value is copied without rounding.
        If Val(KenkokuSetugo1(KeisanNo1, 10)) = 0 Then
            KenkokuSetugo1(KeisanNo1, 11) = KenkokuSetugo2(KeisanNo2, 10)
        Else
            ' Each value is truncated to two decimals after a 0.001 nudge away from zero, so
            ' floating-point error does not drop a digit; for example, 0.3499999 becomes 35.00099
            ' after scaling and nudging, which truncates to 35, giving 0.35.
            If Val(KenkokuSetugo1(KeisanNo1, 10)) > 0 Then
                If Val(KenkokuSetugo2(KeisanNo2, 10)) > 0 Then
                    n31 = Fix(KenkokuSetugo1(KeisanNo1, 10) * 100 + 0.001) / 100 + Fix(KenkokuSetugo2(KeisanNo2, 10) * 100 + 0.001) / 100
                Else
                    n31 = Fix(KenkokuSetugo1(KeisanNo1, 10) * 100 + 0.001) / 100 + Fix(KenkokuSetugo2(KeisanNo2, 10) * 100 - 0.001) / 100
                End If
            ElseIf Val(KenkokuSetugo1(KeisanNo1, 10)) < 0 Then
                If Val(KenkokuSetugo2(KeisanNo2, 10)) > 0 Then
                    n31 = Fix(KenkokuSetugo1(KeisanNo1, 10) * 100 - 0.001) / 100 + Fix(KenkokuSetugo2(KeisanNo2, 10) * 100 + 0.001) / 100
                Else
                    n31 = Fix(KenkokuSetugo1(KeisanNo1, 10) * 100 - 0.001) / 100 + Fix(KenkokuSetugo2(KeisanNo2, 10) * 100 - 0.001) / 100
                End If
            End If
            ' Sums that fall within 0.01 below -0.15, -0.6, 1.05 or 4.2 are snapped up to that
            ' value; for example, 1.045 becomes 1.05.
            If n31 > -0.16 And n31 <= -0.15 Then
                KenkokuSetugo1(KeisanNo1, 11) = -0.15
            ElseIf n31 > -0.61 And n31 <= -0.6 Then
                KenkokuSetugo1(KeisanNo1, 11) = -0.6
            ElseIf n31 > 1.04 And n31 <= 1.05 Then
                KenkokuSetugo1(KeisanNo1, 11) = 1.05
            ElseIf n31 > 4.19 And n31 <= 4.2 Then
                KenkokuSetugo1(KeisanNo1, 11) = 4.2
            Else
                KenkokuSetugo1(KeisanNo1, 11) = n31
            End If
        End If
    End Sub


End Module
End Namespace
