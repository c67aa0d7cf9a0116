' Refills the foundation-beam load boxes (roof, wall and floor, rows 1 and 2) from values already
' entered on maincad when Button荷重再入力 is pressed. Radio基礎外壁複写 takes wall loads from exterior-wall
' fields and Radio基礎内壁複写 from interior-wall fields; with neither checked nothing changes. Inside
' each, KeisanHoho = 11 together with 建物重量選択Chk sums individual finish weights, otherwise single
' 簡-prefixed totals are copied. Kaidate 0 fills row 1 only and Kaidate 1 fills both rows, with the
' matching result labels cleared and the five boxes set back to white.
Partial Class betakiso
    Inherits System.Windows.Forms.Form

    Private Sub Button荷重再入力_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button荷重再入力.Click
        If Radio基礎外壁複写.Checked Then
            ' Both conditions must hold for the summed path; any other KeisanHoho, or the flag
            ' off, falls to the Kaidate tests below that copy one total per box.
            If KeisanHoho = 11 And 建物重量選択Chk Then
                If Kaidate = 0 Then
                    Text基礎梁屋根荷重.Text = Format(Val(maincad.Text屋根単位重量1.Text), ma.ml.kfa())
                    ' Val reads each box's leading number and gives 0 for blank or non-numeric
                    ' text, so wall boxes 1.2, 0.5, empty and 0.3 sum to 2.0 before Format.
                    Text基礎梁壁荷重1.Text = Format(Val(maincad.Text外壁仕上重量11.Text) + Val(maincad.Text外壁仕上重量12.Text) + Val(maincad.Text外壁仕上重量13.Text) + Val(maincad.Text外壁仕上重量14.Text), ma.ml.kfa())
                    Text基礎梁床荷重1.Text = Format(Val(maincad.Text床仕上重量11.Text) + Val(maincad.Text床仕上重量12.Text) + Val(maincad.Text床積載荷重1.Text), ma.ml.kfa())
                    Label基礎梁検討荷重1.Text = ""
                ElseIf Kaidate = 1 Then
                    Text基礎梁屋根荷重.Text = Format(Val(maincad.Text屋根単位重量1.Text), ma.ml.kfa())
                    Text基礎梁壁荷重1.Text = Format(Val(maincad.Text外壁仕上重量21.Text) + Val(maincad.Text外壁仕上重量22.Text) + Val(maincad.Text外壁仕上重量23.Text) + Val(maincad.Text外壁仕上重量24.Text), ma.ml.kfa())
                    Text基礎梁床荷重1.Text = Format(Val(maincad.Text床仕上重量21.Text) + Val(maincad.Text床仕上重量22.Text) + Val(maincad.Text床積載荷重2.Text), ma.ml.kfa())
                    Label基礎梁検討荷重1.Text = ""
                    Text基礎梁壁荷重2.Text = Format(Val(maincad.Text外壁仕上重量11.Text) + Val(maincad.Text外壁仕上重量12.Text) + Val(maincad.Text外壁仕上重量13.Text) + Val(maincad.Text外壁仕上重量14.Text), ma.ml.kfa())
                    Text基礎梁床荷重2.Text = Format(Val(maincad.Text床仕上重量11.Text) + Val(maincad.Text床仕上重量12.Text) + Val(maincad.Text床仕上重量13.Text) + Val(maincad.Text床積載荷重1.Text), ma.ml.kfa())
                    Label基礎梁検討荷重2.Text = ""
                End If
            ElseIf Kaidate = 0 Then
                ' The roof total 簡Ｒ荷重合計 serves both Kaidate values; for Kaidate 0 row 1 reads the
                ' 簡２ fields, for Kaidate 1 row 1 reads 簡１ and row 2 reads 簡２.
                Text基礎梁屋根荷重.Text = Format(Val(maincad.Text簡Ｒ荷重合計.Text), ma.ml.kfa())
                Text基礎梁壁荷重1.Text = Format(Val(maincad.Text簡２壁外壁単位.Text), ma.ml.kfa())
                Text基礎梁床荷重1.Text = Format(Val(maincad.Text簡２床長荷重計.Text), ma.ml.kfa())
                Label基礎梁検討荷重1.Text = ""
            ElseIf Kaidate = 1 Then
                Text基礎梁屋根荷重.Text = Format(Val(maincad.Text簡Ｒ荷重合計.Text), ma.ml.kfa())
                Text基礎梁壁荷重1.Text = Format(Val(maincad.Text簡１壁外壁単位.Text), ma.ml.kfa())
                Text基礎梁床荷重1.Text = Format(Val(maincad.Text簡１床長荷重計.Text), ma.ml.kfa())
                Label基礎梁検討荷重1.Text = ""
                Text基礎梁壁荷重2.Text = Format(Val(maincad.Text簡２壁外壁単位.Text), ma.ml.kfa())
                Text基礎梁床荷重2.Text = Format(Val(maincad.Text簡２床長荷重計.Text), ma.ml.kfa())
                Label基礎梁検討荷重2.Text = ""
            End If
            ' Runs for any Kaidate, including values other than 0 or 1 where no text was replaced,
            ' and whitens the row 2 boxes even when only row 1 was filled.
            Text基礎梁屋根荷重.BackColor = Color.White
            Text基礎梁壁荷重1.BackColor = Color.White
            Text基礎梁床荷重1.BackColor = Color.White
            Text基礎梁壁荷重2.BackColor = Color.White
            Text基礎梁床荷重2.BackColor = Color.White
        ElseIf Radio基礎内壁複写.Checked Then
            If KeisanHoho = 11 And 建物重量選択Chk Then
                If Kaidate = 0 Then
                    Text基礎梁屋根荷重.Text = Format(Val(maincad.Text屋根単位重量1.Text), ma.ml.kfa())
                    ' Same layout as the exterior branch, but the wall sum takes three interior
                    ' finish fields instead of four exterior ones.
                    Text基礎梁壁荷重1.Text = Format(Val(maincad.Text内壁仕上重量11.Text) + Val(maincad.Text内壁仕上重量12.Text) + Val(maincad.Text内壁仕上重量13.Text), ma.ml.kfa())
                    Text基礎梁床荷重1.Text = Format(Val(maincad.Text床仕上重量11.Text) + Val(maincad.Text床仕上重量12.Text) + Val(maincad.Text床積載荷重1.Text), ma.ml.kfa())
                    Label基礎梁検討荷重1.Text = ""
                ElseIf Kaidate = 1 Then
                    Text基礎梁屋根荷重.Text = Format(Val(maincad.Text屋根単位重量1.Text), ma.ml.kfa())
                    Text基礎梁壁荷重1.Text = Format(Val(maincad.Text内壁仕上重量21.Text) + Val(maincad.Text内壁仕上重量22.Text) + Val(maincad.Text内壁仕上重量23.Text), ma.ml.kfa())
                    Text基礎梁床荷重1.Text = Format(Val(maincad.Text床仕上重量21.Text) + Val(maincad.Text床仕上重量22.Text) + Val(maincad.Text床積載荷重2.Text), ma.ml.kfa())
                    Label基礎梁検討荷重1.Text = ""
                    Text基礎梁壁荷重2.Text = Format(Val(maincad.Text内壁仕上重量11.Text) + Val(maincad.Text内壁仕上重量12.Text) + Val(maincad.Text内壁仕上重量13.Text), ma.ml.kfa())
                    Text基礎梁床荷重2.Text = Format(Val(maincad.Text床仕上重量11.Text) + Val(maincad.Text床仕上重量12.Text) + Val(maincad.Text床仕上重量13.Text) + Val(maincad.Text床積載荷重1.Text), ma.ml.kfa())
                    Label基礎梁検討荷重2.Text = ""
                End If
            ElseIf Kaidate = 0 Then
                Text基礎梁屋根荷重.Text = Format(Val(maincad.Text簡Ｒ荷重合計.Text), ma.ml.kfa())
                Text基礎梁壁荷重1.Text = Format(Val(maincad.Text簡２壁内壁単位.Text), ma.ml.kfa())
                Text基礎梁床荷重1.Text = Format(Val(maincad.Text簡２床長荷重計.Text), ma.ml.kfa())
                Label基礎梁検討荷重1.Text = ""
            ElseIf Kaidate = 1 Then
                Text基礎梁屋根荷重.Text = Format(Val(maincad.Text簡Ｒ荷重合計.Text), ma.ml.kfa())
                Text基礎梁壁荷重1.Text = Format(Val(maincad.Text簡１壁内壁単位.Text), ma.ml.kfa())
                Text基礎梁床荷重1.Text = Format(Val(maincad.Text簡１床長荷重計.Text), ma.ml.kfa())
                Label基礎梁検討荷重1.Text = ""
                Text基礎梁壁荷重2.Text = Format(Val(maincad.Text簡２壁内壁単位.Text), ma.ml.kfa())
                Text基礎梁床荷重2.Text = Format(Val(maincad.Text簡２床長荷重計.Text), ma.ml.kfa())
                Label基礎梁検討荷重2.Text = ""
            End If
            Text基礎梁屋根荷重.BackColor = Color.White
            Text基礎梁壁荷重1.BackColor = Color.White
            Text基礎梁床荷重1.BackColor = Color.White
            Text基礎梁壁荷重2.BackColor = Color.White
            Text基礎梁床荷重2.BackColor = Color.White
        End If
    End Sub

End Class
