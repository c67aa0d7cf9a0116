' Totals the adopted member weights per storey for the ground-bearing check and copies storey
' floor areas into the bearing fields, in a full set of controls and a parallel set whose names
' carry 簡. Each routine reads its inputs as text through Val, branches on ma.mh.Kaidate (0 single
' storey, 1 two storey, and 2 three storey for the full area copy), and writes results back
' through Format with ml.kfa. The weight routines finish by clearing the derived result fields of
' the affected panel and tinting its group box. Only the full weight total calls SnapshotJsZyuryo,
' which sizes jsZyuryoOld and has SnapshotSaiyoJuryo record the weights the total used.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Totals the storey weights for the bearing check. With the strip option unchecked it uses the
    ''' mat foundation, otherwise the strip foundation. Only Kaidate 0 and 1 are handled; any other
    ''' value writes a total of 0 and still calls SnapshotJsZyuryo.
    ''' </summary>
    Private Sub SumJitairyokuWeights()

        Dim d As Single = 0
        Dim s2 As Single = 0 '基礎含む
        ' Set before any early exit, so the flag is True even when a zero sum ends the method
        ' without writing anything.
        ma.mh.HozonCHK = True
        If Check布基礎概算.Checked = False Then
            If ma.mh.Kaidate = 0 Then
                '平屋の場合
                '基礎以外の部材重量
                d = Val(Text屋根採用重量1.Text) + Val(Text外壁採用重量1.Text) + Val(Text軒上壁面積12.Text) _
                + Val(Text内壁採用重量1.Text) + Val(Text床採用重量1.Text)
                ' Val reads blank or non-numeric text as 0. An all-zero sum leaves before any
                ' output is written, so earlier results stay on screen and SnapshotJsZyuryo is not called.
                If d = 0 Then Exit Sub
                ' Mat, single storey: field 4 mirrors the superstructure weight, field 0 adds the
                ' mat rise weight, and the total adds the whole mat weight instead. With 100 above
                ' ground, a rise of 30 and a mat total of 50, field 0 shows 130 and the total is
                ' 150.
                Text地耐力重量1.Text = Format(d, ml.kfa)
                Text地耐力重量4.Text = Text地耐力重量1.Text
                d = Val(Textベタ基礎立上り重量計.Text) + Val(Text地耐力重量4.Text)
                Text地耐力重量0.Text = Format(d, ml.kfa)
                s2 = Val(Textベタ基礎合計重量.Text) + Val(Text地耐力重量4.Text)
            ElseIf ma.mh.Kaidate = 1 Then
                '二階建ての場合------
                'First Floor-----
                '基礎以外の部材重量
                d = Val(Text屋根採用重量1.Text) + Val(Text屋根採用重量2.Text) _
                + Val(Text外壁採用重量2.Text) + Val(Text軒上壁面積22.Text) _
                + Val(Text内壁採用重量2.Text) + Val(Text床採用重量2.Text)
                ' A zero here leaves both storeys and the total unchanged, because nothing has
                ' been written yet in this branch.
                If d = 0 Then Exit Sub
                Text地耐力重量1.Text = Format(d, ml.kfa)
                'Second Floor-----
                '基礎以外の部材重量
                d = Val(Text外壁採用重量1.Text) + Val(Text軒上壁面積12.Text) + Val(Text内壁採用重量1.Text) + _
                Val(Text床採用重量1.Text) + Val(Textバル採用重量1.Text)
                ' A zero second-floor sum exits after field 1 has already been rewritten, so
                ' fields 2, 4, 0 and the total keep their earlier values.
                If d = 0 Then Exit Sub
                Text地耐力重量2.Text = Format(d, ml.kfa)
                '応力地耐力合計====
                '布の場合は基礎重量を別計算とした
                Text地耐力重量4.Text = Format(Val(Text地耐力重量1.Text) + Val(Text地耐力重量2.Text), ml.kfa)
                'ベタ基礎立上重量追加
                d = Val(Textベタ基礎立上り重量計.Text) + Val(Text地耐力重量4.Text)
                ' Field 4 holds the first-floor plus second-floor sum, so field 0 is that sum plus
                ' the mat rise weight.
                Text地耐力重量0.Text = Format(d, ml.kfa)
                ' The total uses the whole mat weight, not the rise weight, on top of the
                ' two-storey superstructure.
                s2 = Val(Textベタ基礎合計重量.Text) + Val(Text地耐力重量4.Text)
            End If
        Else
            ' Unlike the mat branch, the ground-storey sums here leave out that storey's floor
            ' weight (Text床採用重量1 single storey, Text床採用重量2 two storey), while the upper-storey sum
            ' still includes Text床採用重量1.
            If ma.mh.Kaidate = 0 Then
                '平屋の場合
                '基礎以外の部材重量
                d = Val(Text屋根採用重量1.Text) + Val(Text外壁採用重量1.Text) + Val(Text軒上壁面積12.Text) _
                + Val(Text内壁採用重量1.Text)
                If d = 0 Then Exit Sub
                Text地耐力重量1.Text = Format(d, ml.kfa)
                Text地耐力重量4.Text = Text地耐力重量1.Text
                ' On the strip foundation, field 0 holds only the strip foundation weight, not
                ' foundation plus superstructure as on the mat. With 100 above ground and 40 of
                ' foundation, field 0 shows 40 and the total is 140.
                d = Val(Text布基礎合計重.Text)
                Text地耐力重量0.Text = Format(d, ml.kfa)
                s2 = Val(Text地耐力重量1.Text) + Val(Text地耐力重量0.Text)
            ElseIf ma.mh.Kaidate = 1 Then
                '二階建ての場合------
                'First Floor-----
                '基礎以外の部材重量
                d = Val(Text屋根採用重量1.Text) + Val(Text屋根採用重量2.Text) _
                + Val(Text外壁採用重量2.Text) + Val(Text軒上壁面積22.Text) _
                + Val(Text内壁採用重量2.Text)
                If d = 0 Then Exit Sub
                Text地耐力重量1.Text = Format(d, ml.kfa)
                'Second Floor-----
                '基礎以外の部材重量
                d = Val(Text外壁採用重量1.Text) + Val(Text軒上壁面積12.Text) + Val(Text内壁採用重量1.Text) + _
                Val(Text床採用重量1.Text) + Val(Textバル採用重量1.Text)
                If d = 0 Then Exit Sub
                Text地耐力重量2.Text = Format(d, ml.kfa)
                '応力地耐力合計====
                '布の場合は基礎重量を別計算とした
                Text地耐力重量4.Text = Format(Val(Text地耐力重量1.Text) + Val(Text地耐力重量2.Text), ml.kfa)
                d = Val(Text布基礎合計重.Text) '一階と２階の基礎外周長さで算出した基礎重量
                Text地耐力重量0.Text = Format(d, ml.kfa)
                ' Equivalent to field 4 plus the strip foundation weight, added here from the
                ' three displayed fields.
                s2 = Val(Text地耐力重量1.Text) + Val(Text地耐力重量0.Text) + Val(Text地耐力重量2.Text)
            End If
        End If
        ' The total is written before SnapshotJsZyuryo runs.
        Text地耐力重量計.Text = Format(s2, ml.kfa)
        ' A Kaidate other than 0 or 1 reaches this call with s2 still 0, so a zero total is
        ' recorded.
        SnapshotJsZyuryo()
        ' Only the result fields of the panel matching the foundation option are blanked, so none
        ' of them shows a value worked out from the previous total; the group is tinted pale green
        ' (230, 255, 230).
        If Check布基礎概算.Checked = True Then
            Text布地耐力平家均.Text = ""
            Text布地耐力その他均.Text = ""
            Text布地耐力平家重.Text = ""
            Text布地耐力その他重.Text = ""
            Text布地耐力平家長.Text = ""
            Text布地耐力その他長.Text = ""
            Text布必要地耐力平家.Text = ""
            Text布必要地耐力その他.Text = ""
            Group布基礎概算.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
        Else
            Text地耐力平家.Text = ""
            Text地耐力その他.Text = ""
            Text地耐力上屋平家.Text = ""
            Text地耐力上屋その他.Text = ""
            Text地耐力上屋平家無.Text = ""
            Text地耐力上屋その他無.Text = ""
            Groupベタ基礎概算.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
        End If
    End Sub

    ''' <summary>
    ''' Takes the snapshot of the adopted weights that the ground-bearing total was built from, so
    ''' WarnSaiyoJuryoChanged can tell later whether they have changed. jsZyuryoOld is sized here for SnapshotSaiyoJuryo's
    ''' 21 slots.
    ''' </summary>
    Private Sub SnapshotJsZyuryo()
        ' ReDim without Preserve drops the previous snapshot and gives 21 zeroed elements, indices
        ' 0 to 20, before they are refilled.
        ReDim jsZyuryoOld(20)
        SnapshotSaiyoJuryo()
    End Sub

    Private Sub Button簡地耐力重量複写_Click( _
   ByVal sender As Object, ByVal e As System.EventArgs) Handles Button簡地耐力重量複写.Click
        ' The button only delegates; the totalling and clearing happen in SumKanJitairyokuWeights.
        SumKanJitairyokuWeights()
    End Sub
    ''' <summary>
    ''' Simplified version of SumJitairyokuWeights, which reads the computed labels and always uses the mat
    ''' foundation.
    ''' </summary>
    Private Sub SumKanJitairyokuWeights()
        ' Both start at 0, so a Kaidate other than 0 or 1 writes a total of 0 and still clears the
        ' results below.
        Dim d, s2 As Single
        ma.mh.HozonCHK = True
        If ma.mh.Kaidate = 0 Then
            '平屋の場合
            '基礎以外の部材重量
            d = Val(Label簡Ｒ屋根重量.Text) + Val(Label簡Ｒ小屋長重量.Text) + Val(Label簡２壁重量.Text) + Val(Label簡２床長重量.Text) + Val(Text簡軒上壁面積12.Text)
            ' As in the full version, a zero sum exits before any output, leaving earlier results
            ' and HozonCHK set.
            If d = 0 Then Exit Sub
            Text簡地耐力重量1.Text = Format(d, ml.kfa)
            Text簡地耐力重量4.Text = Text簡地耐力重量1.Text
            d = Val(Text簡ベタ基礎立上り重量計.Text) + Val(Text簡地耐力重量4.Text)
            Text簡地耐力重量0.Text = Format(d, ml.kfa)
            ' Same mat arithmetic as the full routine: field 0 adds the rise weight, the total
            ' adds the whole mat weight.
            s2 = Val(Text簡ベタ基礎合計重量.Text) + Val(Text簡地耐力重量4.Text)

        ElseIf ma.mh.Kaidate = 1 Then
            '二階建ての場合------
            'First Floor-----
            '基礎以外の部材重量
            d = Val(Label簡Ｒ屋根重量.Text) + Val(Label簡Ｒ小屋長重量.Text) + Val(Label簡１屋根重量.Text) + Val(Label簡１小屋長重量.Text) + Val(Label簡１壁重量.Text) + Val(Label簡１床長重量.Text) + Val(Text簡軒上壁面積22.Text)
            If d = 0 Then Exit Sub
            Text簡地耐力重量1.Text = Format(d, ml.kfa)
            'Second Floor-----
            '基礎以外の部材重量
            d = Val(Label簡２壁重量.Text) + Val(Label簡２床長重量.Text) + Val(Label簡２バ長重量.Text) + Val(Text簡軒上壁面積12.Text)
            ' A zero here exits after Text簡地耐力重量1 has been rewritten, leaving the remaining fields
            ' and the total unchanged.
            If d = 0 Then Exit Sub
            Text簡地耐力重量2.Text = Format(d, ml.kfa)
            '応力地耐力合計====
            '布の場合は基礎重量を別計算とした
            Text簡地耐力重量4.Text = Format(Val(Text簡地耐力重量1.Text) + Val(Text簡地耐力重量2.Text), ml.kfa)
            'ベタ基礎立上重量追加
            d = Val(Text簡ベタ基礎立上り重量計.Text) + Val(Text簡地耐力重量4.Text)
            Text簡地耐力重量0.Text = Format(d, ml.kfa)
            s2 = Val(Text簡ベタ基礎合計重量.Text) + Val(Text簡地耐力重量4.Text)
        End If
        ' No snapshot is taken in this routine, so jsZyuryoOld is left as the full routine last
        ' set it.
        Text簡地耐力重量計.Text = Format(s2, ml.kfa)
        Text簡地耐力平家.Text = ""
        Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = ""
        Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = ""
        Text簡地耐力上屋その他無.Text = ""
        GroupBox95.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))

    End Sub

    ''' <summary>
    ''' Copies areas in reverse storey order: Text床面積1 goes to the highest bearing field and
    ''' Text地耐力床面1 always gets the last entered storey. With Kaidate 2, areas 1, 2, 3 land in
    ''' bearing fields 3, 2, 1. A zero is still written, then warned with the message tied to the
    ''' target field (ml.oek for field 1, ml.oel for 2, ml.oem for 3). Other Kaidate values copy
    ''' nothing.
    ''' </summary>
    Private Sub Button地耐力床面積複写_Click( _
    ByVal sender As Object, ByVal e As System.EventArgs) Handles Button地耐力床面積複写.Click
        Dim d As Single
        If ma.mh.Kaidate = 0 Then
            d = Val(Text床面積1.Text)
            Text地耐力床面1.Text = Format(d, ml.kfa)
            If d = 0 Then
                MessageBox.Show(ml.oek, ml.pn, MessageBoxButtons.OK, _
                MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        ElseIf ma.mh.Kaidate = 1 Then
            '２階建の場合
            d = Val(Text床面積1.Text)
            Text地耐力床面2.Text = Format(d, ml.kfa)
            If d = 0 Then
                MessageBox.Show(ml.oel, ml.pn, MessageBoxButtons.OK, _
                MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
            d = Val(Text床面積2.Text)
            Text地耐力床面1.Text = Format(d, ml.kfa)
            If d = 0 Then
                MessageBox.Show(ml.oek, ml.pn, MessageBoxButtons.OK, _
                MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        ElseIf ma.mh.Kaidate = 2 Then
            '３階建の場合
            d = Val(Text床面積1.Text)
            Text地耐力床面3.Text = Format(d, ml.kfa)
            If d = 0 Then
                MessageBox.Show(ml.oem, ml.pn, MessageBoxButtons.OK, _
                MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
            d = Val(Text床面積2.Text)
            Text地耐力床面2.Text = Format(d, ml.kfa)
            If d = 0 Then
                MessageBox.Show(ml.oel, ml.pn, MessageBoxButtons.OK, _
                MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
            d = Val(Text床面積3.Text)
            Text地耐力床面1.Text = Format(d, ml.kfa)
            If d = 0 Then
                MessageBox.Show(ml.oek, ml.pn, MessageBoxButtons.OK, _
                MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles only Kaidate 0 and 1: Text簡２床面積 fills bearing field 1 for a single storey but field
    ''' 2 for two storeys, where Text簡１床面積 fills field 1. Each zero is written and then warned
    ''' about.
    ''' </summary>
    Private Sub Button簡地耐力床面積複写_Click( _
   ByVal sender As Object, ByVal e As System.EventArgs) Handles Button簡地耐力床面積複写.Click
        Dim d As Single
        If ma.mh.Kaidate = 0 Then
            '平屋の場合
            d = Val(Text簡２床面積.Text)
            Text簡地耐力床面1.Text = Format(d, ml.kfa)
            If d = 0 Then
                MessageBox.Show(ml.oek, ml.pn, MessageBoxButtons.OK, _
                MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        ElseIf ma.mh.Kaidate = 1 Then
            '２階建の場合
            d = Val(Text簡２床面積.Text)
            Text簡地耐力床面2.Text = Format(d, ml.kfa)
            If d = 0 Then
                MessageBox.Show(ml.oel, ml.pn, MessageBoxButtons.OK, _
                MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
            d = Val(Text簡１床面積.Text)
            Text簡地耐力床面1.Text = Format(d, ml.kfa)
            If d = 0 Then
                MessageBox.Show(ml.oek, ml.pn, MessageBoxButtons.OK, _
                MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub

End Class
