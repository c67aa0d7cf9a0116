' Two button handlers. The first validates the load inputs, sums products of paired text-box
' values into a rounded line load, and shows it in Label基礎梁検討荷重1/2 and Text基礎梁荷重w3. The second
' copies spans from the MaxWidthX1/X2/Y1/Y2 arrays into the Text水平スラブ boxes. Each handler ends
' with its clearing routine unless the matching Filling flag is set.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    Private Sub Button基礎梁荷重計算_Click(sender As System.Object, e As System.EventArgs) Handles Button基礎梁荷重計算.Click


        Dim f1 As Single, f2 As Single
        f1 = 0
        f2 = 0

        ' Required inputs are checked in turn. Val gives 0 for blank or non-numeric text, so these
        ' checks also reject empty boxes, and the first failure shows its message and stops before
        ' anything is written.
        If Val(Text基礎梁屋根負担巾.Text) = 0 Then
            MessageBox.Show(ml.MSG101, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        ElseIf Val(Text基礎梁壁高1.Text) = 0 Then
            MessageBox.Show(ml.MSG102, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        ElseIf Val(Text基礎梁床負担巾1.Text) = 0 Then
            MessageBox.Show(ml.MSG103, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        ElseIf Val(Text基礎梁寸法L3.Text) = 0 Then
            MessageBox.Show(ml.MSG147, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Check基礎梁短期計算.Checked = True Then
            If Radio基礎梁短期計算2.Checked = True And Val(Text基礎梁短期計算Wh.Text) = 0 Then
                MessageBox.Show(ml.MSG158, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            ElseIf Val(Text基礎梁寸法a3.Text) = 0 Then
                MessageBox.Show(ml.MSG151, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If


        f1 = Val(Text基礎梁屋根荷重.Text) * Val(Text基礎梁屋根負担巾.Text) + Val(Text基礎梁壁荷重1.Text) * Val(Text基礎梁壁高1.Text) + _
             Val(Text基礎梁床荷重1.Text) * Val(Text基礎梁床負担巾1.Text)

        ' Cuts to two decimals, rounding up only when the dropped part reaches a tenth of a
        ' hundredth: 1.234 gives 123.4 + 0.9 = 124.3, Fix 124, so 1.24, while 1.2305 gives 123.95,
        ' so 1.23.
        f1 = Fix(f1 * 100 + 0.9) / 100
        Label基礎梁検討荷重1.Text = Format(f1, ml.kfa)
        Text基礎梁荷重w3.Text = Label基礎梁検討荷重1.Text

        If Kaidate = 1 Then

            ' These checks run after the first result is already shown in Label基礎梁検討荷重1 and
            ' Text基礎梁荷重w3, so a failure here leaves those values in place.
            If Val(Text基礎梁壁高2.Text) = 0 Then
                MessageBox.Show(ml.MSG104, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            ElseIf Val(Text基礎梁床負担巾2.Text) = 0 Then
                MessageBox.Show(ml.MSG105, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            ElseIf Val(Text基礎梁壁高2.Text) > 0 Or Val(Text基礎梁床負担巾2.Text) > 0 Then

                f2 = Val(Text基礎梁壁荷重2.Text) * Val(Text基礎梁壁高2.Text) + Val(Text基礎梁床荷重2.Text) * Val(Text基礎梁床負担巾2.Text)
                f2 = Fix(f2 * 100 + 0.9) / 100

                Label基礎梁検討荷重2.Text = Format((f1 + f2), ml.kfa)
                ' With Kaidate = 1 the summed f1 + f2 replaces the single-level value in
                ' Text基礎梁荷重w3.
                Text基礎梁荷重w3.Text = Label基礎梁検討荷重2.Text
            Else
                Label基礎梁検討荷重2.Text = ""
            End If
        End If

        ' While 基礎梁Filling is set, the results are filled in but Clear基礎梁AllResults is not run.
        If 基礎梁Filling = True Then Exit Sub
        Clear基礎梁AllResults()
    End Sub
    Private Sub Button水平スラブ辺長複写_Click(sender As System.Object, e As System.EventArgs) Handles Button水平スラブ辺長複写.Click


        If Radio水平建物形式1.Checked = True Then

            If Radio水平階数2.Checked = True Then

                ' Each span is the absolute difference of two MaxWidth entries divided by 1000,
                ' e.g. 9100 and 0 give 9.1 before formatting with ml.lmt; index 1 feeds the L1x
                ' boxes and index 2 the L2x boxes.
                Text水平スラブL11.Text = Format(Math.Abs(CDbl(Val(MaxWidthY1(1)) - Val(MaxWidthY2(1)))) / 1000, ml.lmt)
                Text水平スラブL12.Text = Format(Math.Abs(CDbl(Val(MaxWidthX1(1)) - Val(MaxWidthX2(1)))) / 1000, ml.lmt)
                Text水平スラブL21.Text = Format(Math.Abs(CDbl(Val(MaxWidthY1(2)) - Val(MaxWidthY2(2)))) / 1000, ml.lmt)
                Text水平スラブL22.Text = Format(Math.Abs(CDbl(Val(MaxWidthX1(2)) - Val(MaxWidthX2(2)))) / 1000, ml.lmt)

            Else    '1階

                Text水平スラブL11.Text = Format(Math.Abs(CDbl(Val(MaxWidthY1(1)) - Val(MaxWidthY2(1)))) / 1000, ml.lmt)
                Text水平スラブL12.Text = Format(Math.Abs(CDbl(Val(MaxWidthX1(1)) - Val(MaxWidthX2(1)))) / 1000, ml.lmt)

            End If
            Label屋根タイプ.Text = ml.ΣΪ

        Else

            If Radio水平階数2.Checked = True Then

                ' With the other building form the Y and X differences swap places, so Y goes to
                ' L12/L22 and X to L11/L21.
                Text水平スラブL12.Text = Format(Math.Abs(CDbl(Val(MaxWidthY1(1)) - Val(MaxWidthY2(1)))) / 1000, ml.lmt)
                Text水平スラブL11.Text = Format(Math.Abs(CDbl(Val(MaxWidthX1(1)) - Val(MaxWidthX2(1)))) / 1000, ml.lmt)
                Text水平スラブL22.Text = Format(Math.Abs(CDbl(Val(MaxWidthY1(2)) - Val(MaxWidthY2(2)))) / 1000, ml.lmt)
                Text水平スラブL21.Text = Format(Math.Abs(CDbl(Val(MaxWidthX1(2)) - Val(MaxWidthX2(2)))) / 1000, ml.lmt)


            Else    '1階

                Text水平スラブL12.Text = Format(Math.Abs(CDbl(Val(MaxWidthY1(1)) - Val(MaxWidthY2(1)))) / 1000, ml.lmt)
                Text水平スラブL11.Text = Format(Math.Abs(CDbl(Val(MaxWidthX1(1)) - Val(MaxWidthX2(1)))) / 1000, ml.lmt)

            End If
            Label屋根タイプ.Text = ml.ΣΫ

        End If

        ' The Z labels are emptied on every copy, even when 水平荷重Filling skips the clearing call
        ' below.
        Label水平スラブZ1.Text = ""
        Label水平スラブZ2.Text = ""

        If 水平荷重Filling = True Then Exit Sub
        風圧地震クリア()
    End Sub

End Class
