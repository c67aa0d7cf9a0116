' Computes, from button clicks, a roof area, a roof floor area, and a solar panel area and weight,
' and shows them as text. The roof-area handler first looks for polygon records in
' ma.mh.MensekiData and sums their areas with the shoelace formula. Without such records, it
' subtracts the second ma.mh.重床面積 total from the first. The handlers share the ma.mh work arrays
' TakakuX, TakakuY and TakakuCount along with several result boxes. On their normal paths, they
' end by blanking the weight and bearing-capacity boxes and, when Check未計算 is ticked, tinting the
' affected groups pale green. Every displayed number is rounded up to two decimals by Fix(x * 100
' + 0.9) / 100 and formatted with ma.ml.kfa().
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in two stages joined by GoTo labels, and every path ends at end3. The first stage fills
    ''' Text屋根面積02 and Text屋根面積2, from polygons via kobetu or from the 重床面積 difference. The second
    ''' stage, from title, fills Text屋根床面積2, from the difference or from polygons via title1.
    ''' </summary>
    Private Sub Button屋根面積計算2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button屋根面積計算2.Click

        Dim i屋根個別面積処理, i屋根床面積処理, iRecCount, i屋根特殊処理 As Integer
        Dim i屋根真壁処理, ii, ix, iy, i積雪時処理, i積雪時床処理 As Integer
        Dim d床面積, d屋根面積, f屋根面積, d床重量, d床面積t, d床重量t, f屋根面積t As Double

        i屋根床面積処理 = 0
        i屋根個別面積処理 = 0
        i屋根真壁処理 = 0
        i積雪時処理 = 0
        i積雪時床処理 = 0
        i屋根特殊処理 = 0
        d床面積 = 0
        d屋根面積 = 0
        f屋根面積 = 0
        d床面積t = 0
        d床重量t = 0
        f屋根面積t = 0

        ' Records for this stage have column 0 = 2 and column 7 = 4, and column 8 holds a region
        ' number from 1 to KobetuMensekiCount. The first match jumps straight to kobetu, leaving
        ' both loops, so any such record takes priority over the 重床面積 difference below.
        i屋根床面積処理 = 2
        For ii = 1 To ma.mh.KobetuMensekiCount
            For iRecCount = 0 To ma.mh.MensekiCount - 1
                If ma.mh.MensekiData(iRecCount, 0) = i屋根床面積処理 And
                ma.mh.MensekiData(iRecCount, 7) = 4 And ma.mh.MensekiData(iRecCount, 8) = ii Then
                    GoTo kobetu
                End If
            Next iRecCount
        Next ii

        ' Always true at this point; reached only when the scan found no matching record.
        If i屋根床面積処理 = 2 Then
            '基本的には２階の床面積を利用ただし、個別面積計算指定がある場合は個別面積計算指定の方を優先して利用する
            If ma.mh.重床面積(1) = 0 And ma.mh.重床面積(2) = 0 Then
                MessageBox.Show(ma.ml.ocs(), ma.ml.ғ(),
                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Label屋根重量2.Text = ""
                Text屋根重量2.Text = ""
                Text屋根採用重量2.Text = ""
                Text屋根地震時重量2.Text = ""
                Text屋根面積02.Text = ""
                Text屋根面積2.Text = ""
                Label150.Text = ma.ml.mxb()
                GoTo title
            End If
            '通常の処理
            d屋根面積 = Val(ma.mh.重床面積(1)) - Val(ma.mh.重床面積(2))
            ' A zero or negative difference shows a message for its case and writes the
            ' ma.ml.kfa() text, the same text used as the number format, into both area boxes
            ' instead of a number.
            If (d屋根面積 <= 0) Then

                If d屋根面積 = 0 Then
                    MessageBox.Show(ma.ml.oct(), ma.ml.ғ(),
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                If d屋根面積 < 0 Then
                    MessageBox.Show(ma.ml.ocu(), ma.ml.ғ(),
                        MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
                Text屋根面積02.Text = ma.ml.kfa()
                Text屋根面積2.Text = ma.ml.kfa()
                Label150.Text = ma.ml.mxb()

                GoTo title
            End If
            ' Only the message text depends on Radio軒の出20; both branches continue into the same
            ' calculation.
            If Radio軒の出20.Checked = True Then
                MessageBox.Show(ma.ml.ocv(), ma.ml.ғ(),
                    MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                MessageBox.Show(ma.ml.ocw(), ma.ml.ғ(),
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' Rounds up to two decimals only when the remainder past the hundredths is at least
            ' 0.001: 30.345 gives 3034.5 + 0.9 = 3035.4, truncated to 30.35, while 30.3405 gives
            ' 3034.95, truncated to 30.34.
            d屋根面積 = Fix(d屋根面積 * 100.0 + 0.9) / 100
            Text屋根面積02.Text = Format(CType(d屋根面積, Double), ma.ml.kfa())
            ' Text屋根面積02 keeps the plain area, and Text屋根面積2 gets it multiplied by the eave
            ' coefficient in Text軒の出係数2, e.g. 30.35 × 1.2 = 36.42. Val returns 0 for a blank or
            ' non-numeric box, which makes this area 0.
            d屋根面積 = Fix(d屋根面積 * Val(Text軒の出係数2.Text) * 100.0 + 0.9) / 100
            Text屋根面積2.Text = Format(CType(d屋根面積, Double), ma.ml.kfa())
            Label150.Text = ma.ml.ocx()

            GoTo title
        End If
        GoTo title

        Dim d個別床面積 As Double
        Dim i全体 As Integer
' Entered only from the scan above, with i屋根床面積処理 still 2 and d屋根面積 still 0, so d屋根面積 collects the
' sum over all regions.
kobetu:
        If i屋根床面積処理 = 2 Then
            MessageBox.Show(ma.ml.ocy(), ma.ml.ғ(),
            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
        Label150.Text = ma.ml.mxb()

        '屋根面積(真壁分)
        '個別面積による処理
        For i屋根特殊処理 = 1 To ma.mh.KobetuMensekiCount
            ' TakakuCount = 1 marks an empty polygon, and TakakuCount is always the next free
            ' vertex index. The first matching record supplies its start (columns 1, 2) and end
            ' (columns 4, 5) as vertices 1 and 2. Each later record appends only its end point, so
            ' the segments have to be stored in chain order.
            ma.mh.TakakuCount = 1
            d床面積 = 0
            For iRecCount = 0 To ma.mh.MensekiCount - 1
                If ma.mh.MensekiData(iRecCount, 0) = i屋根床面積処理 And
                ma.mh.MensekiData(iRecCount, 7) = 4 And ma.mh.MensekiData(iRecCount, 8) = i屋根特殊処理 Then

                    If ma.mh.TakakuCount = 1 Then
                        ma.mh.TakakuX(1) = ma.mh.MensekiData(iRecCount, 1)
                        ma.mh.TakakuY(1) = ma.mh.MensekiData(iRecCount, 2)
                        ma.mh.TakakuX(2) = ma.mh.MensekiData(iRecCount, 4)
                        ma.mh.TakakuY(2) = ma.mh.MensekiData(iRecCount, 5)
                        ma.mh.TakakuCount = 3
                    Else
                        ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.MensekiData(iRecCount, 4)
                        ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.MensekiData(iRecCount, 5)
                        ma.mh.TakakuCount = ma.mh.TakakuCount + 1
                    End If
                End If
            Next iRecCount
            '１面の計算
            If ma.mh.TakakuCount > 1 Then

                ' Regions with no records are skipped. If the last vertex lies within SakuzuGosa
                ' of the first in both X and Y, it is snapped onto the first and dropped from the
                ' count. Otherwise a copy of the first vertex is placed just past the last without
                ' being counted. Either way, vertices 1 to TakakuCount − 1 form the polygon.
                If ma.mh.TakakuX(ma.mh.TakakuCount - 1) >= ma.mh.TakakuX(1) - ma.mh.SakuzuGosa And
            ma.mh.TakakuX(ma.mh.TakakuCount - 1) <= ma.mh.TakakuX(1) + ma.mh.SakuzuGosa And
            (ma.mh.TakakuY(ma.mh.TakakuCount - 1) >= ma.mh.TakakuY(1) - ma.mh.SakuzuGosa And
            ma.mh.TakakuY(ma.mh.TakakuCount - 1) <= ma.mh.TakakuY(1) + ma.mh.SakuzuGosa) Then
                    ma.mh.TakakuX(ma.mh.TakakuCount - 1) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount - 1) = ma.mh.TakakuY(1)
                    ma.mh.TakakuCount = ma.mh.TakakuCount - 1
                Else
                    ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.TakakuY(1)
                End If
                ' Shoelace sum: each vertex's Y times (next X − previous X), wrapping at both
                ' ends, gives twice the signed area. For (0,0), (1000,0), (1000,1000), (0,1000)
                ' the terms are 0, 0, −1,000,000 and −1,000,000, a sum of −2,000,000.
                For iRecCount = 1 To ma.mh.TakakuCount - 1
                    If iRecCount = 1 Then
                        d床面積 = (ma.mh.TakakuX(iRecCount + 1) - ma.mh.TakakuX(ma.mh.TakakuCount - 1)) * ma.mh.TakakuY(iRecCount)
                    Else
                        If iRecCount = ma.mh.TakakuCount - 1 Then
                            d床面積 = d床面積 + (ma.mh.TakakuX(1) - ma.mh.TakakuX(iRecCount - 1)) * ma.mh.TakakuY(iRecCount)
                        Else
                            d床面積 = d床面積 + (ma.mh.TakakuX(iRecCount + 1) - ma.mh.TakakuX(iRecCount - 1)) * ma.mh.TakakuY(iRecCount)
                        End If
                    End If
                Next iRecCount
                ' Abs is needed because the sign only reflects whether the points run clockwise or
                ' counter-clockwise.
                d屋根面積 = d屋根面積 + Math.Abs(d床面積)
            End If
        Next i屋根特殊処理
        ' Dividing by 2,000,000 halves the shoelace sum and divides by 1,000,000, so the square
        ' above becomes 1.00.
        d屋根面積 = d屋根面積 / 2000000
        d屋根面積 = Fix(d屋根面積 * 100.0 + 0.9) / 100
        Text屋根面積02.Text = Format(CType(d屋根面積, Double), ma.ml.kfa())
        ' This path forces the Radio軒の出20 option and copies the total into Text屋根面積2 without
        ' applying the eave coefficient.
        Radio軒の出20.Checked = True
        Text屋根面積2.Text = Text屋根面積02.Text

title:
        ' The second stage starts from cleared counters however the first stage ended; d屋根面積 is
        ' not cleared here but is overwritten or reset before its next use.
        i屋根床面積処理 = 0
        d床面積 = 0
        iRecCount = 0
        i屋根個別面積処理 = 0
        ii = 0
        ix = 0
        i積雪時処理 = 0
        i積雪時床処理 = 0
        i屋根特殊処理 = 0
        AutoCalcRunning = True

        ii = 0  '屋根区画の順番
        ix = 0
        iy = 0
        i屋根床面積処理 = 1
        ' Looks in every region for column 7 = 1 records: ix flags one with column 0 = 1 and iy
        ' one with column 0 = 2. Only when both kinds exist does title1 compute from polygons;
        ' either kind alone falls back to the totals difference.
        For ii = 1 To ma.mh.KobetuMensekiCount

            For iRecCount = 0 To ma.mh.MensekiCount - 1
                If ma.mh.MensekiData(iRecCount, 0) = 1 And
                   ma.mh.MensekiData(iRecCount, 7) = 1 And
                   ma.mh.MensekiData(iRecCount, 8) = ii Then
                    ix = 1
                End If
                If ma.mh.MensekiData(iRecCount, 0) = 2 And
                   ma.mh.MensekiData(iRecCount, 7) = 1 And
                   ma.mh.MensekiData(iRecCount, 8) = ii Then
                    iy = 1
                End If
            Next iRecCount
        Next ii
        If ix = 1 And iy = 1 Then
            GoTo title1      '小屋裏などでの利用　2013/04/26
        End If

        '屋根面積計算    render450参照 2013/04/09
        If i屋根床面積処理 = 1 Then
            '基本的には２階の床面積を利用ただし、個別面積計算指定がある場合は個別面積計算指定の方を優先して利用する
            If ma.mh.重床面積(1) = 0 And ma.mh.重床面積(2) = 0 Then

                ' With both totals zero, Text屋根床面積2 is blanked along with the roof area and weight
                ' boxes.
                MessageBox.Show(ma.ml.ocz(), ma.ml.ғ(),
                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Text屋根床面積2.Text = ""
                Label屋根重量2.Text = ""
                Text屋根重量2.Text = ""
                Text屋根採用重量2.Text = ""
                Text屋根地震時重量2.Text = ""
                Text屋根面積02.Text = ""
                Text屋根面積2.Text = ""
                GoTo end3
            Else
                '通常の処理
                d屋根面積 = Val(ma.mh.重床面積(1)) - Val(ma.mh.重床面積(2))
                ' For zero or negative, the same messages as in the first stage are shown, and
                ' only Text屋根床面積2 receives the kfa() text.
                If (d屋根面積 <= 0) Then

                    If d屋根面積 = 0 Then
                        MessageBox.Show(ma.ml.oct(), ma.ml.ғ(),
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    If d屋根面積 < 0 Then
                        MessageBox.Show(ma.ml.ocu(), ma.ml.ғ(),
                            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                    Text屋根床面積2.Text = ma.ml.kfa()
                    GoTo end3
                End If
                MessageBox.Show(ma.ml.oda(), ma.ml.ғ(),
                MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Same two-decimal round-up as before; no eave coefficient is applied to this
                ' value.
                d屋根面積 = Fix(d屋根面積 * 100.0 + 0.9) / 100
                Text屋根床面積2.Text = Format(CType(d屋根面積, Double), ma.ml.kfa())
            End If
        End If
        GoTo end3

title1:
        MessageBox.Show(ma.ml.odb(), ma.ml.ғ(),
            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        '屋根面積(勾配屋根分)
        '個別面積による処理
        d個別床面積 = 0
        ' d屋根面積 collects the column 0 = 1 polygons and f屋根面積 the column 0 = 2 polygons. f屋根面積 is
        ' still 0 here, since nothing before added to it. ix and iy count the polygons summed in
        ' each pass.
        d屋根面積 = 0
        ix = 0
        iy = 0

        ' Same polygon build, closure snap and shoelace sum as the kobetu loop, filtered on column
        ' 0 = 1 and column 7 = 1.
        For i屋根特殊処理 = 1 To ma.mh.KobetuMensekiCount
            ma.mh.TakakuCount = 1
            d床面積 = 0
            d個別床面積 = 0
            For iRecCount = 0 To ma.mh.MensekiCount - 1
                If ma.mh.MensekiData(iRecCount, 0) = 1 And
                ma.mh.MensekiData(iRecCount, 7) = 1 And ma.mh.MensekiData(iRecCount, 8) = i屋根特殊処理 Then

                    If ma.mh.TakakuCount = 1 Then
                        ma.mh.TakakuX(1) = ma.mh.MensekiData(iRecCount, 1)
                        ma.mh.TakakuY(1) = ma.mh.MensekiData(iRecCount, 2)
                        ma.mh.TakakuX(2) = ma.mh.MensekiData(iRecCount, 4)
                        ma.mh.TakakuY(2) = ma.mh.MensekiData(iRecCount, 5)
                        ma.mh.TakakuCount = 3
                    Else
                        ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.MensekiData(iRecCount, 4)
                        ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.MensekiData(iRecCount, 5)
                        ma.mh.TakakuCount = ma.mh.TakakuCount + 1
                    End If
                End If
            Next iRecCount
            '１面の計算
            If ma.mh.TakakuCount > 1 Then

                If ma.mh.TakakuX(ma.mh.TakakuCount - 1) >= ma.mh.TakakuX(1) - ma.mh.SakuzuGosa And
            ma.mh.TakakuX(ma.mh.TakakuCount - 1) <= ma.mh.TakakuX(1) + ma.mh.SakuzuGosa And
            (ma.mh.TakakuY(ma.mh.TakakuCount - 1) >= ma.mh.TakakuY(1) - ma.mh.SakuzuGosa And
            ma.mh.TakakuY(ma.mh.TakakuCount - 1) <= ma.mh.TakakuY(1) + ma.mh.SakuzuGosa) Then
                    ma.mh.TakakuX(ma.mh.TakakuCount - 1) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount - 1) = ma.mh.TakakuY(1)
                    ma.mh.TakakuCount = ma.mh.TakakuCount - 1
                Else
                    ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.TakakuY(1)
                End If
                For iRecCount = 1 To ma.mh.TakakuCount - 1
                    If iRecCount = 1 Then
                        d床面積 = (ma.mh.TakakuX(iRecCount + 1) - ma.mh.TakakuX(ma.mh.TakakuCount - 1)) * ma.mh.TakakuY(iRecCount)
                    Else
                        If iRecCount = ma.mh.TakakuCount - 1 Then
                            d床面積 = d床面積 + (ma.mh.TakakuX(1) - ma.mh.TakakuX(iRecCount - 1)) * ma.mh.TakakuY(iRecCount)
                        Else
                            d床面積 = d床面積 + (ma.mh.TakakuX(iRecCount + 1) - ma.mh.TakakuX(iRecCount - 1)) * ma.mh.TakakuY(iRecCount)
                        End If
                    End If
                Next iRecCount
                ix = ix + 1
                d屋根面積 = d屋根面積 + Math.Abs(d床面積)

            End If
        Next i屋根特殊処理

        ' Second pass for column 0 = 2; each region's sum is built in d個別床面積 and its absolute
        ' value added to f屋根面積.
        For i屋根特殊処理 = 1 To ma.mh.KobetuMensekiCount
            ma.mh.TakakuCount = 1
            d床面積 = 0
            d個別床面積 = 0
            For iRecCount = 0 To ma.mh.MensekiCount - 1
                If ma.mh.MensekiData(iRecCount, 0) = 2 And
                ma.mh.MensekiData(iRecCount, 7) = 1 And ma.mh.MensekiData(iRecCount, 8) = i屋根特殊処理 Then

                    If ma.mh.TakakuCount = 1 Then
                        ma.mh.TakakuX(1) = ma.mh.MensekiData(iRecCount, 1)
                        ma.mh.TakakuY(1) = ma.mh.MensekiData(iRecCount, 2)
                        ma.mh.TakakuX(2) = ma.mh.MensekiData(iRecCount, 4)
                        ma.mh.TakakuY(2) = ma.mh.MensekiData(iRecCount, 5)
                        ma.mh.TakakuCount = 3
                    Else
                        ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.MensekiData(iRecCount, 4)
                        ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.MensekiData(iRecCount, 5)
                        ma.mh.TakakuCount = ma.mh.TakakuCount + 1
                    End If
                End If
            Next iRecCount
            '１面の計算
            If ma.mh.TakakuCount > 1 Then

                If ma.mh.TakakuX(ma.mh.TakakuCount - 1) >= ma.mh.TakakuX(1) - ma.mh.SakuzuGosa And
            ma.mh.TakakuX(ma.mh.TakakuCount - 1) <= ma.mh.TakakuX(1) + ma.mh.SakuzuGosa And
            (ma.mh.TakakuY(ma.mh.TakakuCount - 1) >= ma.mh.TakakuY(1) - ma.mh.SakuzuGosa And
            ma.mh.TakakuY(ma.mh.TakakuCount - 1) <= ma.mh.TakakuY(1) + ma.mh.SakuzuGosa) Then
                    ma.mh.TakakuX(ma.mh.TakakuCount - 1) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount - 1) = ma.mh.TakakuY(1)
                    ma.mh.TakakuCount = ma.mh.TakakuCount - 1
                Else
                    ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.TakakuY(1)
                End If
                For iRecCount = 1 To ma.mh.TakakuCount - 1
                    If iRecCount = 1 Then
                        d個別床面積 = (ma.mh.TakakuX(iRecCount + 1) - ma.mh.TakakuX(ma.mh.TakakuCount - 1)) * ma.mh.TakakuY(iRecCount)
                    Else
                        If iRecCount = ma.mh.TakakuCount - 1 Then
                            d個別床面積 = d個別床面積 + (ma.mh.TakakuX(1) - ma.mh.TakakuX(iRecCount - 1)) * ma.mh.TakakuY(iRecCount)
                        Else
                            d個別床面積 = d個別床面積 + (ma.mh.TakakuX(iRecCount + 1) - ma.mh.TakakuX(iRecCount - 1)) * ma.mh.TakakuY(iRecCount)
                        End If
                    End If
                Next iRecCount
                iy = iy + 1

                f屋根面積 = f屋根面積 + Math.Abs(d個別床面積)

            End If
        Next i屋根特殊処理

        ' These guards skip the scaling when nothing was summed. Each total is rounded up on its
        ' own before the subtraction.
        If d屋根面積 > 0 Then
            d屋根面積 = d屋根面積 / 2000000
            d屋根面積 = Fix(d屋根面積 * 100.0 + 0.9) / 100
        End If

        If f屋根面積 > 0 Then
            f屋根面積 = f屋根面積 / 2000000
            f屋根面積 = Fix(f屋根面積 * 100.0 + 0.9) / 100
        End If

        ' Only a positive difference is shown, e.g. 82.35 − 60.10 = 22.25; zero or negative shows
        ' a message and blanks the box.
        If (d屋根面積 - f屋根面積 > 0) Then

            Text屋根床面積2.Text = Format(CType(d屋根面積 - f屋根面積, Double), ma.ml.kfa())
        Else
            MessageBox.Show(ma.ml.odc(), ma.ml.ғ(),
                MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Text屋根床面積2.Text = ""
        End If


end3:
        ' Weight results are cleared here. Check布基礎概算 decides which set of bearing-capacity boxes
        ' is cleared.
        Label屋根重量2.Text = ""
        Text屋根重量2.Text = ""
        Text屋根採用重量2.Text = ""
        Text屋根地震時重量2.Text = ""
        If Check布基礎概算.Checked = True Then
            Text布地耐力平家均.Text = ""
            Text布地耐力その他均.Text = ""
            Text布地耐力平家重.Text = ""
            Text布地耐力その他重.Text = ""
            Text布地耐力平家長.Text = ""
            Text布地耐力その他長.Text = ""
            Text布必要地耐力平家.Text = ""
            Text布必要地耐力その他.Text = ""
        Else
            Text地耐力平家.Text = ""
            Text地耐力その他.Text = ""
            Text地耐力上屋平家.Text = ""
            Text地耐力上屋その他.Text = ""
            Text地耐力上屋平家無.Text = ""
            Text地耐力上屋その他無.Text = ""
        End If
        ' With Check未計算 ticked, the roof weight group and the foundation group in use are tinted
        ' pale green (230, 255, 230).
        If Check未計算.Checked = True Then
            Group屋根重量2.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))

            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the panel area stored in ma.mh.重太陽Ｐ面積 at index Kaidate + 1, rounded up to two
    ''' decimals; the early cases leave through title3 at the end.
    ''' </summary>
    Private Sub Button太陽Ｐ面積計算1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button太陽Ｐ面積計算1.Click

        Dim i屋根床面積処理, i屋根個別面積処理, iRecCount, i屋根特殊処理 As Integer
        Dim i屋根真壁処理, ii, ix, i積雪時処理, i積雪時床処理 As Integer
        Dim d床面積, d屋根面積, d床重量, d床面積t, d床重量t, f屋根面積t As Double
        Dim i床面積処理 As Integer
        i屋根床面積処理 = 0
        i屋根個別面積処理 = 0
        i屋根真壁処理 = 0
        i積雪時処理 = 0
        i積雪時床処理 = 0
        i屋根特殊処理 = 0
        d床面積 = 0
        d屋根面積 = 0
        d床面積t = 0
        d床重量t = 0
        f屋根面積t = 0


        ' When TaiyoPsentakuNo is 4, only a message is shown and every box is left unchanged.
        If ma.mh.TaiyoPsentakuNo = 4 Then
            MessageBox.Show(ma.ml.ocn(), ma.ml.ғ(),
            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            GoTo title3
        End If

        ' A zero area blanks the panel area, panel weight and roof weight boxes and may tint the
        ' groups, but leaves the bearing-capacity boxes as they are.
        If ma.mh.重太陽Ｐ面積(ma.mh.Kaidate + 1) = 0 Then
            MessageBox.Show(ma.ml.ocr(), ma.ml.ғ(),
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
            Text太陽Ｐ面積1.Text = ""
            Text太陽Ｐ重量1.Text = ""
            Label屋根重量1.Text = ""
            Text屋根重量1.Text = ""
            Text屋根採用重量1.Text = ""
            Text屋根地震時重量1.Text = ""
            Text太陽Ｐ重量1.Text = ""
            If Check未計算.Checked = True Then
                Me.Group屋根重量1.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))

                Me.GroupBox64.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            GoTo title3
        End If

        MessageBox.Show(ma.ml.ocq(), ma.ml.ғ(),
        MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        d屋根面積 = ma.mh.重太陽Ｐ面積(ma.mh.Kaidate + 1)

        ' e.g. 12.345 gives 1234.5 + 0.9 = 1235.4, truncated to 1235, displayed as 12.35.
        d屋根面積 = Fix(d屋根面積 * 100.0 + 0.9) / 100

        Text太陽Ｐ面積1.Text = Format(CType(d屋根面積, Double), ma.ml.kfa())


        ' Values that depend on the panel area are cleared, including Text太陽Ｐ重量1, so they have to
        ' be computed again.
        Label屋根重量1.Text = ""    '' 2013/06/09
        Text屋根重量1.Text = ""
        Text屋根採用重量1.Text = ""
        Text屋根地震時重量1.Text = ""
        Text太陽Ｐ重量1.Text = ""

        If Check布基礎概算.Checked = True Then
            Text布地耐力平家均.Text = ""
            Text布地耐力その他均.Text = ""
            Text布地耐力平家重.Text = ""
            Text布地耐力その他重.Text = ""
            Text布地耐力平家長.Text = ""
            Text布地耐力その他長.Text = ""
            Text布必要地耐力平家.Text = ""
            Text布必要地耐力その他.Text = ""
        Else
            Text地耐力平家.Text = ""
            Text地耐力その他.Text = ""
            Text地耐力上屋平家.Text = ""
            Text地耐力上屋その他.Text = ""
            Text地耐力上屋平家無.Text = ""
            Text地耐力上屋その他無.Text = ""
        End If
        If Check未計算.Checked = True Then
            Me.Group屋根重量1.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            Me.GroupBox64.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            Else
                Me.Groupベタ基礎概算.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
        End If

title3:

    End Sub

    ''' <summary>
    ''' Panel weight is Val(Text太陽Ｐ荷重1) × Val(Text太陽Ｐ面積1), computed in Single and rounded up to two
    ''' decimals. Val yields 0 for blank or non-numeric text, so an empty box gives a weight of 0.
    ''' </summary>
    Private Sub Button太陽Ｐ重量計算1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button太陽Ｐ重量計算1.Click

        Dim f太陽Ｐ重量, f太陽Ｐ面積 As Single
        Dim d床重量 As Double
        f太陽Ｐ重量 = 0

        ' f太陽Ｐ面積 receives the value of Text太陽Ｐ荷重1, not the area box; the area is read on the next
        ' line.
        f太陽Ｐ面積 = Val(Text太陽Ｐ荷重1.Text)
        f太陽Ｐ重量 = f太陽Ｐ面積 * Val(Text太陽Ｐ面積1.Text)

        ' e.g. 0.25 × 12.34 = 3.085 gives 308.5 + 0.9 = 309.4, truncated to 309, displayed as
        ' 3.09.
        f太陽Ｐ重量 = Fix(f太陽Ｐ重量 * 100 + 0.9) / 100

        Text太陽Ｐ重量1.Text = Format(CType(f太陽Ｐ重量, Double), ma.ml.kfa())

        ' Roof weight and bearing results depend on this weight, so they are cleared; Text太陽Ｐ重量1
        ' keeps the value just written.
        Label屋根重量1.Text = ""
        Text屋根重量1.Text = ""
        Text屋根採用重量1.Text = ""
        Text屋根地震時重量1.Text = ""

        'render440
        If Check布基礎概算.Checked = True Then
            Text布地耐力平家均.Text = ""
            Text布地耐力その他均.Text = ""
            Text布地耐力平家重.Text = ""
            Text布地耐力その他重.Text = ""
            Text布地耐力平家長.Text = ""
            Text布地耐力その他長.Text = ""
            Text布必要地耐力平家.Text = ""
            Text布必要地耐力その他.Text = ""
        Else
            Text地耐力平家.Text = ""
            Text地耐力その他.Text = ""
            Text地耐力上屋平家.Text = ""
            Text地耐力上屋その他.Text = ""
            Text地耐力上屋平家無.Text = ""
            Text地耐力上屋その他無.Text = ""
        End If

        ' Same pale green tint as in the other handlers, covering the roof weight group,
        ' GroupBox64 and the foundation group in use.
        If Check未計算.Checked = True Then
            Me.Group屋根重量1.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            Me.GroupBox64.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            Else
                Me.Groupベタ基礎概算.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
        End If

    End Sub


End Class
