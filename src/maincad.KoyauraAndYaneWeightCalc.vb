' Turns drawn outlines and typed loads on the main form into attic area, attic weight and roof
' weight figures. The attic-area handler either measures polygons in mh.MensekiData with the
' shoelace formula or uses the stored mh.重小屋裏面積(1). It then picks a result box by whether the
' shape lies inside the bounding box taken from the MaxWidth arrays. The attic-weight handlers
' multiply summed loads by the area box. The roof handler adds roof, attic and panel weights, but
' first refuses to run when an area has no matching weight. The area and weight handlers blank
' results built on their outputs and, with Check未計算 ticked, tint the affected groups light green;
' the roof handler restores the default colour once it produces a positive total.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A matching polygon record for the current storey sends control to pass2, where the area is
    ''' measured. Without one, only the outlines in mh.CadData are checked against the bounding box
    ''' and the stored area is used.
    ''' </summary>
    Private Sub Button小屋裏面積計算2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button小屋裏面積計算2.Click

        Dim iw1 As Integer = 0
        Dim iw2 As Integer = 0
        Dim iw_iss As Integer = 0
        Dim iw_iss2 As Integer = 0
        Dim iw_n As Integer = 0
        Dim iw_count As Integer = 0
        Dim iw_tyouki1 As Integer = 0
        Dim iw_tyouki2 As Integer = 0
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim iw_x1 As Single = 0
        Dim iw_x2 As Single = 0
        Dim iw_y1 As Single = 0
        Dim iw_y2 As Single = 0
        Dim iw_menseki As Double = 0
        Dim iw_sum As Double = 0

        ' iw_iss is the storey code matched against column 0 of MensekiData. For any other Kaidate
        ' it stays 0, both later storey checks fail, and only the clearing at pass8 runs.
        If mh.Kaidate = 1 Then
            iw_iss = 2
        ElseIf mh.Kaidate = 2 Then
            iw_iss = 3
        End If

        ' Orders the limits so iw_x1 <= iw_x2 (and iw_y1 <= iw_y2 below), so every containment
        ' test is a plain range check whichever way round the extents were stored.
        If mh.MaxWidthX1(2) < mh.MaxWidthX2(2) Then
            iw_x1 = mh.MaxWidthX1(2)
            iw_x2 = mh.MaxWidthX2(2)
        Else
            iw_x1 = mh.MaxWidthX2(2)
            iw_x2 = mh.MaxWidthX1(2)
        End If

        If mh.MaxWidthY1(2) < mh.MaxWidthY2(2) Then
            iw_y1 = mh.MaxWidthY1(2)
            iw_y2 = mh.MaxWidthY2(2)
        Else
            iw_y1 = mh.MaxWidthY2(2)
            iw_y2 = mh.MaxWidthY1(2)
        End If

        ' This is only a search: the first record with storey iw_iss, kind 3 and a group number
        ' from 1 to KobetuMensekiCount leaves both loops through GoTo pass2.
        For i = 1 To mh.KobetuMensekiCount

            For j = 0 To mh.MensekiCount - 1
                If mh.MensekiData(j, 0) = iw_iss And mh.MensekiData(j, 7) = 3 And mh.MensekiData(j, 8) = i Then GoTo pass2
            Next j
        Next i

        Dim iw_m As Integer
        ' An Integer used as a condition is true for any non-zero count.
        If mh.Kaku4Count Then
            '外の壁、建物面積が違う

            MessageBox.Show(ml.ock, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            iw_n = 0
            iw_count = 0
            ' Per group, iw_tyouki1 counts lines with code 10, column 8 equal to 1 and column 15
            ' not 1, and iw_tyouki2 counts those with both endpoints inside the box. A group adds
            ' to iw_n at its fourth line and to iw_count at its fourth inside line, so 5 lines
            ' with 4 inside count once in each.
            For iw_m = 1 To mh.Kaku4Count
                iw_tyouki1 = 0
                iw_tyouki2 = 0
                For j = 1 To mh.LineCount
                    If mh.CadData(j, 0) = 10 And mh.CadData(j, 8) = 1 And mh.CadData(j, 9) = iw_m Then
                        If mh.CadData(j, 15) <> 1 Then
                            iw_tyouki1 = iw_tyouki1 + 1
                            If iw_tyouki1 = 4 Then iw_n = iw_n + 1

                            If (iw_x1 <= mh.CadData(j, 1) And mh.CadData(j, 1) <= iw_x2 And iw_x1 <= mh.CadData(j, 3) And mh.CadData(j, 3) <= iw_x2) AndAlso (iw_y1 <= mh.CadData(j, 2) And mh.CadData(j, 2) <= iw_y2 And iw_y1 <= mh.CadData(j, 4) And mh.CadData(j, 4) <= iw_y2) Then
                                iw_tyouki2 = iw_tyouki2 + 1
                                If iw_tyouki2 = 4 Then iw_count = iw_count + 1
                            End If

                        End If
                    End If
                Next j

            Next iw_m

            ' All counted groups inside gives nfs, some inside gives nft, none inside gives nfu.
            ' No counted group with a zero stored area gives nfv; no counted group with a non-zero
            ' stored area shows nothing more.
            If iw_n > 0 And iw_count > 0 And iw_n = iw_count Then
                MessageBox.Show(ml.nfs, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ElseIf iw_n > 0 And iw_count > 0 Then
                MessageBox.Show(ml.nft, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ElseIf iw_n > 0 And iw_count = 0 Then
                MessageBox.Show(ml.nfu, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ElseIf iw_n = 0 AndAlso mh.重小屋裏面積(1) = 0 Then
                MessageBox.Show(ml.nfv, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

        End If 'mh.Kaku4Count

        ' Storey code 3 writes no area box on this path.
        If iw_iss = 3 Then GoTo pass8

        If iw_iss = 2 Then

            ' With no stored area both boxes are blanked. When iw_n equals iw_count, which
            ' includes both being 0 when Kaku4Count is 0, the value goes to Text小屋裏面積11; otherwise
            ' it goes to Text小屋裏面積2.
            If mh.重小屋裏面積(1) = 0 Then

                Text小屋裏面積2.Text = ""
                Text小屋裏面積11.Text = ""

            ElseIf iw_n = iw_count Then

                iw_menseki = mh.重小屋裏面積(1)
                ' Fix(x*100+0.9)/100 rounds up to two decimals unless the excess past the
                ' hundredths is under 0.001. For example, 12.341 gives 1235.0 and so 12.35, while
                ' 12.3405 gives 1234.95 and so 12.34. The same rule is used throughout.
                iw_menseki = Fix(iw_menseki * 100 + 0.9) / 100
                Text小屋裏面積11.Text = Format(iw_menseki, ml.kfa)

            Else

                iw_menseki = mh.重小屋裏面積(1)
                iw_menseki = Fix(iw_menseki * 100 + 0.9) / 100
                Text小屋裏面積2.Text = Format(iw_menseki, ml.kfa) '小屋裏面積


            End If

        End If

' Weights built on the previous area are blanked so no stale figures remain.
pass8:

        Text小屋裏重量2.Text = "" '小屋裏重量
        Text小屋裏地震時重量2.Text = "" '小屋裏重量
        Label屋根重量2.Text = ""
        Text屋根重量2.Text = ""
        Text屋根採用重量2.Text = ""
        Text屋根地震時重量2.Text = ""
        Text小屋裏重量2.Text = ""


        ' The boxes blanked depend on whether the strip-foundation estimate is selected.
        If Check布基礎概算.Checked = True Then '布基礎計算時修正

            Text布地耐力平家均.Text = ""
            Text布地耐力その他均.Text = ""

            Text布地耐力平家重.Text = ""
            Text布地耐力その他重.Text = ""

            Text布地耐力平家長.Text = ""
            Text布地耐力その他長.Text = ""

            Text布必要地耐力平家.Text = ""
            Text布必要地耐力その他.Text = ""

        Else 'Check布基礎概算.Checked = Flase

            Text地耐力平家.Text = ""
            Text地耐力その他.Text = ""

            Text地耐力上屋平家.Text = ""
            Text地耐力上屋その他.Text = ""

            Text地耐力上屋平家無.Text = ""
            Text地耐力上屋その他無.Text = ""

        End If

        ' Without Check未計算 the handler stops after clearing. With it, the roof group and the
        ' active foundation group are tinted 230,255,230.
        If Check未計算.Checked = False Then Exit Sub

        Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)

        If Check布基礎概算.Checked = True Then
            Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
        Else '布基礎計算時修正

            Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)

        End If

        Exit Sub

' Polygon path. iw_n and iw_count are reused as flags: iw_n becomes 1 if any vertex is inside the
' box, and iw_count becomes 1 if any vertex is outside. iw_menseki is still 0 because the jump
' skipped every earlier assignment to it.
pass2:

        iw_n = 0
        iw_count = 0

        For iw_m = 1 To mh.KobetuMensekiCount

            ' TakakuCount is the next free vertex slot. The first matching record gives its start
            ' (columns 1,2) and end (4,5) as vertices 1 and 2; each later record adds only its
            ' end, so records must follow one another round the outline.
            mh.TakakuCount = 1
            iw_sum = 0

            For j = 0 To mh.MensekiCount - 1
                If mh.MensekiData(j, 0) = iw_iss And mh.MensekiData(j, 7) = 3 And mh.MensekiData(j, 8) = iw_m Then

                    If mh.TakakuCount = 1 Then
                        mh.TakakuX(1) = mh.MensekiData(j, 1)
                        mh.TakakuY(1) = mh.MensekiData(j, 2)
                        mh.TakakuX(2) = mh.MensekiData(j, 4)
                        mh.TakakuY(2) = mh.MensekiData(j, 5)
                        mh.TakakuCount = 3
                    Else
                        mh.TakakuX(mh.TakakuCount) = mh.MensekiData(j, 4)
                        mh.TakakuY(mh.TakakuCount) = mh.MensekiData(j, 5)
                        mh.TakakuCount = mh.TakakuCount + 1
                    End If

                End If
            Next j

            ' A last vertex within SakuzuGosa of the first is snapped onto it and becomes the wrap
            ' slot; otherwise a copy of vertex 1 is written after the last. Either way, slots 1 to
            ' TakakuCount-1 hold the outline and slot TakakuCount repeats vertex 1. For a closed
            ' four-record square, slots 1 to 5 are filled and TakakuCount drops from 6 to 5.
            If mh.TakakuCount > 1 Then '面積計算
                If mh.TakakuX(mh.TakakuCount - 1) >= (mh.TakakuX(1) - mh.SakuzuGosa) And mh.TakakuX(mh.TakakuCount - 1) <= (mh.TakakuX(1) + mh.SakuzuGosa) And (mh.TakakuY(mh.TakakuCount - 1) >= (mh.TakakuY(1) - mh.SakuzuGosa) And mh.TakakuY(mh.TakakuCount - 1) <= (mh.TakakuY(1) + mh.SakuzuGosa)) Then

                    mh.TakakuX(mh.TakakuCount - 1) = mh.TakakuX(1)
                    mh.TakakuY(mh.TakakuCount - 1) = mh.TakakuY(1)
                    mh.TakakuCount = mh.TakakuCount - 1

                Else

                    mh.TakakuX(mh.TakakuCount) = mh.TakakuX(1)
                    mh.TakakuY(mh.TakakuCount) = mh.TakakuY(1)

                End If

                ' Shoelace: each y times the difference between the next and previous x, wrapping
                ' at both ends, sums to twice the signed area. For
                ' (0,0),(3000,0),(3000,2000),(0,2000) the terms are 0, 0, -6,000,000 and
                ' -6,000,000.
                For j = 1 To mh.TakakuCount - 1
                    If (iw_x1 <= mh.TakakuX(j) And mh.TakakuX(j) <= iw_x2) And (iw_y1 <= mh.TakakuY(j) And mh.TakakuY(j) <= iw_y2) Then
                        iw_n = 1
                    Else
                        iw_count = 1
                    End If

                    If j = 1 Then
                        iw_sum = (mh.TakakuX(j + 1) - mh.TakakuX(mh.TakakuCount - 1)) * mh.TakakuY(j)
                    ElseIf j = mh.TakakuCount - 1 Then
                        iw_sum = iw_sum + (mh.TakakuX(1) - mh.TakakuX(j - 1)) * mh.TakakuY(j)
                    Else
                        iw_sum = iw_sum + (mh.TakakuX(j + 1) - mh.TakakuX(j - 1)) * mh.TakakuY(j)
                    End If

                Next j

                ' Math.Abs makes clockwise and counter-clockwise outlines count the same, and the
                ' groups' areas are totalled.
                iw_menseki = iw_menseki + Math.Abs(iw_sum)

            End If

        Next iw_m

        ' Any outside vertex sends the total to Text小屋裏面積2, and all-inside sends it to
        ' Text小屋裏面積11.
        If iw_count = 0 And iw_n = 1 Then
            MessageBox.Show(ml.nfs, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            ' Dividing by 2,000,000 halves the shoelace sum and scales by a further million, so
            ' the rectangle's 12,000,000 becomes 6.00.
            iw_menseki = iw_menseki / 2000000
            iw_menseki = Fix(iw_menseki * 100 + 0.9) / 100
            Text小屋裏面積11.Text = Format(iw_menseki, ml.kfa)

        ElseIf iw_count = 1 And iw_n = 0 Then
            MessageBox.Show(ml.nfu, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            iw_menseki = iw_menseki / 2000000
            iw_menseki = Fix(iw_menseki * 100 + 0.9) / 100
            Text小屋裏面積2.Text = Format(iw_menseki, ml.kfa)

        ElseIf iw_count = 1 And iw_n = 1 Then
            MessageBox.Show(ml.nft, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            iw_menseki = iw_menseki / 2000000
            iw_menseki = Fix(iw_menseki * 100 + 0.9) / 100
            Text小屋裏面積2.Text = Format(iw_menseki, ml.kfa)

        End If

        ' Same clearing and tinting as pass8, but this path always runs to the end.
        Text小屋裏重量2.Text = "" '小屋裏重量
        Text小屋裏地震時重量2.Text = "" '小屋裏重量
        Label屋根重量2.Text = ""
        Text屋根重量2.Text = ""
        Text屋根採用重量2.Text = ""
        Text屋根地震時重量2.Text = ""
        Text小屋裏重量2.Text = ""


        If Check布基礎概算.Checked = True Then '布基礎計算時修正

            Text布地耐力平家均.Text = ""
            Text布地耐力その他均.Text = ""

            Text布地耐力平家重.Text = ""
            Text布地耐力その他重.Text = ""

            Text布地耐力平家長.Text = ""
            Text布地耐力その他長.Text = ""

            Text布必要地耐力平家.Text = ""
            Text布必要地耐力その他.Text = ""

        Else 'Check布基礎概算.Checked = Flase

            Text地耐力平家.Text = ""
            Text地耐力その他.Text = ""

            Text地耐力上屋平家.Text = ""
            Text地耐力上屋その他.Text = ""

            Text地耐力上屋平家無.Text = ""
            Text地耐力上屋その他無.Text = ""

        End If

        If Check未計算.Checked = True Then

            Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)

            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else '布基礎計算時修正

                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Normal weight is (Text小屋裏荷重1 + Text小屋裏積載1) × Text小屋裏面積1; the earthquake weight swaps in
    ''' Text小屋裏地震時積載1. Val reads an empty or non-numeric box as 0, so a blank area yields 0. For
    ''' example, (0.6 + 0.3) × 10 gives 900.9 before Fix, shown as 9.00.
    ''' </summary>
    Private Sub Button小屋裏重量計算1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button小屋裏重量計算1.Click
        Dim iwk As Single = 0

        iwk = Val(Text小屋裏荷重1.Text) + Val(Text小屋裏積載1.Text)
        iwk = iwk * Val(Text小屋裏面積1.Text)
        iwk = Fix(iwk * 100 + 0.9) / 100
        Text小屋裏重量1.Text = Format(iwk, ml.kfa)

        iwk = Val(Text小屋裏荷重1.Text) + Val(Text小屋裏地震時積載1.Text)
        iwk = iwk * Val(Text小屋裏面積1.Text)
        iwk = Fix(iwk * 100 + 0.9) / 100
        Text小屋裏地震時重量1.Text = Format(iwk, ml.kfa)

        ' The roof total includes the attic weight, so it is blanked until the roof button is
        ' pressed again.
        Label屋根重量1.Text = "" '屋根重量計もつなぎで
        Text屋根重量1.Text = ""
        Text屋根採用重量1.Text = ""
        Text屋根地震時重量1.Text = ""

        If Check布基礎概算.Checked = True Then '布基礎計算時修正

            Text布地耐力平家均.Text = ""
            Text布地耐力その他均.Text = ""

            Text布地耐力平家重.Text = ""
            Text布地耐力その他重.Text = ""

            Text布地耐力平家長.Text = ""
            Text布地耐力その他長.Text = ""

            Text布必要地耐力平家.Text = ""
            Text布必要地耐力その他.Text = ""

        Else 'Check布基礎概算.Checked = Flase

            Text地耐力平家.Text = ""
            Text地耐力その他.Text = ""

            Text地耐力上屋平家.Text = ""
            Text地耐力上屋その他.Text = ""

            Text地耐力上屋平家無.Text = ""
            Text地耐力上屋その他無.Text = ""

        End If

        ' GroupBox64 is tinted only for set 1; the set 1 roof button resets it along with
        ' Group屋根重量1.
        If Check未計算.Checked = True Then

            Group屋根重量1.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox64.BackColor = Color.FromArgb(230, 255, 230)

            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else '布基礎計算時修正

                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Mirrors the set 1 handler on the set 2 boxes, tinting Group屋根重量2 only.
    ''' </summary>
    Private Sub Button小屋裏重量計算2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button小屋裏重量計算2.Click
        Dim iwk As Single = 0

        iwk = Val(Text小屋裏荷重2.Text) + Val(Text小屋裏積載2.Text)
        iwk = iwk * Val(Text小屋裏面積2.Text)
        iwk = Fix(iwk * 100 + 0.9) / 100
        Text小屋裏重量2.Text = Format(iwk, ml.kfa)

        iwk = Val(Text小屋裏荷重2.Text) + Val(Text小屋裏地震時積載2.Text)
        iwk = iwk * Val(Text小屋裏面積2.Text)
        iwk = Fix(iwk * 100 + 0.9) / 100
        Text小屋裏地震時重量2.Text = Format(iwk, ml.kfa)

        Label屋根重量2.Text = "" '屋根重量計もつなぎで
        Text屋根重量2.Text = ""
        Text屋根採用重量2.Text = ""
        Text屋根地震時重量2.Text = ""


        If Check布基礎概算.Checked = True Then '布基礎計算時修正

            Text布地耐力平家均.Text = ""
            Text布地耐力その他均.Text = ""

            Text布地耐力平家重.Text = ""
            Text布地耐力その他重.Text = ""

            Text布地耐力平家長.Text = ""
            Text布地耐力その他長.Text = ""

            Text布必要地耐力平家.Text = ""
            Text布必要地耐力その他.Text = ""

        Else 'Check布基礎概算.Checked = Flase

            Text地耐力平家.Text = ""
            Text地耐力その他.Text = ""

            Text地耐力上屋平家.Text = ""
            Text地耐力上屋その他.Text = ""

            Text地耐力上屋平家無.Text = ""
            Text地耐力上屋その他無.Text = ""

        End If

        If Check未計算.Checked = True Then

            Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)

            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else '布基礎計算時修正

                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)

            End If

        End If

    End Sub

    Private Sub Button屋根重量計算1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button屋根重量計算1.Click

        Dim iwa_Layer As Single = 0
        Dim iwa_Yarea As Single = 0
        Dim iwa_Larea As Single = 0
        Dim iwa_sum As Single = 0
        Dim i As Integer = 0
        Dim iw_yane As Integer = 0

        ' With the custom finish chosen, its text is copied to Text屋根仕上Ｒ層, falling back to ml.kvu
        ' when empty.
        If Radio屋根仕上10.Checked = True Then
            If Text屋根仕上10.Text = "" Then
                Text屋根仕上Ｒ層.Text = ml.kvu
            Else
                Text屋根仕上Ｒ層.Text = Text屋根仕上10.Text
            End If
        End If

        ' iw_yane becomes 1 if any line has code 10, column 8 equal to 2 and column 15 equal to 0;
        ' the first hit ends the scan.
        For i = 1 To mh.LineCount
            If mh.CadData(i, 0) = 10 And mh.CadData(i, 8) = 2 Then
                If mh.CadData(i, 15) = 0 Then
                    iw_yane = 1
                    Exit For
                End If
            End If
        Next i

        ' Each of the three guards warns and returns before anything is written, leaving
        ' AutoCalcRunning and all colours as they were.
        If Val(Text太陽Ｐ面積1.Text) > 0 And Val(Text太陽Ｐ重量1.Text) = 0 Then
            MessageBox.Show(ml.och, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return
        End If

        If Val(Text小屋裏面積1.Text) > 0 And Val(Text小屋裏重量1.Text) = 0 Then
            MessageBox.Show(ml.oci, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return
        End If

        If iw_yane = 1 And Val(Text小屋裏面積1.Text) = 0 Then
            MessageBox.Show(ml.ocj, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return
        End If

        ' Roof weight is unit weight × roof area plus Text屋根単位重量11 × Text屋根床面積1, rounded up to two
        ' decimals.
        iwa_Layer = Val(Text屋根単位重量1.Text) * Val(Text屋根面積1.Text)
        iwa_Yarea = Val(Text屋根単位重量11.Text) * Val(Text屋根床面積1.Text)
        iwa_sum = iwa_Layer + iwa_Yarea

        iwa_sum = Fix(iwa_sum * 100 + 0.9) / 100
        Label屋根重量1.Text = Format(iwa_sum, ml.kfa)


        ' The total reads the rounded figure back from the label and adds attic and panel weights,
        ' so 800.50 + 9.00 + 150 gives 959.50. The total overwrites both the weight box and
        ' Text屋根採用重量1.
        iwa_sum = Val(Label屋根重量1.Text) + Val(Text小屋裏重量1.Text) + Val(Text太陽Ｐ重量1.Text)
        Text屋根重量1.Text = Format(iwa_sum, ml.kfa)
        Text屋根採用重量1.Text = Format(iwa_sum, ml.kfa)

        ' A zero total leaves the recalculation tint in place.
        If iwa_sum > 0 Then
            Group屋根重量1.BackColor = Color.FromKnownColor(KnownColor.Control)
            GroupBox64.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If

        ' The earthquake figure changes only the roof-area unit weight, keeps the floor-area term,
        ' and adds no attic or panel weight.
        iwa_Layer = Val(Text屋根地震時単位重量1.Text) * Val(Text屋根面積1.Text) + Val(Text屋根単位重量11.Text) * Val(Text屋根床面積1.Text)

        iwa_Layer = Fix(iwa_Layer * 100 + 0.9) / 100
        Text屋根地震時重量1.Text = Format(iwa_Layer, ml.kfa)

        ClearJisinResultsForRecalc()

        '小屋裏も復旧必要

        SumJitairyokuWeights()

        ' This point is reached only when all guards pass, so the flag and GroupBox67's colour
        ' reset only on a completed calculation.
        AutoCalcRunning = False
        GroupBox67.BackColor = Color.FromKnownColor(KnownColor.Control)
    End Sub


End Class
