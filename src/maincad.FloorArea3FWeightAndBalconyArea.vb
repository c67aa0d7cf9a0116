' Computes floor and balcony areas from traced outline segments, and turns the entered areas and
' unit loads into floor weights on this form. Each area handler first checks MensekiData for any
' segment of the wanted kind and room number. If one exists, it rebuilds each room's polygon in
' the form-level TakakuX/TakakuY buffers and adds up shoelace areas; otherwise it falls back to a
' stored area in 重床面積 or 重ＢＡＬ面積. Each weight handler writes its normal and seismic weights and
' then calls ClearJisinResultsForRecalc followed by SumJitairyokuWeights. Every handler sets
' AutoCalcRunning True at its start and False before each exit, and rounds results with
' Fix(x*100+0.9)/100 before formatting them with ml.kfa.
Imports System.Math
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '床面積計算３
    Private Sub Button床面積計算3_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles Button床面積計算3.Click

        ' ix walks MensekiData rows and kx walks room numbers 1 to KobetuMensekiCount. 面積積算 holds
        ' one room's doubled shoelace sum, and 面積計 holds the running total over all rooms.
        Dim ix As Integer = 0
        Dim jx As Integer = 0
        Dim kx As Integer = 0
        Dim p98 As Integer = 0
        Dim 面積積算 As Double = 0
        Dim 面積計 As Double = 0

        AutoCalcRunning = True

        ' Only rows with column 0 equal to p98 and column 7 equal to 1 take part in the scan and
        ' in the polygon sum.
        p98 = 1  '1(床)

        ' This loop only checks whether any such row exists. The first match with a room number
        ' from 1 to KobetuMensekiCount jumps to lbl_flg. If KobetuMensekiCount is 0 or nothing
        ' matches, control falls through to the stored-area fallback.
        For kx = 1 To KobetuMensekiCount
            For ix = 0 To MensekiCount - 1
                If MensekiData(ix, 0) = p98 And _
                   MensekiData(ix, 7) = 1 And _
                   MensekiData(ix, 8) = kx Then
                    GoTo lbl_flg
                End If
            Next ix
        Next kx
        ' A stored area of 0 means there is nothing to show, so after the message the area box and
        ' all three weight boxes are blanked.
        If 重床面積(1) = 0 Then
            MessageBox.Show(ml.obu, ml.ғ, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
            Me.Text床面積3.Text = ""
            Me.Text床重量3.Text = ""
            Me.Text床地震時重量3.Text = ""
            Me.Text床採用重量3.Text = ""
        Else
            MessageBox.Show(ml.obv, ml.ғ, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
            面積計 = 重床面積(1)
            面積計 = Fix(面積計 * 100 + 0.9) / 100
            ' Rounding trace: 12.341 becomes 1234.1 + 0.9 = 1235.0, Fix gives 1235, so the result
            ' is 12.35. 12.340 becomes 1234.9, which gives 12.34. Any excess of more than 0.001
            ' over a hundredth is rounded up.
            Me.Text床面積3.Text = Format(面積計, ml.kfa)
            If Kaidate = 2 Then
                Me.Textベタ基礎面.Text = Format(面積計, ml.kfa)
            End If
            Me.Text地耐力床面1.Text = Format(面積計, ml.kfa)
        End If

        ' A new area makes weights derived from the old one stale, so the foundation weight boxes
        ' (only for Kaidate = 2) and the floor weight boxes are cleared here.
        If Kaidate = 2 Then
            Me.Textベタ基礎重.Text = ""
            Me.Textベタ基礎合計重量.Text = ""
            Me.Textベタ基礎採用重量.Text = ""
            Me.Textベタ基礎立上り重量計.Text = ""
        End If
        Me.Text床重量3.Text = ""
        Me.Text床地震時重量3.Text = ""
        Me.Text床採用重量3.Text = ""
        ' When Check未計算 is ticked, the weight group is tinted light green. Button床重量計算3 resets it
        ' to the Control colour once it produces a positive weight.
        If Me.Check未計算.Checked = True Then
            Me.Group床重量3.BackColor = Color.FromArgb(230, 255, 230)
            If Kaidate = 2 And Check布基礎概算.Checked = False Then
                Me.Groupベタ基礎.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

        AutoCalcRunning = False

        Exit Sub

' Polygon path, reached only when at least one matching segment exists.
lbl_flg:
        MessageBox.Show(ml.obw, ml.ғ, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information, _
                        MessageBoxDefaultButton.Button1)

        'コマンド比較用データ
        'p98 = 1 '1(床) 床面積計算に使用
        'MensekiData[面積入力枚数,0～]             データ
        ';  0 床面積計算用 通し番号1(床)～2(天井)～3(ばね・片持梁の荷重) 又は ﾙｰﾌﾊﾞﾙｺﾆｰ計算用 1.バルコニー 2.ルーフバルコニー 入力枚数(ix)
        ';  1 床面積計算用 始点の X 座標                                  又は計算書作成用
        ';  2 床面積計算用 始点の Y 座標
        ';  3 床面積計算用 角  度
        ';  4 床面積計算用 終点の X 座標
        ';  5 床面積計算用 終点の Y 座標
        ';  6 床面積計算用 線  色
        ';  7 床面積計算用 枚数(通し番号) 1(床面積計算用)(ix)～2(ばね・片持梁の荷重用)又は2(バル)
        ';  8 床面積計算用 部屋番号
        'KobetuMensekiCount 個別面積個数 初期値=0

        For kx = 1 To KobetuMensekiCount
            ' Each room rebuilds its outline from index 1 in the shared TakakuX/TakakuY arrays.
            ' While segments are read, TakakuCount stays one past the last stored vertex.
            TakakuCount = 1
            面積積算 = 0
            For ix = 0 To MensekiCount - 1
                If MensekiData(ix, 0) = p98 And _
                   MensekiData(ix, 7) = 1 And _
                   MensekiData(ix, 8) = kx Then
                    ' Segments are expected in drawing order, each starting where the previous one
                    ' ended. The first segment supplies both its start and end points; later
                    ' segments supply only their end points, so their start points are never read.
                    If TakakuCount = 1 Then
                        TakakuX(1) = MensekiData(ix, 1)
                        TakakuY(1) = MensekiData(ix, 2)
                        TakakuX(2) = MensekiData(ix, 4)
                        TakakuY(2) = MensekiData(ix, 5)
                        TakakuCount = 3
                    Else
                        TakakuX(TakakuCount) = MensekiData(ix, 4)
                        TakakuY(TakakuCount) = MensekiData(ix, 5)
                        TakakuCount = TakakuCount + 1
                    End If
                End If
            Next ix
            ' TakakuCount is still 1 only when the room had no matching segment, so such a room
            ' adds nothing to the total.
            If TakakuCount > 1 Then
                ' If the last end point lies within SakuzuGosa of vertex 1 in both X and Y, it is
                ' snapped onto vertex 1 and dropped from the count. For example, the closed
                ' outline A→B, B→C, C→A gives vertices A, B, C with TakakuCount 4.
                If TakakuX(TakakuCount - 1) >= TakakuX(1) - SakuzuGosa And _
                   TakakuX(TakakuCount - 1) <= TakakuX(1) + SakuzuGosa And _
                   TakakuY(TakakuCount - 1) >= TakakuY(1) - SakuzuGosa And _
                   TakakuY(TakakuCount - 1) <= TakakuY(1) + SakuzuGosa Then
                    TakakuX(TakakuCount - 1) = TakakuX(1)
                    TakakuY(TakakuCount - 1) = TakakuY(1)
                    TakakuCount = TakakuCount - 1
                Else
                    ' An open outline keeps its last end point as a real vertex and is closed back
                    ' to vertex 1. This extra copy is not read by the sum, because the sum wraps
                    ' to index 1 explicitly.
                    TakakuX(TakakuCount) = TakakuX(1)
                    TakakuY(TakakuCount) = TakakuY(1)
                End If
                ' Computes the sum of y_i·(x_{i+1} − x_{i−1}) over the n = TakakuCount − 1
                ' vertices. Vertex n is the predecessor of vertex 1, and vertex 1 is the successor
                ' of vertex n. The result is twice the signed area, so Abs lets clockwise and
                ' counter-clockwise outlines count alike. A two-vertex outline gives 0.
                For ix = 1 To TakakuCount - 1
                    If ix = 1 Then
                        面積積算 = (TakakuX(ix + 1) - TakakuX(TakakuCount - 1)) * TakakuY(ix)
                    ElseIf ix = TakakuCount - 1 Then
                        面積積算 = 面積積算 + (TakakuX(1) - TakakuX(ix - 1)) * TakakuY(ix)
                    Else
                        面積積算 = 面積積算 + (TakakuX(ix + 1) - TakakuX(ix - 1)) * TakakuY(ix)
                    End If
                Next ix
                面積計 = 面積計 + Abs(面積積算)
            End If
        Next kx
        面積計 = 面積計 / 2000000

        面積計 = Fix(面積計 * 100 + 0.9) / 100
        ' The division by 2,000,000 halves the doubled sum and scales by 1,000,000. Example: the
        ' square (0,0), (1000,0), (1000,1000), (0,1000) sums to −2,000,000; Abs gives 2,000,000,
        ' so the area is 1.
        Me.Text床面積3.Text = Format(面積計, ml.kfa)
        ' In this path the foundation boxes, including Text地耐力床面1, are written only when Kaidate =
        ' 2.
        If Kaidate = 2 Then
            Me.Textベタ基礎面.Text = Format(面積計, ml.kfa)
            Me.Text地耐力床面1.Text = Format(面積計, ml.kfa)
            Me.Textベタ基礎重.Text = ""
            Me.Textベタ基礎合計重量.Text = ""
            Me.Textベタ基礎採用重量.Text = ""
            Me.Textベタ基礎立上り重量計.Text = ""
        End If
        Me.Text床重量3.Text = ""
        Me.Text床地震時重量3.Text = ""
        Me.Text床採用重量3.Text = ""
        If Me.Check未計算.Checked = True Then
            Me.Group床重量3.BackColor = Color.FromArgb(230, 255, 230)
            If Kaidate = 2 And Check布基礎概算.Checked = False Then
                Me.Groupベタ基礎.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

        AutoCalcRunning = False

    End Sub

    '床重量計算１
    Private Sub Button床重量計算1_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles Button床重量計算1.Click

        '床重量計算個別
        Dim 床仕上値 As Single = 0
        Dim 小屋床値 As Single = 0

        AutoCalcRunning = True

        ' Kaidate = 0 uses two finish loads. Any other value adds Text床仕上重量13 and an attic term.
        ' Val returns 0 for a blank or non-numeric box, so an empty field contributes nothing.
        If Kaidate = 0 Then

            床仕上値 = (Val(Text床仕上重量11.Text) + _
                        Val(Text床仕上重量12.Text) + _
                        Val(Text床積載荷重1.Text)) * _
                        Val(Text床面積1.Text)

            床仕上値 = Fix(床仕上値 * 100 + 0.9) / 100
            ' Example: finishes 0.6 and 0.3 with live load 1.8 over area 50 give (0.6 + 0.3 + 1.8)
            ' × 50 = 135. The result goes to both the computed and the adopted weight boxes, so
            ' any earlier adopted value is replaced.
            Text床重量1.Text = Format(床仕上値, ml.kfa)
            Me.Text床採用重量1.Text = Format(床仕上値, ml.kfa)

            ' Only a positive weight restores the group to the Control colour; zero or a negative
            ' value leaves any tint in place.
            If 床仕上値 > 0 Then
                Me.Group床重量1.BackColor = _
                    System.Drawing.Color.FromKnownColor( _
                    System.Drawing.KnownColor.Control)
            End If

            床仕上値 = (Val(Text床仕上重量11.Text) + _
                        Val(Text床仕上重量12.Text) + _
                        Val(Text床地震時積載荷重1.Text)) * _
                        Val(Text床面積1.Text)

            床仕上値 = Fix(床仕上値 * 100 + 0.9) / 100
            ' The seismic weight uses the same sum with the seismic live load instead of the
            ' normal one, and it is written only to the seismic box.
            Me.Text床地震時重量1.Text = Format(床仕上値, ml.kfa)
        Else

            床仕上値 = (Val(Text床仕上重量11.Text) + _
                        Val(Text床仕上重量12.Text) + _
                        Val(Text床仕上重量13.Text) + _
                        Val(Text床積載荷重1.Text)) * _
                        Val(Text床面積1.Text)

            床仕上値 = Fix(床仕上値 * 100 + 0.9) / 100

            ' The attic term is added only when the attic area is positive, using the attic load
            ' plus the floor live load; otherwise 小屋床値 stays 0. Each part is rounded on its own
            ' before the two are added.
            If Val(Text小屋裏面積11.Text) > 0 Then
                小屋床値 = (Val(Text小屋裏荷重11.Text) + _
                            Val(Text床積載荷重1.Text)) * _
                            Val(Text小屋裏面積11.Text)
                小屋床値 = Fix(小屋床値 * 100 + 0.9) / 100
            End If

            Text床重量1.Text = Format(床仕上値 + 小屋床値, ml.kfa)
            Me.Text床採用重量1.Text = Format(床仕上値 + 小屋床値, ml.kfa)

            If 床仕上値 > 0 Then
                Me.Group床重量1.BackColor = _
                    System.Drawing.Color.FromKnownColor( _
                    System.Drawing.KnownColor.Control)
            End If

            床仕上値 = (Val(Text床仕上重量11.Text) + _
                        Val(Text床仕上重量12.Text) + _
                        Val(Text床仕上重量13.Text) + _
                        Val(Text床地震時積載荷重1.Text)) * _
                        Val(Text床面積1.Text)

            床仕上値 = Fix(床仕上値 * 100 + 0.9) / 100

            ' This is the same attic-area test as above, so the seismic total carries an attic
            ' term exactly when the normal total did, now with the seismic live load.
            If Val(Text小屋裏面積11.Text) > 0 Then
                小屋床値 = (Val(Text小屋裏荷重11.Text) + _
                            Val(Text床地震時積載荷重1.Text)) * _
                            Val(Text小屋裏面積11.Text)
                小屋床値 = Fix(小屋床値 * 100 + 0.9) / 100
            End If

            Me.Text床地震時重量1.Text = Format(床仕上値 + 小屋床値, ml.kfa)
        End If

        ' ClearJisinResultsForRecalc and SumJitairyokuWeights run only after both the normal and the seismic weight fields have been
        ' written.
        ClearJisinResultsForRecalc()
        SumJitairyokuWeights()

        AutoCalcRunning = False
        ' GroupBox67 returns to the Control colour only after the dependent totals have been
        ' rebuilt.
        Me.GroupBox67.BackColor = _
            System.Drawing.Color.FromKnownColor( _
            System.Drawing.KnownColor.Control)

    End Sub

    '床重量計算２
    Private Sub Button床重量計算2_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles Button床重量計算2.Click

        Dim 床仕上値 As Single = 0
        Dim 小屋床値 As Single = 0

        AutoCalcRunning = True

        ' Kaidate 0 or 1 uses two finish loads, while 2 or more adds Text床仕上重量23. Unlike the
        ' first-floor handler, no attic term is computed here.
        If Kaidate <= 1 Then

            床仕上値 = (Val(Text床仕上重量21.Text) + _
                        Val(Text床仕上重量22.Text) + _
                        Val(Text床積載荷重2.Text)) * _
                        Val(Text床面積2.Text)

            床仕上値 = Fix(床仕上値 * 100 + 0.9) / 100
            Me.Text床重量2.Text = Format(床仕上値, ml.kfa)
            Me.Text床採用重量2.Text = Format(床仕上値, ml.kfa)

            If 床仕上値 > 0 Then
                Me.Group床重量2.BackColor = _
                    System.Drawing.Color.FromKnownColor( _
                    System.Drawing.KnownColor.Control)
            End If

            床仕上値 = (Val(Text床仕上重量21.Text) + _
                        Val(Text床仕上重量22.Text) + _
                        Val(Text床地震時積載荷重2.Text)) * _
                        Val(Text床面積2.Text)

            床仕上値 = Fix(床仕上値 * 100 + 0.9) / 100
            Me.Text床地震時重量2.Text = Format(床仕上値, ml.kfa)
        Else

            床仕上値 = (Val(Text床仕上重量21.Text) + _
                        Val(Text床仕上重量22.Text) + _
                        Val(Text床仕上重量23.Text) + _
                        Val(Text床積載荷重2.Text)) * _
                        Val(Text床面積2.Text)

            床仕上値 = Fix(床仕上値 * 100 + 0.9) / 100
            Text床重量2.Text = Format(床仕上値, ml.kfa)
            Me.Text床採用重量2.Text = Format(床仕上値, ml.kfa)


            If 床仕上値 > 0 Then
                Me.Group床重量2.BackColor = _
                    System.Drawing.Color.FromKnownColor( _
                    System.Drawing.KnownColor.Control)
            End If
            床仕上値 = (Val(Text床仕上重量21.Text) + _
                        Val(Text床仕上重量22.Text) + _
                        Val(Text床仕上重量23.Text) + _
                        Val(Text床地震時積載荷重2.Text)) * Val(Text床面積2.Text)
            床仕上値 = Fix(床仕上値 * 100 + 0.9) / 100
            Text床地震時重量2.Text = Format(床仕上値, ml.kfa)
        End If


        ' Same follow-up as the first-floor weight handler: dependent seismic results are cleared,
        ' then the totals are summed again.
        ClearJisinResultsForRecalc()
        SumJitairyokuWeights()

        AutoCalcRunning = False
        Me.GroupBox67.BackColor = _
            System.Drawing.Color.FromKnownColor( _
            System.Drawing.KnownColor.Control)

    End Sub

    '床重量計算３
    Private Sub Button床重量計算3_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles Button床重量計算3.Click

        Dim 床仕上値 As Single = 0
        Dim 小屋床値 As Single = 0

        AutoCalcRunning = True

        床仕上値 = (Val(Text床仕上重量31.Text) + _
                    Val(Text床仕上重量32.Text) + _
                    Val(Text床積載荷重3.Text)) * _
                    Val(Text床面積3.Text)

        床仕上値 = Fix(床仕上値 * 100 + 0.9) / 100
        小屋床値 = Fix(小屋床値 * 100 + 0.9) / 100
        ' This weight uses the two-finish formula for every Kaidate, reading the area that the
        ' floor-area-3 handler writes into Text床面積3.
        Me.Text床重量3.Text = Format(床仕上値, ml.kfa)

        Me.Text床採用重量3.Text = Format(床仕上値, ml.kfa)

        If 床仕上値 > 0 Then
            Me.Group床重量3.BackColor = _
                System.Drawing.Color.FromKnownColor( _
                System.Drawing.KnownColor.Control)
        End If

        床仕上値 = (Val(Text床仕上重量31.Text) + _
                    Val(Text床仕上重量32.Text) + _
                    Val(Text床地震時積載荷重3.Text)) * _
                    Val(Text床面積3.Text)

        床仕上値 = Fix(床仕上値 * 100 + 0.9) / 100
        小屋床値 = Fix(小屋床値 * 100 + 0.9) / 100
        ' The seismic weight differs only by the seismic live load and does not touch the adopted
        ' weight box.
        Me.Text床地震時重量3.Text = Format(床仕上値, ml.kfa)

        ClearJisinResultsForRecalc()
        SumJitairyokuWeights()

        AutoCalcRunning = False

        Me.GroupBox67.BackColor = _
            System.Drawing.Color.FromKnownColor( _
            System.Drawing.KnownColor.Control)

    End Sub

    'MensekiData 'Sub 作図面積表()である　'自動計算のコードの構成(1)
    'Sub 作図面積表()において選択床面積をMensekiData(?x, ?0～8)に格納した
    'MensekiData(?x, 7)には 1:面積計算  2:ばね・片持梁 3:バルコニー 4:ルーフバルコニー
    'という情報が入っている
    'MensekiData[面積入力枚数,0～]             データ
    ';  0 床面積計算用 通し番号1(床)～2(天井)～3(ばね・片持梁の荷重) 又は ﾙｰﾌﾊﾞﾙｺﾆｰ計算用 1.バルコニー 2.ルーフバルコニー 入力枚数(ix)
    ';  1 床面積計算用 始点の X 座標                                  又は計算書作成用
    ';  2 床面積計算用 始点の Y 座標
    ';  3 床面積計算用 角  度
    ';  4 床面積計算用 終点の X 座標
    ';  5 床面積計算用 終点の Y 座標
    ';  6 床面積計算用 線  色
    ';  7 床面積計算用 枚数(通し番号) 1(床面積計算用)(ix)～2(ばね・片持梁の荷重用)又は2(バル)
    ';  8 床面積計算用 部屋番号

    'バル面積計算１
    Private Sub Buttonバル床面積計算1_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles Buttonバル床面積計算1.Click

        ' Variables have the same roles as in the floor-area handler, but rows are matched on
        ' column 7 equal to 2.
        Dim ix As Integer = 0
        Dim jx As Integer = 0
        Dim kx As Integer = 0
        Dim p98 As Integer = 0
        Dim 面積積算 As Double = 0
        Dim 面積計 As Double = 0

        AutoCalcRunning = True

        ' Kaidate 1 matches kind 2 and Kaidate 2 matches kind 3 in column 0. For any other
        ' Kaidate, p98 stays 0 and the scan matches rows whose column 0 is 0. If none of those
        ' match, neither fallback branch below runs, and the area box keeps its old text.
        If Kaidate = 1 Then
            p98 = 2
        ElseIf Kaidate = 2 Then
            p98 = 3
        End If

        For kx = 1 To KobetuMensekiCount
            For ix = 0 To MensekiCount - 1
                If MensekiData(ix, 0) = p98 And _
                   MensekiData(ix, 7) = 2 And _
                   MensekiData(ix, 8) = kx Then
                    GoTo lbl_flg
                End If
            Next ix
        Next kx

        ' The fallback chooses the stored area by kind: 重ＢＡＬ面積(2) when p98 is 3 and 重ＢＡＬ面積(1) when
        ' p98 is 2. A stored 0 blanks the area box and all weight boxes after the message.
        If p98 = 3 Then
            If 重ＢＡＬ面積(2) = 0 Then
                MessageBox.Show(ml.obq, ml.ғ, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                Me.Textバル面積1.Text = ""
                Me.Textバル重量1.Text = ""
                Me.Textバル地震時重量1.Text = ""
                Me.Textバル採用重量1.Text = ""
            Else
                MessageBox.Show(ml.obr, ml.ғ, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                面積計 = 重ＢＡＬ面積(2)
                面積計 = Fix(面積計 * 100 + 0.9) / 100
                Me.Textバル面積1.Text = Format(面積計, ml.kfa)
            End If

        ElseIf p98 = 2 Then
            If 重ＢＡＬ面積(1) = 0 Then
                MessageBox.Show(ml.obs, ml.ғ, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                Me.Textバル面積1.Text = ""
                Me.Textバル重量1.Text = ""
                Me.Textバル地震時重量1.Text = ""
                Me.Textバル採用重量1.Text = ""
            Else
                MessageBox.Show(ml.obt, ml.ғ, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                面積計 = 重ＢＡＬ面積(1)
                面積計 = Fix(面積計 * 100 + 0.9) / 100
                Me.Textバル面積1.Text = Format(面積計, ml.kfa)
            End If
        End If

        ' The balcony weight boxes are blanked in every fallback outcome, including p98 = 0,
        ' because they depend on the area.
        Me.Textバル重量1.Text = ""
        Me.Textバル地震時重量1.Text = ""
        Me.Textバル採用重量1.Text = ""

        ' The balcony weight group is tinted light green when Check未計算 is ticked.
        If Me.Check未計算.Checked = True Then
            Me.Groupバルコニー重量1.BackColor = _
                System.Drawing.Color.FromArgb(230, 255, 230)
        End If
        AutoCalcRunning = False

        Exit Sub

lbl_flg:
        'コマンド比較用データ
        'p98 = 2 ルーフバルコニー面積計算に使用
        '　　　３床面積を１とする
        'p98 = 1 '1(床) 床面積計算に使用
        'MensekiData[面積入力枚数,0～]             データ
        ';  0 床面積計算用 通し番号1(床)～2(天井)～3(ばね・片持梁の荷重) 又は ﾙｰﾌﾊﾞﾙｺﾆｰ計算用 1.バルコニー 2.ルーフバルコニー 入力枚数(ix)
        ';  1 床面積計算用 始点の X 座標                                  又は計算書作成用
        ';  2 床面積計算用 始点の Y 座標
        ';  3 床面積計算用 角  度
        ';  4 床面積計算用 終点の X 座標
        ';  5 床面積計算用 終点の Y 座標
        ';  6 床面積計算用 線  色
        ';  7 床面積計算用 枚数(通し番号) 1(床面積計算用)(ix)～2(ばね・片持梁の荷重用)又は2(バル)
        ';  8 床面積計算用 部屋番号
        'KobetuMensekiCount 個別面積個数 初期値=0

        For kx = 1 To KobetuMensekiCount
            ' This repeats the floor handler's polygon rebuild, SakuzuGosa closing check and
            ' shoelace sum, but only for rows with column 0 equal to p98 and column 7 equal to 2.
            TakakuCount = 1
            面積積算 = 0
            For ix = 0 To MensekiCount - 1
                If MensekiData(ix, 0) = p98 And _
                   MensekiData(ix, 7) = 2 And _
                   MensekiData(ix, 8) = kx Then
                    If TakakuCount = 1 Then
                        TakakuX(1) = MensekiData(ix, 1)
                        TakakuY(1) = MensekiData(ix, 2)
                        TakakuX(2) = MensekiData(ix, 4)
                        TakakuY(2) = MensekiData(ix, 5)
                        TakakuCount = 3
                    Else
                        TakakuX(TakakuCount) = MensekiData(ix, 4)
                        TakakuY(TakakuCount) = MensekiData(ix, 5)
                        TakakuCount = TakakuCount + 1
                    End If
                End If
            Next ix
            If TakakuCount > 1 Then
                If TakakuX(TakakuCount - 1) >= TakakuX(1) - SakuzuGosa And _
                   TakakuX(TakakuCount - 1) <= TakakuX(1) + SakuzuGosa And _
                   TakakuY(TakakuCount - 1) >= TakakuY(1) - SakuzuGosa And _
                   TakakuY(TakakuCount - 1) <= TakakuY(1) + SakuzuGosa Then
                    TakakuX(TakakuCount - 1) = TakakuX(1)
                    TakakuY(TakakuCount - 1) = TakakuY(1)
                    TakakuCount = TakakuCount - 1
                Else
                    TakakuX(TakakuCount) = TakakuX(1)
                    TakakuY(TakakuCount) = TakakuY(1)
                End If
                For ix = 1 To TakakuCount - 1
                    If ix = 1 Then
                        面積積算 = (TakakuX(ix + 1) - TakakuX(TakakuCount - 1)) * TakakuY(ix)
                    ElseIf ix = TakakuCount - 1 Then
                        面積積算 = 面積積算 + (TakakuX(1) - TakakuX(ix - 1)) * TakakuY(ix)
                    Else
                        面積積算 = 面積積算 + (TakakuX(ix + 1) - TakakuX(ix - 1)) * TakakuY(ix)
                    End If
                Next ix
                面積計 = 面積計 + Abs(面積積算)
            End If
        Next kx
        面積計 = 面積計 / 2000000
        面積計 = Fix(面積計 * 100 + 0.9) / 100
        ' Unlike the floor handler, no foundation boxes are touched: only the balcony area is
        ' written and its three weight boxes are cleared.
        Me.Textバル面積1.Text = Format(面積計, ml.kfa)
        Me.Textバル重量1.Text = ""
        Me.Textバル地震時重量1.Text = ""
        Me.Textバル採用重量1.Text = ""

        If Me.Check未計算.Checked = True Then
            Me.Groupバルコニー重量1.BackColor = _
                System.Drawing.Color.FromArgb(230, 255, 230)
        End If
        AutoCalcRunning = False

    End Sub

End Class
