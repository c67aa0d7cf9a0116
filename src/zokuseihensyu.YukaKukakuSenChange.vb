' Lets the user move the lines of a floor zone and shows figures about that zone. HekiKukakuSen代入
' copies up to four matching zone lines of the current floor from CadData into hekisenZahyo.
' CalcKukakuRinkaku turns them into an outline in rinkaku0, rinkaku1 and rinkaku2. 床区画情報表示 counts
' type 12 lines inside that outline to fill the labels. Button床区画線変更 shifts the zone lines from a
' chosen side, recomputes the area, writes the lines back into CadData and closes the form. The
' shared arrays are filled in that order, so each step reads what the one before it left.
Imports KabeChk6.ma.ml
Imports KabeChk6.ma.mh

Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index 0 holds the lowest and index 1 the highest X (rinkaku1) or Y (rinkaku2) of the
    ''' collected line ends, both filled by CalcKukakuRinkaku.
    ''' </summary>
    Dim rinkaku1(), rinkaku2() As Object
    ''' <summary>
    ''' Set to True only when Button床区画線変更 writes a change into CadData.
    ''' </summary>
    Dim kensakukekka As Boolean
    Dim rinkaku0() As Object
    ''' <summary>
    ''' Ranked pick of column 9 among the lines counted in 床区画情報表示. 0 or 3 gives way to 1, 2, 4 or
    ''' 5; 1 or 4 gives way to 2 or 5; 2 gives way to 5; 5 is never replaced.
    ''' </summary>
    Dim saitaisyoyukasitu As Integer
    Dim yukasityo As Integer
    ''' <summary>
    ''' yukasityb is set to the per-line burden area before HiutiSanteiSub runs. yukasityo and
    ''' yukasitya are shown in Label仕様番号 and Label床倍率 as they stand after that call.
    ''' </summary>
    Dim yukasitya As Single
    Dim yukasityb As Single


    ''' <summary>
    ''' Both buttons are reset to the control color first, so only the one whose Tag is 1 or 2 keeps
    ''' the highlight.
    ''' </summary>
    Private Sub Radio壁線方向基点_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio壁線方向基点2.CheckedChanged, Radio壁線方向基点1.CheckedChanged

        Radio壁線方向基点1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁線方向基点2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        If sender.Tag = 1 Then Radio壁線方向基点1.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
        If sender.Tag = 2 Then Radio壁線方向基点2.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)

    End Sub

    Private Sub Button床区画線変更_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button床区画線変更.Click


        Dim a As Integer
        Dim Area As Object


        ' Direction 1 moves the lines along X (columns 1 and 3), and direction 2 moves them along
        ' Y (columns 2 and 4).
        If YukaKukakuHoko = 1 Then

            If Radio壁線方向基点1.Checked = True Then
                If MessageBox.Show(ml.Message1, ml.MessageTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then Exit Sub

                For a = 1 To 4
                    ' Ends already on the low side rinkaku0(1) stay put, and every other end moves
                    ' to that side plus the typed distance. With rinkaku0(1)=0 and 910 typed, an
                    ' end at 1820 becomes 910. Val gives 0 for text that is not a number, which
                    ' puts the end on the side itself.
                    If rinkaku0(1) <> hekisenZahyo(a, 1) Then hekisenZahyo(a, 1) = rinkaku0(1) + Val(Text壁線方向距離変更.Text)
                    If rinkaku0(1) <> hekisenZahyo(a, 3) Then hekisenZahyo(a, 3) = rinkaku0(1) + Val(Text壁線方向距離変更.Text)
                Next

            ElseIf Radio壁線方向基点2.Checked = True Then
                If MessageBox.Show(ml.Message2, ml.MessageTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then Exit Sub

                For a = 1 To 4
                    ' From the high side the distance is subtracted. With rinkaku0(2)=3640 and 910
                    ' typed, the moved ends land at 2730.
                    If rinkaku0(2) <> hekisenZahyo(a, 1) Then hekisenZahyo(a, 1) = rinkaku0(2) - Val(Text壁線方向距離変更.Text)
                    If rinkaku0(2) <> hekisenZahyo(a, 3) Then hekisenZahyo(a, 3) = rinkaku0(2) - Val(Text壁線方向距離変更.Text)
                Next

            End If

        ElseIf YukaKukakuHoko = 2 Then

            If Radio壁線方向基点1.Checked = True Then
                If MessageBox.Show(ml.Message5, ml.MessageTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then Exit Sub

                For a = 1 To 4
                    ' In direction 2 the base points are swapped: base point 1 measures down from
                    ' the high Y side, and base point 2 measures up from the low side.
                    If rinkaku0(2) <> hekisenZahyo(a, 2) Then hekisenZahyo(a, 2) = rinkaku0(2) - Val(Text壁線方向距離変更.Text)
                    If rinkaku0(2) <> hekisenZahyo(a, 4) Then hekisenZahyo(a, 4) = rinkaku0(2) - Val(Text壁線方向距離変更.Text)
                Next

            ElseIf Radio壁線方向基点2.Checked = True Then
                If MessageBox.Show(ml.Message6, ml.MessageTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then Exit Sub

                For a = 1 To 4
                    If rinkaku0(1) <> hekisenZahyo(a, 2) Then hekisenZahyo(a, 2) = rinkaku0(1) + Val(Text壁線方向距離変更.Text)
                    If rinkaku0(1) <> hekisenZahyo(a, 4) Then hekisenZahyo(a, 4) = rinkaku0(1) + Val(Text壁線方向距離変更.Text)
                Next

            End If

        End If

        ' Shoelace sum over the start points (columns 1 and 2) of the four lines, taken in stored
        ' order, with the next line closing the polygon. It is a true area only if those points
        ' follow one another around the zone.
        Area = 0
        For a = 1 To 3
            Area = Area + (hekisenZahyo(a + 1, 1) + hekisenZahyo(a, 1)) * (hekisenZahyo(a + 1, 2) - hekisenZahyo(a, 2)) / 1000000
        Next
        Area = Area + (hekisenZahyo(1, 1) + hekisenZahyo(4, 1)) * (hekisenZahyo(1, 2) - hekisenZahyo(4, 2)) / 1000000

        ' Rectangle (0,0),(1820,0),(1820,910),(0,910): the sum is 3.3124, and 3.3124*100/2 =
        ' 165.62, so Fix gives 165 and the area is 1.65. Truncation, not rounding, to two
        ' decimals.
        Area = Fix(Math.Abs(Area) * 100 / 2) / 100

        ' Column 0 of hekisenZahyo holds the CadData row, so each moved line is written back in
        ' place. Each line gets the same area in column 10, and columns 11 to 15 are cleared.
        For a = 1 To 4
            CadData(hekisenZahyo(a, 0), 1) = hekisenZahyo(a, 1)
            CadData(hekisenZahyo(a, 0), 2) = hekisenZahyo(a, 2)
            CadData(hekisenZahyo(a, 0), 3) = hekisenZahyo(a, 3)
            CadData(hekisenZahyo(a, 0), 4) = hekisenZahyo(a, 4)
            CadData(hekisenZahyo(a, 0), 10) = Area
            CadData(hekisenZahyo(a, 0), 11) = 0
            CadData(hekisenZahyo(a, 0), 12) = 0
            CadData(hekisenZahyo(a, 0), 13) = 0
            CadData(hekisenZahyo(a, 0), 14) = 0
            CadData(hekisenZahyo(a, 0), 15) = 0
        Next

        ' Marks the edit as done and zeroes the two SutiNyurokuData slots before the form closes.
        kensakukekka = True : SutiNyurokuData(21) = 0 : SutiNyurokuData(22) = 0


        Me.Close()

    End Sub



    ''' <summary>
    ''' Matches type 14 lines on floor Kaisu whose column 6 equals the direction, whose column 7 is
    ''' 5 and whose column 9 is a zone number from 1 to YukaKukakuCount. Matches from all zones
    ''' accumulate. HekisenNO counts every match, but only the first four are stored, so it can
    ''' exceed 4.
    ''' </summary>
    Private Sub HekiKukakuSen代入()

        Dim x As Integer
        Dim y As Integer
        Dim i As Integer

        ' Errors jump to the handler, which reports Erl, the numbered label reached last.
        On Error GoTo HekiKukakuSen代入_Err

        ' Reset so that a second call starts filling hekisenZahyo from row 1 again.
        HekisenNO = 0
100:    If (LineCount > 0) And (YukaKukakuCount > 0) Then
            For x = 1 To YukaKukakuCount
102:            y = 0
104:            For i = 1 To LineCount
106:                If (YukaKukakuHoko = 1) And (CadData(i, 9) = x) And (CadData(i, 8) = Kaisu) And (CadData(i, 0) = 14) And (CadData(i, 6) = 1) Then
108:                    If (CadData(i, 7) = 5) Then
110:                        HekisenNO = HekisenNO + 1
112:                        If HekisenNO < 5 Then
114:                            hekisenZahyo(HekisenNO, 0) = i
116:                            hekisenZahyo(HekisenNO, 1) = CadData(i, 1)
118:                            hekisenZahyo(HekisenNO, 2) = CadData(i, 2)
120:                            hekisenZahyo(HekisenNO, 3) = CadData(i, 3)
122:                            hekisenZahyo(HekisenNO, 4) = CadData(i, 4)
124:                            hekisenZahyo(HekisenNO, 5) = CadData(i, 5)
126:                            hekisenZahyo(HekisenNO, 6) = CadData(i, 6)
                            End If
                        End If

                    ElseIf (YukaKukakuHoko = 2) And (CadData(i, 9) = x) And (CadData(i, 8) = Kaisu) And (CadData(i, 0) = 14) And (CadData(i, 6) = 2) Then
130:                    If (CadData(i, 7) = 5) Then
132:                        HekisenNO = HekisenNO + 1
134:                        If HekisenNO < 5 Then
136:                            hekisenZahyo(HekisenNO, 0) = i
138:                            hekisenZahyo(HekisenNO, 1) = CadData(i, 1)
140:                            hekisenZahyo(HekisenNO, 2) = CadData(i, 2)
142:                            hekisenZahyo(HekisenNO, 3) = CadData(i, 3)
144:                            hekisenZahyo(HekisenNO, 4) = CadData(i, 4)
146:                            hekisenZahyo(HekisenNO, 5) = CadData(i, 5)
148:                            hekisenZahyo(HekisenNO, 6) = CadData(i, 6)
                            End If
                        End If
                    End If
                Next i
            Next x

        End If

152:    Exit Sub

HekiKukakuSen代入_Err:
154:    MsgBox(("Err.Number=" & (Err.Number & ("  " & (Err.Description & ("  HekiKukakuSen代入  " & Str(Erl)))))))
        Exit Sub

End Sub

    ''' <summary>
    ''' Clears the labels and then fills them for the current direction. When no line is counted,
    ''' the burden, spec and ratio labels stay empty.
    ''' </summary>
    Private Sub 床区画情報表示()

        Dim Honsu As Integer
        Dim i As Integer
        Dim ZahyoMax As Single
        Dim ZahyoMin As Single

        ZahyoMin = 0
        ZahyoMax = 0

        Label区画面積.Text = ""
        Label仕様番号.Text = ""
        Label本数.Text = ""
        Label負担面積.Text = ""
        Label床倍率.Text = ""

        ' Direction 1 uses the Y span in rinkaku2. A type 12 line on this floor counts only if
        ' both its Y ends lie inside that span, bounds included.
        If YukaKukakuHoko = 1 Then

            If rinkaku2(0) < rinkaku2(1) Then
                ZahyoMin = rinkaku2(0)
                ZahyoMax = rinkaku2(1)
            Else
                ZahyoMin = rinkaku2(1)
                ZahyoMax = rinkaku2(0)
            End If

            Honsu = 0
            For i = 1 To LineCount
                If (CadData(i, 0) = 12) And (CadData(i, 8) = Kaisu) Then
                    If (ZahyoMin <= CadData(i, 2)) And (ZahyoMin <= CadData(i, 4)) And (ZahyoMax >= CadData(i, 2)) And (ZahyoMax >= CadData(i, 4)) Then
                        Honsu = Honsu + 1
                        If Honsu = 1 Then
                            saitaisyoyukasitu = CadData(i, 9)
                        ElseIf (saitaisyoyukasitu = 0) Or (saitaisyoyukasitu = 3) Then
                            If (CadData(i, 9) = 1) Or (CadData(i, 9) = 2) Or (CadData(i, 9) = 4) Or (CadData(i, 9) = 5) Then saitaisyoyukasitu = CadData(i, 9)
                        ElseIf (saitaisyoyukasitu = 1) Or (saitaisyoyukasitu = 4) Then
                            If (CadData(i, 9) = 2) Or (CadData(i, 9) = 5) Then saitaisyoyukasitu = CadData(i, 9)
                        ElseIf saitaisyoyukasitu = 2 Then
                            If CadData(i, 9) = 5 Then saitaisyoyukasitu = CadData(i, 9)
                        End If
                    End If
                End If
            Next i

            Label区画面積.Text = Text区画面積.Text
            Label本数.Text = CStr(Honsu)
            If Honsu > 0 Then
                If HiutiMensekiChk = 1 Then
                    ' Area per line to one decimal: mode 1 truncates, mode 2 adds 0.51 and mode 3
                    ' adds 0.91 before Fix. With an area of 10 and 3 lines, 33.33 gives 3.3, 33.84
                    ' gives 3.3 and 34.24 gives 3.4.
                    Label負担面積.Text = Format(Fix(Val(CadData(WWorkLine, 10)) * 10 / Honsu) / 10, ml.җ())
                ElseIf HiutiMensekiChk = 2 Then
                    Label負担面積.Text = Format(Fix(Val(CadData(WWorkLine, 10)) * 10 / Honsu + 0.51) / 10, ml.җ())
                Else
                    Label負担面積.Text = Format(Fix(Val(CadData(WWorkLine, 10)) * 10 / Honsu + 0.91) / 10, ml.җ())
                End If
                ' Read back from the formatted label, so yukasityb carries the same rounding the
                ' user sees.
                yukasityb = CSng(Val(Label負担面積.Text))
                HiutiSanteiSub()
                Label仕様番号.Text = CStr(yukasityo)
                Label床倍率.Text = Format(yukasitya, ml.kfa())
            Else
                Label負担面積.Text = ""
                Label仕様番号.Text = ""
                Label床倍率.Text = ""
            End If

        ElseIf YukaKukakuHoko = 2 Then

            ' Direction 2 uses the X span in rinkaku1 and tests columns 1 and 3 instead.
            If rinkaku1(0) < rinkaku1(1) Then
                ZahyoMin = rinkaku1(0)
                ZahyoMax = rinkaku1(1)
            Else
                ZahyoMin = rinkaku1(1)
                ZahyoMax = rinkaku1(0)
            End If

            Honsu = 0
            For i = 1 To LineCount
                If (CadData(i, 0) = 12) And (CadData(i, 8) = Kaisu) Then
                    If (ZahyoMin <= CadData(i, 1)) And (ZahyoMin <= CadData(i, 3)) And (ZahyoMax >= CadData(i, 1)) And (ZahyoMax >= CadData(i, 3)) Then
                        Honsu = Honsu + 1
                        If Honsu = 1 Then
                            saitaisyoyukasitu = CadData(i, 9)
                        ElseIf (saitaisyoyukasitu = 0) Or (saitaisyoyukasitu = 3) Then
                            If (CadData(i, 9) = 1) Or (CadData(i, 9) = 2) Or (CadData(i, 9) = 4) Or (CadData(i, 9) = 5) Then saitaisyoyukasitu = CadData(i, 9)
                        ElseIf (saitaisyoyukasitu = 1) Or (saitaisyoyukasitu = 4) Then
                            If (CadData(i, 9) = 2) Or (CadData(i, 9) = 5) Then saitaisyoyukasitu = CadData(i, 9)
                        ElseIf saitaisyoyukasitu = 2 Then
                            If CadData(i, 9) = 5 Then saitaisyoyukasitu = CadData(i, 9)
                        End If
                    End If
                End If
            Next i

            Label区画面積.Text = Text区画面積.Text
            Label本数.Text = CStr(Honsu)
            If Honsu > 0 Then
                If HiutiMensekiChk = 1 Then
                    Label負担面積.Text = Format(Fix(Val(CadData(WWorkLine, 10)) * 10 / Honsu) / 10, ml.җ())
                ElseIf HiutiMensekiChk = 2 Then
                    Label負担面積.Text = Format(Fix(Val(CadData(WWorkLine, 10)) * 10 / Honsu + 0.51) / 10, ml.җ())
                Else
                    Label負担面積.Text = Format(Fix(Val(CadData(WWorkLine, 10)) * 10 / Honsu + 0.91) / 10, ml.җ())
                End If
                yukasityb = CSng(Val(Label負担面積.Text))
                HiutiSanteiSub()
                Label仕様番号.Text = CStr(yukasityo)
                Label床倍率.Text = Format(yukasitya, ml.kfa())
            Else
                Label負担面積.Text = ""
                Label仕様番号.Text = ""
                Label床倍率.Text = ""
            End If

        End If

    End Sub

    ''' <summary>
    ''' Takes the outline of the zone lines that HekiKukakuSen代入 collected in hekisenZahyo:
    ''' rinkaku1 and rinkaku2 get the lowest and highest X and Y of their ends, and rinkaku0(1) and
    ''' rinkaku0(2) the lowest and highest coordinate across the zones (X for YukaKukakuHoko 1, Y
    ''' for 2), the two sides that Button床区画線変更 measures from.
    ''' </summary>
    Private Sub CalcKukakuRinkaku()
        Dim f As Integer
        Dim n As Integer
        ' ReDim discards earlier values. Index 0 of rinkaku0 is allocated but never set.
        ReDim rinkaku0(2)
        ReDim rinkaku1(1)
        ReDim rinkaku2(1)
        rinkaku0(1) = 0 : rinkaku0(2) = 0
        rinkaku1(0) = 0 : rinkaku1(1) = 0
        rinkaku2(0) = 0 : rinkaku2(1) = 0
        n = HekisenNO
        ' Only four lines are stored, so the extra matches counted by HekisenNO are ignored here.
        If n > 4 Then n = 4
        For f = 1 To n
            ' The first line seeds the extremes. With no lines at all, every bound stays 0.
            If f = 1 Then
                rinkaku1(0) = Math.Min(Val(hekisenZahyo(f, 1)), Val(hekisenZahyo(f, 3)))
                rinkaku1(1) = Math.Max(Val(hekisenZahyo(f, 1)), Val(hekisenZahyo(f, 3)))
                rinkaku2(0) = Math.Min(Val(hekisenZahyo(f, 2)), Val(hekisenZahyo(f, 4)))
                rinkaku2(1) = Math.Max(Val(hekisenZahyo(f, 2)), Val(hekisenZahyo(f, 4)))
            Else
                rinkaku1(0) = Math.Min(rinkaku1(0), Math.Min(Val(hekisenZahyo(f, 1)), Val(hekisenZahyo(f, 3))))
                rinkaku1(1) = Math.Max(rinkaku1(1), Math.Max(Val(hekisenZahyo(f, 1)), Val(hekisenZahyo(f, 3))))
                rinkaku2(0) = Math.Min(rinkaku2(0), Math.Min(Val(hekisenZahyo(f, 2)), Val(hekisenZahyo(f, 4))))
                rinkaku2(1) = Math.Max(rinkaku2(1), Math.Max(Val(hekisenZahyo(f, 2)), Val(hekisenZahyo(f, 4))))
            End If
        Next
        ' For any other direction, rinkaku0(1) and rinkaku0(2) stay 0.
        If YukaKukakuHoko = 1 Then
            rinkaku0(1) = rinkaku1(0) : rinkaku0(2) = rinkaku1(1)
        ElseIf YukaKukakuHoko = 2 Then
            rinkaku0(1) = rinkaku2(0) : rinkaku0(2) = rinkaku2(1)
        End If
    End Sub

End Class
