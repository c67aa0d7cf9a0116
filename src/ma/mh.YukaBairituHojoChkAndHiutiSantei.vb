' Two routines of the mh module: one scans the CAD line records per floor section and shows
' information messages, the other maps an input type number and an area to an output number and a
' multiplier. YukaBairituHojoChk reads the shared CadData table, LineCount and YukaKukakuCount,
' writes only to its own locals, and reports results through message boxes. HiutiSantei works only
' on shared values. Callers set HiutiBangoIN, HiutiMenseki and the YukaBairituChk flag first, then
' read HiutiBangoOUT and HiutiYukaBairitu. Neither routine calls the other here.
Imports KabeChk6
Namespace Global.ma
Partial Module mh

    ''' <summary>
    ''' Flags are indexed by the values in columns 8 and 6 of a matched record, which must lie in 0
    ''' to 2 for the CInt indices to fit the array. Only rows 1 and 2 with columns 1 and 2 lead to
    ''' messages, so row 0 and column 0 are never reported.
    ''' </summary>
    Public Sub YukaBairituHojoChk()

        Dim HozonB As Integer = 0
        Dim HozonL As Integer = 0
        Dim HozonK As Integer = 0

        Dim cadhn2 = ""
        Dim cadhn3 = ""
        Dim cadsk2 = ""
        Dim TATEKARIST(21)

        ' This local array hides any outer member named YukaBairituChk, so this routine never
        ' writes the flag that HiutiSantei tests.
        Dim YukaBairituChk(,)
        ReDim YukaBairituChk(2, 2)
        For HozonB = 0 To 2
            For HozonL = 0 To 2
                YukaBairituChk(HozonB, HozonL) = 0
            Next
        Next
        ' For each section, the inner loop stops at the first record of kind 14 tagged with that
        ' section in column 9, and later matching records are ignored. Every Exit For below leaves
        ' only the record loop, so processing moves on to the next section.
        For HozonL = 1 To YukaKukakuCount
            For HozonB = 1 To LineCount
                If CadData(HozonB, 9) = HozonL And CadData(HozonB, 0) = 14 Then
                    ' Cleared for each matched record so values from the previous section cannot
                    ' leak into the test below.
                    For HozonK = 0 To 21
                        TATEKARIST(HozonK) = 0
                    Next
                    cadsk2 = CadData(HozonB, 14)
                    ' If column 14 is empty, equals ml.kfb(), or lacks the ml.khh() separator, the
                    ' section is skipped without setting a flag.
                    If cadsk2 = ml.kfb() Or cadsk2 = "" Then
                        Exit For
                    End If
                    If InStr(cadsk2, ml.khh()) <= 0 Then
                        Exit For
                    End If
                    cadhn3 = CadData(HozonB, 14)
                    ' Column 14 is split at its first separator: the numeric head goes to slot 1
                    ' and the remaining text to slot 0.
                    TATEKARIST(1) = Val(Left(cadhn3, InStr(cadhn3, ml.khh()) - 1))
                    TATEKARIST(0) = Mid(cadhn3, InStr(cadhn3, ml.khh()) + 1)
                    cadhn2 = CadData(HozonB, 12)
                    cadhn3 = CadData(HozonB, 12)
                    ' Column 12 is cut into slots 2 to 10 one segment at a time, each step
                    ' dropping the text up to and including the next separator. Slot 2 is numeric
                    ' and the rest are trimmed strings. If column 12 has no separator, slot 2
                    ' stays 0 and no flag can be set.
                    If InStr(cadhn2, ml.khh()) > 0 Then
                        TATEKARIST(2) = Val(Left(cadhn3, InStr(cadhn3, ml.khh()) - 1))
                        cadhn3 = Mid(cadhn3, InStr(cadhn3, ml.khh()) + 1)
                        TATEKARIST(3) = Trim(Left(cadhn3, InStr(cadhn3, ml.khh()) - 1)) : cadhn3 = Mid(cadhn3, InStr(cadhn3, ml.khh()) + 1)
                        TATEKARIST(4) = Trim(Left(cadhn3, InStr(cadhn3, ml.khh()) - 1)) : cadhn3 = Mid(cadhn3, InStr(cadhn3, ml.khh()) + 1)
                        TATEKARIST(5) = Trim(Left(cadhn3, InStr(cadhn3, ml.khh()) - 1)) : cadhn3 = Mid(cadhn3, InStr(cadhn3, ml.khh()) + 1)
                        TATEKARIST(6) = Trim(Left(cadhn3, InStr(cadhn3, ml.khh()) - 1)) : cadhn3 = Mid(cadhn3, InStr(cadhn3, ml.khh()) + 1)
                        TATEKARIST(7) = Trim(Left(cadhn3, InStr(cadhn3, ml.khh()) - 1)) : cadhn3 = Mid(cadhn3, InStr(cadhn3, ml.khh()) + 1)
                        TATEKARIST(8) = Trim(Left(cadhn3, InStr(cadhn3, ml.khh()) - 1)) : cadhn3 = Mid(cadhn3, InStr(cadhn3, ml.khh()) + 1)
                        TATEKARIST(9) = Trim(Left(cadhn3, InStr(cadhn3, ml.khh()) - 1)) : cadhn3 = Mid(cadhn3, InStr(cadhn3, ml.khh()) + 1)
                        TATEKARIST(10) = Trim(Left(cadhn3, InStr(cadhn3, ml.khh()) - 1))
                    End If
                    ' A flag is set when the first column-12 segment is positive and the fourth is
                    ' zero. Val of an empty segment is 0, so a blank fourth segment also counts.
                    ' Example: segments 2 and 0 in those places, with column 8 = 1 and column 6 =
                    ' 2, set cell (1,2).
                    If Val(TATEKARIST(2)) > 0 And Val(TATEKARIST(5)) = 0 Then
                        YukaBairituChk(CInt(CadData(HozonB, 8)), CInt(CadData(HozonB, 6))) = 1
                    End If
                    Exit For
                End If
            Next
        Next
        ' Each of rows 1 and 2 yields at most one message: the combined text when both columns are
        ' flagged, otherwise the text for whichever column is flagged. Row 1 is shown before row
        ' 2.
        If YukaBairituChk(1, 1) = 1 And YukaBairituChk(1, 2) = 1 Then
            MessageBox.Show(ml.mvi(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ElseIf YukaBairituChk(1, 1) = 1 Then
            MessageBox.Show(ml.mvj(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ElseIf YukaBairituChk(1, 2) = 1 Then
            MessageBox.Show(ml.mvk(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
        If YukaBairituChk(2, 1) = 1 And YukaBairituChk(2, 2) = 1 Then
            MessageBox.Show(ml.mvl(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ElseIf YukaBairituChk(2, 1) = 1 Then
            MessageBox.Show(ml.mvm(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ElseIf YukaBairituChk(2, 2) = 1 Then
            MessageBox.Show(ml.mvn(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    ''' <summary>
    ''' Types below 3 give 21 to 29 and types 3 and up give 30 to 38, with each area band taking
    ''' three consecutive numbers. Within a band, the first, second and other types get base
    ''' multipliers 0.8, 0.6 and 0.5. These are scaled by 1, 0.6 and 0.3 for the three bands, for
    ''' example 0.6 × 0.3 = 0.18.
    ''' </summary>
    Public Sub HiutiSantei()
        ' When the flag is set, the middle band reaches 3.75 instead of 3.3. Its table has no
        ' numbers 30 to 38, so types 3 and above then get no specification, as areas above 5 do.
        If YukaBairituChk = False Then
            ' In each trio the last branch is a catch-all. Here it takes type 2 and any negative
            ' value; in the 3-and-up group it takes type 5 and anything larger.
            If HiutiBangoIN < 3 Then
                If HiutiMenseki <= 2.5 Then
                    If HiutiBangoIN = 0 Then
                        HiutiBangoOUT = 21
                        HiutiYukaBairitu = 0.8
                    ElseIf HiutiBangoIN = 1 Then
                        HiutiBangoOUT = 22
                        HiutiYukaBairitu = 0.6
                    Else
                        HiutiBangoOUT = 23
                        HiutiYukaBairitu = 0.5
                    End If
                ElseIf HiutiMenseki <= 3.3 Then
                    If HiutiBangoIN = 0 Then
                        HiutiBangoOUT = 24
                        HiutiYukaBairitu = 0.48
                    ElseIf HiutiBangoIN = 1 Then
                        HiutiBangoOUT = 25
                        HiutiYukaBairitu = 0.36
                    Else
                        HiutiBangoOUT = 26
                        HiutiYukaBairitu = 0.3
                    End If
                ElseIf HiutiMenseki <= 5 Then
                    If HiutiBangoIN = 0 Then
                        HiutiBangoOUT = 27
                        HiutiYukaBairitu = 0.24
                    ElseIf HiutiBangoIN = 1 Then
                        HiutiBangoOUT = 28
                        HiutiYukaBairitu = 0.18
                    Else
                        HiutiBangoOUT = 29
                        HiutiYukaBairitu = 0.15
                    End If
                Else
                    ' Areas above 5 give an empty string in place of a number, with a multiplier
                    ' of 0.
                    HiutiBangoOUT = ""
                    HiutiYukaBairitu = 0
                End If
            Else
                If HiutiMenseki <= 2.5 Then
                    If HiutiBangoIN = 3 Then
                        HiutiBangoOUT = 30
                        HiutiYukaBairitu = 0.8
                    ElseIf HiutiBangoIN = 4 Then
                        HiutiBangoOUT = 31
                        HiutiYukaBairitu = 0.6
                    Else
                        HiutiBangoOUT = 32
                        HiutiYukaBairitu = 0.5
                    End If
                ElseIf HiutiMenseki <= 3.3 Then
                    ' Example: type 4 with area 3.0 is above 2.5, so it lands in the 3.3 band and
                    ' gives 34 and 0.36.
                    If HiutiBangoIN = 3 Then
                        HiutiBangoOUT = 33
                        HiutiYukaBairitu = 0.48
                    ElseIf HiutiBangoIN = 4 Then
                        HiutiBangoOUT = 34
                        HiutiYukaBairitu = 0.36
                    Else
                        HiutiBangoOUT = 35
                        HiutiYukaBairitu = 0.3
                    End If
                ElseIf HiutiMenseki <= 5 Then
                    If HiutiBangoIN = 3 Then
                        HiutiBangoOUT = 36
                        HiutiYukaBairitu = 0.24
                    ElseIf HiutiBangoIN = 4 Then
                        HiutiBangoOUT = 37
                        HiutiYukaBairitu = 0.18
                    Else
                        HiutiBangoOUT = 38
                        HiutiYukaBairitu = 0.15
                    End If
                Else
                    HiutiBangoOUT = ""
                    HiutiYukaBairitu = 0
                End If
            End If
        Else
            If HiutiBangoIN < 3 Then
                If HiutiMenseki <= 2.5 Then
                    If HiutiBangoIN = 0 Then
                        HiutiBangoOUT = 21
                        HiutiYukaBairitu = 0.8
                    ElseIf HiutiBangoIN = 1 Then
                        HiutiBangoOUT = 22
                        HiutiYukaBairitu = 0.6
                    Else
                        HiutiBangoOUT = 23
                        HiutiYukaBairitu = 0.5
                    End If
                ElseIf HiutiMenseki <= 3.75 Then
                    If HiutiBangoIN = 0 Then
                        HiutiBangoOUT = 24
                        HiutiYukaBairitu = 0.48
                    ElseIf HiutiBangoIN = 1 Then
                        HiutiBangoOUT = 25
                        HiutiYukaBairitu = 0.36
                    Else
                        HiutiBangoOUT = 26
                        HiutiYukaBairitu = 0.3
                    End If
                ElseIf HiutiMenseki <= 5 Then
                    If HiutiBangoIN = 0 Then
                        HiutiBangoOUT = 27
                        HiutiYukaBairitu = 0.24
                    ElseIf HiutiBangoIN = 1 Then
                        HiutiBangoOUT = 28
                        HiutiYukaBairitu = 0.18
                    Else
                        HiutiBangoOUT = 29
                        HiutiYukaBairitu = 0.15
                    End If
                Else
                    HiutiBangoOUT = ""
                    HiutiYukaBairitu = 0
                End If
            Else
                HiutiBangoOUT = ""
                HiutiYukaBairitu = 0
            End If
        End If

    End Sub

End Module
End Namespace
