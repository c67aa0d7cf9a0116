' These checks recompute storey areas and weights from mh and from the form's controls, then
' compare the results with what the labels show. Each method returns quietly when every value
' matches. On the first mismatch it jumps to its Err label, which shows one exclamation message
' box built from ml strings. mh.Kaidate decides whether the extra pair of values is compared.
' mh.KeisanHoho = 11 together with mh.建物重量選択Chk switches the source between the adopted-weight
' text boxes and the simplified-weight labels. Nothing here changes controls or mh; the only
' effect is the warning.
Imports VB = Microsoft.VisualBasic

Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' For each group number k (column 8 of mh.HasiraHutanData), the scan takes the first row whose
    ''' columns 7 and 0 match one of four combinations. It rounds that row's column-5 value and
    ''' keeps the largest value per combination. The four maxima are then checked against the four
    ''' area labels.
    ''' </summary>
    Private Sub CheckHasiraHutanMensekiLabels()  '垂壁

        Dim Ｒ階掃出幅１FまたはＲ階腰窓幅１F, Ｒ階掃出幅２FまたはＲ階腰窓幅２F As Single
        Dim Ｒ階中間幅１FまたはＲ階袖壁幅１F, Ｒ階中間幅２FまたはＲ階袖壁幅２F As Single
        Dim OBJITEM As Single

        Ｒ階掃出幅１FまたはＲ階腰窓幅１F = 0
        Ｒ階中間幅１FまたはＲ階袖壁幅１F = 0
        Ｒ階掃出幅２FまたはＲ階腰窓幅２F = 0
        Ｒ階中間幅２FまたはＲ階袖壁幅２F = 0
        OBJITEM = 0

        ' When all four labels read zero there is nothing to check, so the method returns without
        ' a message.
        If Val(Label柱負担３径１階外面積.Text) = 0 And Val(Label柱負担３径１階内面積.Text) = 0 And Val(Label柱負担３径２階外面積.Text) = 0 And Val(Label柱負担３径２階内面積.Text) = 0 Then
            Exit Sub
        End If
        If mh.KobetuHasiraHutanCount = 0 Then
            Exit Sub
        End If

        For k = 1 To mh.KobetuHasiraHutanCount
            For n = 0 To mh.HasiraHutanCount - 1
                If mh.HasiraHutanData(n, 8) = k And mh.HasiraHutanData(n, 7) = 1 And mh.HasiraHutanData(n, 0) = 1 Then '階数１
                    ' Fix(x*10+0.9)/10 rounds a positive value up to one decimal. For example,
                    ' 2.34 gives Fix(24.3)/10 = 2.4, while 2.3 stays 2.3.
                    If Ｒ階掃出幅１FまたはＲ階腰窓幅１F < Fix(Val(mh.HasiraHutanData(n, 5)) * 10 + 0.9) / 10 Then
                        Ｒ階掃出幅１FまたはＲ階腰窓幅１F = Fix(Val(mh.HasiraHutanData(n, 5)) * 10 + 0.9) / 10
                    End If
                    ' Exit For stops the scan at the first matching row for this k, so each group
                    ' feeds at most one of the four maxima.
                    Exit For
                ElseIf mh.HasiraHutanData(n, 8) = k And mh.HasiraHutanData(n, 7) = 2 And mh.HasiraHutanData(n, 0) = 1 Then '階数１
                    If Ｒ階掃出幅２FまたはＲ階腰窓幅２F < Fix(Val(mh.HasiraHutanData(n, 5)) * 10 + 0.9) / 10 Then
                        Ｒ階掃出幅２FまたはＲ階腰窓幅２F = Fix(Val(mh.HasiraHutanData(n, 5)) * 10 + 0.9) / 10
                    End If
                    Exit For
                ElseIf mh.HasiraHutanData(n, 8) = k And mh.HasiraHutanData(n, 7) = 1 And mh.HasiraHutanData(n, 0) = 2 Then
                    ' When Kaidate is not 1, such a row still ends this group's scan but its value
                    ' is not recorded.
                    If mh.Kaidate <> 1 Then Exit For
                    If Ｒ階中間幅１FまたはＲ階袖壁幅１F < Fix(Val(mh.HasiraHutanData(n, 5)) * 10 + 0.9) / 10 Then
                        Ｒ階中間幅１FまたはＲ階袖壁幅１F = Fix(Val(mh.HasiraHutanData(n, 5)) * 10 + 0.9) / 10
                    End If
                    Exit For
                ElseIf mh.HasiraHutanData(n, 8) = k And mh.HasiraHutanData(n, 7) = 2 And mh.HasiraHutanData(n, 0) = 2 Then
                    If mh.Kaidate <> 1 Then Exit For
                    If Ｒ階中間幅２FまたはＲ階袖壁幅２F < Fix(Val(mh.HasiraHutanData(n, 5)) * 10 + 0.9) / 10 Then
                        Ｒ階中間幅２FまたはＲ階袖壁幅２F = Fix(Val(mh.HasiraHutanData(n, 5)) * 10 + 0.9) / 10
                    End If
                    Exit For
                End If
            Next n
        Next k

        ' Equality is exact on Single values, so the label text must parse to the same rounded
        ' number. Text that Val cannot read counts as 0.
        OBJITEM = CSng(Val(Label柱負担３径１階外面積.Text))
        If Ｒ階掃出幅１FまたはＲ階腰窓幅１F <> OBJITEM Then GoTo Err

        OBJITEM = CSng(Val(Label柱負担３径１階内面積.Text))
        If Ｒ階掃出幅２FまたはＲ階腰窓幅２F <> OBJITEM Then GoTo Err

        ' The second pair is compared only when Kaidate is 1, which is the only case in which the
        ' loop records those values.
        If mh.Kaidate = 1 Then
            OBJITEM = CSng(Val(Label柱負担３径２階外面積.Text))
            If Ｒ階中間幅１FまたはＲ階袖壁幅１F <> OBJITEM Then GoTo Err

            OBJITEM = CSng(Val(Label柱負担３径２階内面積.Text))
            If Ｒ階中間幅２FまたはＲ階袖壁幅２F <> OBJITEM Then GoTo Err
        End If
        Exit Sub

Err:
        MessageBox.Show(ml.nhx(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

    End Sub


    ''' <summary>
    ''' Compares the detailed column-load weight labels either with the adopted-weight text boxes or
    ''' with sums of the simplified-weight labels. A Kaidate value other than 0 or 1 skips every
    ''' check.
    ''' </summary>
    Private Sub CheckSyosaiHasiraHutanJuryo()
        Dim Ｒ層屋根小屋長重量合計, OBJITEM As Single



        Ｒ層屋根小屋長重量合計 = 0


        If mh.Kaidate = 0 Then

            ' In adopted-weight mode only these direct comparisons run; the simplified-label sums
            ' below are skipped.
            If mh.KeisanHoho = 11 And mh.建物重量選択Chk Then
                If Val(Label詳細柱負担Ｒ階屋根重量.Text) <> Val(Text屋根採用重量1.Text) Then GoTo Err
                If Val(Label詳細柱負担１階外壁重量.Text) <> Val(Text外壁採用重量1.Text) Then GoTo Err
                If Val(Label詳細柱負担１階内壁重量.Text) <> Val(Text内壁採用重量1.Text) Then GoTo Err
                Exit Sub
            End If
            Ｒ層屋根小屋長重量合計 = CSng(Val(Label簡Ｒ屋根重量.Text) + Val(Label簡Ｒ小屋長重量.Text))

            OBJITEM = CSng(Val(Label詳細柱負担Ｒ階屋根重量.Text))
            If Ｒ層屋根小屋長重量合計 <> OBJITEM Then GoTo Err

            ' These comparisons use Val results as Double, whereas the roof check above compares
            ' Single values.
            If Val(Label簡２壁重量.Text) <> Val(Label詳細柱負担１階外壁重量.Text) Then GoTo Err
            Exit Sub

        ElseIf mh.Kaidate = 1 Then
            If mh.KeisanHoho = 11 And mh.建物重量選択Chk Then

                If Val(Label詳細柱負担Ｒ階屋根重量.Text) <> Val(Text屋根採用重量1.Text) Then GoTo Err
                If Val(Label詳細柱負担２階外壁重量.Text) <> Val(Text外壁採用重量1.Text) Then GoTo Err
                If Val(Label詳細柱負担２階内壁重量.Text) <> Val(Text内壁採用重量1.Text) Then GoTo Err
                If Val(Label詳細柱負担２階床重量.Text) <> Val(Text床採用重量1.Text) Then GoTo Err
                If Val(Label詳細柱負担１階外壁重量.Text) <> Val(Text外壁採用重量2.Text) Then GoTo Err
                If Val(Label詳細柱負担１階内壁重量.Text) <> Val(Text内壁採用重量2.Text) Then GoTo Err
                Exit Sub
            End If

            Ｒ層屋根小屋長重量合計 = CSng(Val(Label簡Ｒ屋根重量.Text) + Val(Label簡Ｒ小屋長重量.Text))

            OBJITEM = CSng(Val(Label詳細柱負担Ｒ階屋根重量.Text))
            If Ｒ層屋根小屋長重量合計 <> OBJITEM Then GoTo Err

            If Val(Label簡２壁重量.Text) <> Val(Label詳細柱負担２階外壁重量.Text) Then GoTo Err

            If Val(Label簡２床長重量.Text) <> Val(Label詳細柱負担２階床重量.Text) Then GoTo Err

            If Val(Label簡１壁重量.Text) <> Val(Label詳細柱負担１階外壁重量.Text) Then GoTo Err
            Exit Sub

        End If
        Exit Sub

' The message is chosen by the same mode test as the comparisons, so each mode shows its own
' warning.
Err:
        If mh.KeisanHoho = 11 And mh.建物重量選択Chk Then
            MessageBox.Show(ml.nhv(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            MessageBox.Show(ml.nhw(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds each storey subtotal by adding roof, attic and eave-wall values to half of each
    ''' wall weight, then checks the result against the subtotal labels.
    ''' </summary>
    Private Sub CheckSyokeiJuryoLabels()
        Dim OBJITEM, Ｒ層屋根小屋長重量合計 As Single

        Ｒ層屋根小屋長重量合計 = 0

        ' Each half wall weight is rounded up to hundredths. For example, 3.45 gives
        ' Fix(172.5+0.9)/100 = 1.73.
        If mh.KeisanHoho = 11 And mh.建物重量選択Chk Then
            Ｒ層屋根小屋長重量合計 = CSng(Val(Text屋根地震時重量1.Text) + Val(Text太陽Ｐ重量1.Text) + Val(Text小屋裏地震時重量1.Text) + Val(Text軒上壁面積12.Text) + _
        Fix(Val(Text外壁採用重量1.Text) * 100 / 2 + 0.9) / 100 + Fix(Val(Text内壁採用重量1.Text) * 100 / 2 + 0.9) / 100)
            OBJITEM = CSng(Val(Label小計重量R層.Text))
            If Ｒ層屋根小屋長重量合計 <> OBJITEM Then GoTo Err

        Else

            Ｒ層屋根小屋長重量合計 = CSng(Val(Label簡Ｒ屋根重量.Text) + Val(Label簡Ｒ小屋地重量.Text) + Val(Text簡軒上壁面積12.Text) + _
            Fix(Val(Label簡２壁重量.Text) * 100 / 2 + 0.9) / 100)

            OBJITEM = CSng(Val(Label小計重量R層.Text))
            If Ｒ層屋根小屋長重量合計 <> OBJITEM Then GoTo Err
        End If

        ' With Kaidate = 1 the second subtotal is also checked. In adopted-weight mode it adds
        ' halves of both wall-weight pairs, then returns.
        If mh.Kaidate = 1 Then

            If mh.KeisanHoho = 11 And mh.建物重量選択Chk Then
                Ｒ層屋根小屋長重量合計 = CSng(Val(Text屋根地震時重量2.Text) + Val(Text太陽Ｐ重量2.Text) + Val(Text小屋裏地震時重量2.Text) + Val(Text床地震時重量1.Text) + Val(Textバル地震時重量1.Text) + Val(Text軒上壁面積22.Text) + _
                Fix(Val(Text外壁採用重量1.Text) * 100 / 2 + 0.9) / 100 + Fix(Val(Text内壁採用重量1.Text) * 100 / 2 + 0.9) / 100 + _
                Fix(Val(Text外壁採用重量2.Text) * 100 / 2 + 0.9) / 100 + Fix(Val(Text内壁採用重量2.Text) * 100 / 2 + 0.9) / 100)
                OBJITEM = CSng(Val(Label小計重量2層.Text))
                If Ｒ層屋根小屋長重量合計 <> OBJITEM Then GoTo Err
                Exit Sub
            End If

            Ｒ層屋根小屋長重量合計 = CSng(Val(Label簡１屋根重量.Text) +
            Val(Label簡１小屋地重量.Text) +
            Val(Label簡２床地重量.Text) +
            Val(Label簡２バ地重量.Text) +
            Val(Text簡軒上壁面積22.Text) +
            Fix(Val(Label簡２壁重量.Text) * 100 / 2 + 0.9) / 100 +
            Fix(Val(Label簡１壁重量.Text) * 100 / 2 + 0.9) / 100)


            OBJITEM = CSng(Val(Label小計重量2層.Text))
            If Ｒ層屋根小屋長重量合計 <> OBJITEM Then GoTo Err
        End If

        Exit Sub
' Reached from any failed subtotal check; the message again depends on the weight mode.
Err:
        If mh.KeisanHoho = 11 And mh.建物重量選択Chk Then
            MessageBox.Show(ml.nht(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            MessageBox.Show(ml.nhu(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

    End Sub


End Class
