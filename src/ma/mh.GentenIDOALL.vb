' Moves stored drawing coordinates by the offset (GentenIDOX, GentenIDOY), adding it in place to
' the shared module arrays. When バックデータ表示ToolStripMenuItem is checked, only the DxfData1 to
' DxfData3 arrays move and the routine returns early. Otherwise CadData, SinData and the other
' data arrays move instead, so one call never shifts both groups. GenTenIDO_AllCHK chooses between
' shifting every record and shifting only the records that belong to the current Kaisu value. The
' loops take the count variables as their upper bounds, so each count must match the rows actually
' filled.
Imports KabeChk6
Namespace Global.ma
Partial Module mh
    Public Sub GentenIDOALL()
        Dim i As Integer, IDOy As Integer
        Dim kai_mozi As String
        ' FLx and FLy are Single, so the text coordinates rebuilt from them in HasiraHutanData
        ' column 6 are rounded to Single precision before they are written back.
        Dim FLx As Single = 0
        Dim FLy As Single = 0

        ' With the background display on, the offset goes only to the DXF arrays, and the Exit Sub
        ' below leaves the CAD arrays where they are.
        If maincad.バックデータ表示ToolStripMenuItem.Checked = True Then
            If GenTenIDO_AllCHK = True Then
                '全体
                If DxfData1count > 0 Then
                    ' DxfData rows are 1-based up to the count. Column 0 is a type code: type 1
                    ' holds two points (columns 1-2 and 3-4), and types 2 and 3 hold one point in
                    ' columns 1-2. Rows with any other code stay unchanged. Example: offset (100,
                    ' -50) turns a type 1 row 10,20,30,40 into 110,-30,130,-10.
                    For i = 1 To DxfData1count
                        If DxfData1(i, 0) = 1 Then
                            DxfData1(i, 1) = DxfData1(i, 1) + GentenIDOX : DxfData1(i, 2) = DxfData1(i, 2) + GentenIDOY
                            DxfData1(i, 3) = DxfData1(i, 3) + GentenIDOX : DxfData1(i, 4) = DxfData1(i, 4) + GentenIDOY
                        ElseIf DxfData1(i, 0) = 2 Then
                            DxfData1(i, 1) = DxfData1(i, 1) + GentenIDOX : DxfData1(i, 2) = DxfData1(i, 2) + GentenIDOY
                        ElseIf DxfData1(i, 0) = 3 Then
                            DxfData1(i, 1) = DxfData1(i, 1) + GentenIDOX : DxfData1(i, 2) = DxfData1(i, 2) + GentenIDOY
                        End If
                    Next i

                End If

                If DxfData2count > 0 Then
                    ' DxfData2 gets the same per-type shift as DxfData1.
                    For i = 1 To DxfData2count
                        If DxfData2(i, 0) = 1 Then
                            DxfData2(i, 1) = DxfData2(i, 1) + GentenIDOX : DxfData2(i, 2) = DxfData2(i, 2) + GentenIDOY
                            DxfData2(i, 3) = DxfData2(i, 3) + GentenIDOX : DxfData2(i, 4) = DxfData2(i, 4) + GentenIDOY
                        ElseIf DxfData2(i, 0) = 2 Then
                            DxfData2(i, 1) = DxfData2(i, 1) + GentenIDOX : DxfData2(i, 2) = DxfData2(i, 2) + GentenIDOY
                        ElseIf DxfData2(i, 0) = 3 Then
                            DxfData2(i, 1) = DxfData2(i, 1) + GentenIDOX : DxfData2(i, 2) = DxfData2(i, 2) + GentenIDOY
                        End If

                    Next i

                End If

                If DxfData3count > 0 Then
                    ' DxfData3 gets the same per-type shift as DxfData1.
                    For i = 1 To DxfData3count
                        If DxfData3(i, 0) = 1 Then
                            DxfData3(i, 1) = DxfData3(i, 1) + GentenIDOX : DxfData3(i, 2) = DxfData3(i, 2) + GentenIDOY
                            DxfData3(i, 3) = DxfData3(i, 3) + GentenIDOX : DxfData3(i, 4) = DxfData3(i, 4) + GentenIDOY
                        ElseIf DxfData3(i, 0) = 2 Then
                            DxfData3(i, 1) = DxfData3(i, 1) + GentenIDOX : DxfData3(i, 2) = DxfData3(i, 2) + GentenIDOY
                        ElseIf DxfData3(i, 0) = 3 Then
                            DxfData3(i, 1) = DxfData3(i, 1) + GentenIDOX : DxfData3(i, 2) = DxfData3(i, 2) + GentenIDOY
                        End If
                    Next i

                End If
            Else
                ' Without the all flag, only the DXF array whose number equals Kaisu moves. A
                ' Kaisu outside 1 to 3 moves none of them.
                If Kaisu = 1 Then
                    If DxfData1count > 0 Then
                        For i = 1 To DxfData1count
                            If DxfData1(i, 0) = 1 Then
                                DxfData1(i, 1) = DxfData1(i, 1) + GentenIDOX : DxfData1(i, 2) = DxfData1(i, 2) + GentenIDOY
                                DxfData1(i, 3) = DxfData1(i, 3) + GentenIDOX : DxfData1(i, 4) = DxfData1(i, 4) + GentenIDOY
                            ElseIf DxfData1(i, 0) = 2 Then
                                DxfData1(i, 1) = DxfData1(i, 1) + GentenIDOX : DxfData1(i, 2) = DxfData1(i, 2) + GentenIDOY
                            ElseIf DxfData1(i, 0) = 3 Then
                                DxfData1(i, 1) = DxfData1(i, 1) + GentenIDOX : DxfData1(i, 2) = DxfData1(i, 2) + GentenIDOY
                            End If

                        Next i

                    End If
                ElseIf Kaisu = 2 Then

                    If DxfData2count > 0 Then
                        For i = 1 To DxfData2count
                            If DxfData2(i, 0) = 1 Then
                                DxfData2(i, 1) = DxfData2(i, 1) + GentenIDOX : DxfData2(i, 2) = DxfData2(i, 2) + GentenIDOY
                                DxfData2(i, 3) = DxfData2(i, 3) + GentenIDOX : DxfData2(i, 4) = DxfData2(i, 4) + GentenIDOY
                            ElseIf DxfData2(i, 0) = 2 Then
                                DxfData2(i, 1) = DxfData2(i, 1) + GentenIDOX : DxfData2(i, 2) = DxfData2(i, 2) + GentenIDOY
                            ElseIf DxfData2(i, 0) = 3 Then
                                DxfData2(i, 1) = DxfData2(i, 1) + GentenIDOX : DxfData2(i, 2) = DxfData2(i, 2) + GentenIDOY
                            End If

                        Next i

                    End If
                ElseIf Kaisu = 3 Then
                    If DxfData3count > 0 Then
                        For i = 1 To DxfData3count
                            If DxfData3(i, 0) = 1 Then
                                DxfData3(i, 1) = DxfData3(i, 1) + GentenIDOX : DxfData3(i, 2) = DxfData3(i, 2) + GentenIDOY
                                DxfData3(i, 3) = DxfData3(i, 3) + GentenIDOX : DxfData3(i, 4) = DxfData3(i, 4) + GentenIDOY
                            ElseIf DxfData3(i, 0) = 2 Then
                                DxfData3(i, 1) = DxfData3(i, 1) + GentenIDOX : DxfData3(i, 2) = DxfData3(i, 2) + GentenIDOY
                            ElseIf DxfData3(i, 0) = 3 Then
                                DxfData3(i, 1) = DxfData3(i, 1) + GentenIDOX : DxfData3(i, 2) = DxfData3(i, 2) + GentenIDOY
                            End If
                        Next i

                    End If
                End If
            End If
            ' Returning here means the arrays below are shifted only while the background display
            ' is off.
            Exit Sub
        End If

        If GenTenIDO_AllCHK = True Then
            '全体
            If LineCount <> 0 Then
                ' CadData rows are 1-based. Columns 1-4 move for every row whatever its code, and
                ' rows with code 500 also carry a third point in columns 12 and 13 that must move
                ' with them.
                For i = 1 To LineCount
                    CadData(i, 1) = CadData(i, 1) + GentenIDOX : CadData(i, 3) = CadData(i, 3) + GentenIDOX
                    CadData(i, 2) = CadData(i, 2) + GentenIDOY : CadData(i, 4) = CadData(i, 4) + GentenIDOY
                    If CadData(i, 0) = 500 Then
                        CadData(i, 12) = CadData(i, 12) + GentenIDOX : CadData(i, 13) = CadData(i, 13) + GentenIDOY
                    End If
                Next i
            End If

            If SinCount <> 0 Then
                For i = 1 To SinCount
                    ' SinData rows move along one axis only: type 1 rows shift their X values in
                    ' columns 1 and 3, and type 2 rows shift their Y values in columns 2 and 4.
                    ' With offset (100, -50), a type 1 row 5,0,5,80 becomes 105,0,105,80. Rows
                    ' with other codes do not move.
                    If SinData(i, 0) = 1 Then
                        SinData(i, 1) = SinData(i, 1) + GentenIDOX : SinData(i, 3) = SinData(i, 3) + GentenIDOX
                    ElseIf SinData(i, 0) = 2 Then
                        SinData(i, 2) = SinData(i, 2) + GentenIDOY : SinData(i, 4) = SinData(i, 4) + GentenIDOY
                    End If

                Next i

            End If

            ' NanameSinData has no type code, so both points in columns 1-4 move in X and in Y.
            If NanameSinCount <> 0 Then
                For i = 1 To NanameSinCount
                    NanameSinData(i, 1) = NanameSinData(i, 1) + GentenIDOX : NanameSinData(i, 3) = NanameSinData(i, 3) + GentenIDOX
                    NanameSinData(i, 2) = NanameSinData(i, 2) + GentenIDOY : NanameSinData(i, 4) = NanameSinData(i, 4) + GentenIDOY
                Next i
            End If

            ' JusokuData rows move their two points in columns 1-4 with no type check.
            If JusokuCount <> 0 Then

                For i = 1 To JusokuCount
                    JusokuData(i, 1) = JusokuData(i, 1) + GentenIDOX : JusokuData(i, 3) = JusokuData(i, 3) + GentenIDOX
                    JusokuData(i, 2) = JusokuData(i, 2) + GentenIDOY : JusokuData(i, 4) = JusokuData(i, 4) + GentenIDOY

                Next i

            End If

            ' In the all mode, a Kaisu of 1 or 2 moves both Hyo3Kekka1 and Hyo3Kekka2, and any
            ' other Kaisu moves neither. Cells (2.., 0) hold SetugoTenX X values and cells (0,
            ' 2..) hold SetugoTenY Y values. Val parses each cell before the offset is added, so a
            ' cell with no leading number becomes the offset itself.
            If Kaisu = 1 Or Kaisu = 2 Then
                For i = 0 To SetugoTenX - 1
                    Hyo3Kekka1(i + 2, 0) = Val(Hyo3Kekka1(i + 2, 0)) + GentenIDOX
                    Hyo3Kekka2(i + 2, 0) = Val(Hyo3Kekka2(i + 2, 0)) + GentenIDOX
                Next

                For IDOy = 0 To SetugoTenY - 1
                    Hyo3Kekka1(0, IDOy + 2) = Val(Hyo3Kekka1(0, IDOy + 2)) + GentenIDOY
                    Hyo3Kekka2(0, IDOy + 2) = Val(Hyo3Kekka2(0, IDOy + 2)) + GentenIDOY
                Next
            End If
            ' These arrays are 0-based, so each loop runs to the count minus 1 and does nothing
            ' when the count is 0. MensekiData and KabetyoData move columns 1-2 and 4-5 and leave
            ' column 3 as it is.
            For i = 0 To MensekiCount - 1
                MensekiData(i, 1) = MensekiData(i, 1) + GentenIDOX : MensekiData(i, 2) = MensekiData(i, 2) + GentenIDOY
                MensekiData(i, 4) = MensekiData(i, 4) + GentenIDOX : MensekiData(i, 5) = MensekiData(i, 5) + GentenIDOY
            Next i


            For i = 0 To KabetyoCount - 1
                KabetyoData(i, 1) = KabetyoData(i, 1) + GentenIDOX : KabetyoData(i, 2) = KabetyoData(i, 2) + GentenIDOY
                KabetyoData(i, 4) = KabetyoData(i, 4) + GentenIDOX : KabetyoData(i, 5) = KabetyoData(i, 5) + GentenIDOY
            Next i


            ' HasiraHutanData moves columns 1-4 and also the point stored as text in column 6.
            For i = 0 To HasiraHutanCount - 1
                HasiraHutanData(i, 1) = HasiraHutanData(i, 1) + GentenIDOX : HasiraHutanData(i, 2) = HasiraHutanData(i, 2) + GentenIDOY
                HasiraHutanData(i, 3) = HasiraHutanData(i, 3) + GentenIDOX : HasiraHutanData(i, 4) = HasiraHutanData(i, 4) + GentenIDOY
                ' Column 6 holds a point as the text "x,y". It is split at the first comma, both
                ' halves are parsed with Val, shifted, and joined again. Example: "12.5,30" with
                ' offset (100, -50) becomes "112.5,-20". The text must contain a comma, because
                ' Left is given a length one less than the comma's position.
                kai_mozi = HasiraHutanData(i, 6)
                FLx = Val(Microsoft.VisualBasic.Left(kai_mozi, InStr(kai_mozi, ",", CompareMethod.Binary) - 1))
                FLy = Val(Microsoft.VisualBasic.Mid(kai_mozi, InStr(kai_mozi, ",", CompareMethod.Binary) + 1))
                FLx = FLx + GentenIDOX : FLy = FLy + GentenIDOY
                HasiraHutanData(i, 6) = CStr(FLx) + "," + CStr(FLy)
            Next i

            ' BunkatuData moves its two points in columns 1-4.
            For i = 0 To BunkatuCount - 1
                BunkatuData(i, 1) = BunkatuData(i, 1) + GentenIDOX : BunkatuData(i, 2) = BunkatuData(i, 2) + GentenIDOY
                BunkatuData(i, 3) = BunkatuData(i, 3) + GentenIDOX : BunkatuData(i, 4) = BunkatuData(i, 4) + GentenIDOY
            Next i


        Else
            ' In the per-Kaisu mode, a CadData row moves only when column 8 equals Kaisu. The
            ' shift itself, including the extra point for code 500, matches the all mode.
            If LineCount <> 0 Then
                For i = 1 To LineCount
                    If CadData(i, 8) = Kaisu Then
                        CadData(i, 1) = CadData(i, 1) + GentenIDOX : CadData(i, 3) = CadData(i, 3) + GentenIDOX
                        CadData(i, 2) = CadData(i, 2) + GentenIDOY : CadData(i, 4) = CadData(i, 4) + GentenIDOY
                        If CadData(i, 0) = 500 Then
                            CadData(i, 12) = CadData(i, 12) + GentenIDOX : CadData(i, 13) = CadData(i, 13) + GentenIDOY
                        End If
                    End If
                Next i
            End If

            ' No per-row Kaisu column is checked for SinData and NanameSinData, so they move as a
            ' whole and only when Kaisu is 1.
            If Kaisu = 1 Then
                If SinCount <> 0 Then
                    For i = 1 To SinCount
                        If SinData(i, 0) = 1 Then
                            SinData(i, 1) = SinData(i, 1) + GentenIDOX : SinData(i, 3) = SinData(i, 3) + GentenIDOX
                        ElseIf SinData(i, 0) = 2 Then
                            SinData(i, 2) = SinData(i, 2) + GentenIDOY : SinData(i, 4) = SinData(i, 4) + GentenIDOY
                        End If

                    Next i

                End If

                If NanameSinCount <> 0 Then
                    For i = 1 To NanameSinCount
                        NanameSinData(i, 1) = NanameSinData(i, 1) + GentenIDOX : NanameSinData(i, 3) = NanameSinData(i, 3) + GentenIDOX
                        NanameSinData(i, 2) = NanameSinData(i, 2) + GentenIDOY : NanameSinData(i, 4) = NanameSinData(i, 4) + GentenIDOY
                    Next i
                End If
            End If


            If JusokuCount <> 0 Then

                For i = 1 To JusokuCount
                    ' JusokuData keeps its Kaisu tag in column 8, like CadData.
                    If JusokuData(i, 8) = Kaisu Then
                        JusokuData(i, 1) = JusokuData(i, 1) + GentenIDOX : JusokuData(i, 3) = JusokuData(i, 3) + GentenIDOX
                        JusokuData(i, 2) = JusokuData(i, 2) + GentenIDOY : JusokuData(i, 4) = JusokuData(i, 4) + GentenIDOY
                    End If
                Next i
            End If

            ' Unlike the all mode, which moves both tables, only the Hyo3Kekka table matching
            ' Kaisu moves here.
            If Kaisu = 1 Then

                For i = 0 To SetugoTenX - 1
                    Hyo3Kekka1(i + 2, 0) = Val(Hyo3Kekka1(i + 2, 0)) + GentenIDOX
                Next
                For IDOy = 0 To SetugoTenY - 1
                    Hyo3Kekka1(0, IDOy + 2) = Val(Hyo3Kekka1(0, IDOy + 2)) + GentenIDOY
                Next
            ElseIf Kaisu = 2 Then
                For i = 0 To SetugoTenX - 1
                    Hyo3Kekka2(i + 2, 0) = Val(Hyo3Kekka2(i + 2, 0)) + GentenIDOX
                Next
                For IDOy = 0 To SetugoTenY - 1
                    Hyo3Kekka2(0, IDOy + 2) = Val(Hyo3Kekka2(0, IDOy + 2)) + GentenIDOY
                Next
            End If


            ' For these 0-based arrays the Kaisu tag is in column 0. The same columns move as in
            ' the all mode.
            For i = 0 To MensekiCount - 1
                If MensekiData(i, 0) = Kaisu Then
                    MensekiData(i, 1) = MensekiData(i, 1) + GentenIDOX : MensekiData(i, 2) = MensekiData(i, 2) + GentenIDOY
                    MensekiData(i, 4) = MensekiData(i, 4) + GentenIDOX : MensekiData(i, 5) = MensekiData(i, 5) + GentenIDOY
                End If
            Next i


            For i = 0 To KabetyoCount - 1
                If KabetyoData(i, 0) = Kaisu Then
                    KabetyoData(i, 1) = KabetyoData(i, 1) + GentenIDOX : KabetyoData(i, 2) = KabetyoData(i, 2) + GentenIDOY
                    KabetyoData(i, 4) = KabetyoData(i, 4) + GentenIDOX : KabetyoData(i, 5) = KabetyoData(i, 5) + GentenIDOY
                End If
            Next i


            For i = 0 To HasiraHutanCount - 1
                If HasiraHutanData(i, 0) = Kaisu Then
                    HasiraHutanData(i, 1) = HasiraHutanData(i, 1) + GentenIDOX : HasiraHutanData(i, 2) = HasiraHutanData(i, 2) + GentenIDOY
                    HasiraHutanData(i, 3) = HasiraHutanData(i, 3) + GentenIDOX : HasiraHutanData(i, 4) = HasiraHutanData(i, 4) + GentenIDOY
                    ' This is the same "x,y" text shift as in the all mode, so the comma
                    ' precondition holds here too.
                    kai_mozi = HasiraHutanData(i, 6)
                    FLx = Val(Microsoft.VisualBasic.Left(kai_mozi, InStr(kai_mozi, ",", CompareMethod.Binary) - 1))
                    FLy = Val(Microsoft.VisualBasic.Mid(kai_mozi, InStr(kai_mozi, ",", CompareMethod.Binary) + 1))
                    FLx = FLx + GentenIDOX : FLy = FLy + GentenIDOY
                    HasiraHutanData(i, 6) = CStr(FLx) + "," + CStr(FLy)
                End If
            Next i

            For i = 0 To BunkatuCount - 1
                ' BunkatuData rows move only when their column 0 tag equals Kaisu.
                If BunkatuData(i, 0) = Kaisu Then
                    BunkatuData(i, 1) = BunkatuData(i, 1) + GentenIDOX : BunkatuData(i, 2) = BunkatuData(i, 2) + GentenIDOY
                    BunkatuData(i, 3) = BunkatuData(i, 3) + GentenIDOX : BunkatuData(i, 4) = BunkatuData(i, 4) + GentenIDOY
                End If
            Next i

        End If
    End Sub

End Module
End Namespace
