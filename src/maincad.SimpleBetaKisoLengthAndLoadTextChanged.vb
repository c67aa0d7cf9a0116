' Sums wall run lengths for the current storey from the KabetyoData table when a button is
' pressed, and blanks dependent load results when their inputs are edited. The length button makes
' two passes over the same rows: first the rows whose column 7 is 1, then the rows where it is 2,
' and each total goes to its own box. Every TextChanged handler here only blanks result boxes,
' including the shared 地耐力 group, and computes nothing itself. Each handler returns at once while
' AutoCalcRunning is True. The check boxes Check簡未計算 and Check未計算 decide whether affected groups
' are tinted light green.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

#Region "ボタン"

    ''' <summary>
    ''' Both totals are built the same way. A row counts when column 0 equals the storey number and
    ''' column 7 selects the kind, 1 for the outer total and 2 for the inner. The outer result is
    ''' written before inner rows are looked for, so a missing inner set still leaves the new outer
    ''' length on screen.
    ''' </summary>
    Private Sub Button簡ベタ基礎立上り長計算_Click(sender As System.Object, e As System.EventArgs) Handles Button簡ベタ基礎立上り長計算.Click

        Dim i, iKaidate, flg As Integer
        Dim dbl1, dbl2 As Single

        i = 0
        flg = 0
        dbl1 = 0
        dbl2 = 0

        ' Rows store the storey in column 0 as one more than Kaidate, so Kaidate 0 matches rows
        ' holding 1.
        iKaidate = Kaidate + 1

        ' This loop is only an existence check. It jumps to true1 at the first matching row, and
        ' if it finishes without a match the error path below runs.
        For i = 0 To KabetyoCount - 1
            If KabetyoData(i, 0) = iKaidate And KabetyoData(i, 7) = 1 Then
                GoTo true1
            End If
        Next

        ' With no outer rows for this storey, the handler reports it, blanks the outer length and
        ' the four weight and total boxes, and stops before the inner pass is tried.
        MessageBox.Show(My.Resources.Message353 & vbCrLf & My.Resources.Message354, My.Resources.ページ検索エラー, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Text簡ベタ基礎外立長.Text = ""
        Text簡ベタ基礎外立重.Text = ""
        Text簡ベタ基礎外立重下.Text = ""
        Text簡ベタ基礎合計重量.Text = ""
        Text簡ベタ基礎立上り重量計.Text = ""
        Exit Sub

true1:

        ' Each matching row is treated as a segment from (col1, col2) to (col4, col5). When one
        ' coordinate pair is equal, the absolute difference of the other pair is added; otherwise
        ' the straight-line length is added. For example, (0,0)-(0,2500) adds 2500 and
        ' (0,0)-(3000,4000) adds 5000.
        For i = 0 To KabetyoCount - 1
            If KabetyoData(i, 0) = iKaidate And KabetyoData(i, 7) = 1 Then
                If KabetyoData(i, 2) = KabetyoData(i, 5) Then
                    dbl1 = dbl1 + Math.Abs(KabetyoData(i, 1) - KabetyoData(i, 4))
                ElseIf KabetyoData(i, 1) = KabetyoData(i, 4) Then
                    dbl1 = dbl1 + Math.Abs(KabetyoData(i, 2) - KabetyoData(i, 5))
                Else
                    dbl2 = Math.Sqrt(Math.Abs(KabetyoData(i, 1) - KabetyoData(i, 4)) ^ 2 + Math.Abs(KabetyoData(i, 2) - KabetyoData(i, 5)) ^ 2)
                    dbl1 = dbl1 + dbl2
                End If
            End If
        Next

        ' The total is divided by 1000 and kept to two decimals, rounding up unless the remainder
        ' is under a tenth of a hundredth. 12341 becomes Fix(1234.1 + 0.9) = 1235, giving 12.35.
        ' 12340.5 becomes Fix(1234.95) = 1234, giving 12.34. The sum is never negative, since
        ' every term is an absolute value or a square root.
        dbl1 = Fix(dbl1 / 10 + 0.9) / 100

        ' Each time a new outer length is written, the outer weight boxes and both totals are
        ' blanked alongside it.
        Text簡ベタ基礎外立長.Text = Format(dbl1, ml.数値2)
        Text簡ベタ基礎外立重.Text = ""
        Text簡ベタ基礎外立重下.Text = ""
        Text簡ベタ基礎合計重量.Text = ""
        Text簡ベタ基礎立上り重量計.Text = ""

        ' The accumulator is reset so the inner total starts from zero. dbl2 needs no reset
        ' because it is reassigned before each use.
        dbl1 = 0

        ' This is the same existence check as above, applied to inner rows where column 7 is 2.
        For i = 0 To KabetyoCount - 1
            If KabetyoData(i, 0) = iKaidate And KabetyoData(i, 7) = 2 Then
                GoTo true2
            End If
        Next

        ' Without inner rows, only the inner length and inner weight are blanked, and the outer
        ' length written above stays.
        MessageBox.Show(My.Resources.Message355, My.Resources.ページ検索エラー, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Text簡ベタ基礎内立長.Text = ""
        Text簡ベタ基礎内立重.Text = ""
        Exit Sub

true2:

        ' The segment-length rules are the same as in the outer pass.
        For i = 0 To KabetyoCount - 1
            If KabetyoData(i, 0) = iKaidate And KabetyoData(i, 7) = 2 Then
                If KabetyoData(i, 2) = KabetyoData(i, 5) Then
                    dbl1 = dbl1 + Math.Abs(KabetyoData(i, 1) - KabetyoData(i, 4))
                ElseIf KabetyoData(i, 1) = KabetyoData(i, 4) Then
                    dbl1 = dbl1 + Math.Abs(KabetyoData(i, 2) - KabetyoData(i, 5))
                Else
                    dbl2 = Math.Sqrt(Math.Abs(KabetyoData(i, 1) - KabetyoData(i, 4)) ^ 2 + Math.Abs(KabetyoData(i, 2) - KabetyoData(i, 5)) ^ 2)
                    dbl1 = dbl1 + dbl2
                End If
            End If
        Next

        ' The rounding is the same as for the outer total, e.g. a sum of 8000 gives Fix(800.9) /
        ' 100 = 8.
        dbl1 = Fix(dbl1 / 10 + 0.9) / 100

        Text簡ベタ基礎内立長.Text = Format(dbl1, ml.数値2)
        Text簡ベタ基礎内立重.Text = ""

    End Sub

#End Region

#Region "ラジオボタン"

    ''' <summary>
    ''' This handler is bound only to the preview button's CheckedChanged, which fires when it
    ''' becomes checked and when it becomes unchecked. Switching to print therefore lands here too,
    ''' which is why the print button is tested first.
    ''' </summary>
    Private Sub Radio表示プレビュー_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Radio表示プレビュー.CheckedChanged

        If Radio表示印刷.Checked = True Then
            Numeric部数.Enabled = True
        ElseIf Radio表示プレビュー.Checked = True Then
            Numeric部数.Enabled = False
            ' Preview always leaves the copy count at 1. If neither option is checked, Numeric部数
            ' is left as it is.
            Numeric部数.Value = 1
        End If

    End Sub

#End Region

#Region "改定前 ＞ 簡易入力"

#Region "Ｒ階床梁 幅 ＞ 積載荷重"

    ''' <summary>
    ''' Despite its name, this handler is bound to the R roof snow, insulation, solar, roofing-load
    ''' and area boxes. It blanks the R load total and weight label and the eleven shared 地耐力 result
    ''' boxes.
    ''' </summary>
    Private Sub Text簡Ｒ床梁幅_TextChanged(sender As Object, e As System.EventArgs) Handles Text簡Ｒ積雪荷重.TextChanged, Text簡Ｒ断熱荷重.TextChanged, Text簡Ｒ太陽荷重.TextChanged, Text簡Ｒ屋根荷重.TextChanged, Text簡Ｒ屋根面積.TextChanged

        ' While AutoCalcRunning is True, text written to these boxes changes nothing else, so the
        ' results stay in place.
        If AutoCalcRunning = True Then Exit Sub

        Text簡Ｒ荷重合計.Text = ""
        Label簡Ｒ屋根重量.Text = ""

        Text簡地耐力重量1.Text = ""
        Text簡地耐力重量2.Text = ""
        Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = ""
        Text簡地耐力重量計.Text = ""
        Text簡地耐力平家.Text = ""
        Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = ""
        Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = ""
        Text簡地耐力上屋その他無.Text = ""

        ' When Check簡未計算 is checked, light green (230, 255, 230) marks the roof group and
        ' GroupBox95. Nothing in this handler restores the original colour.
        If Check簡未計算.Checked = True Then

            Group簡Ｒ階屋根.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox95.BackColor = Color.FromArgb(230, 255, 230)

        End If

    End Sub

#End Region

#Region "Ｒ階小屋束 幅 ＞ 積載荷重"

    ''' <summary>
    ''' Attic-strut inputs also blank the R roof total, because it sits above both 小屋 sub-totals,
    ''' and those sub-totals and their weight labels are cleared as well.
    ''' </summary>
    Private Sub Text簡Ｒ小屋束幅_TextChanged(sender As Object, e As System.EventArgs) Handles Text簡Ｒ小屋地積載.TextChanged, Text簡Ｒ小屋長積載.TextChanged, Text簡Ｒ小屋荷重.TextChanged, Text簡Ｒ小屋面積.TextChanged
        ' 簡易入力　Ｒ階小屋束 ＞ 積載荷重

        If AutoCalcRunning = True Then Exit Sub

        Text簡Ｒ荷重合計.Text = ""
        Label簡Ｒ屋根重量.Text = ""

        Text簡Ｒ小屋長荷重計.Text = ""
        Label簡Ｒ小屋長重量.Text = ""
        Text簡Ｒ小屋地荷重計.Text = ""
        Label簡Ｒ小屋地重量.Text = ""

        Text簡地耐力重量1.Text = ""
        Text簡地耐力重量2.Text = ""
        Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = ""
        Text簡地耐力重量計.Text = ""
        Text簡地耐力平家.Text = ""
        Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = ""
        Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = ""
        Text簡地耐力上屋その他無.Text = ""

        If Check簡未計算.Checked = True Then

            Group簡Ｒ階屋根.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox95.BackColor = Color.FromArgb(230, 255, 230)

        End If

    End Sub

#End Region

#Region "２階外壁 幅 ＞ 積載荷重"

    ''' <summary>
    ''' Wall inputs blank only the second-floor wall total and the shared 地耐力 boxes. Roof and floor
    ''' results are untouched.
    ''' </summary>
    Private Sub Text簡２外壁面積_TextChanged(sender As Object, e As System.EventArgs) Handles Text簡２壁開荷重.TextChanged, Text簡２壁断荷重.TextChanged, Text簡２内荷重.TextChanged, Text簡２外荷重.TextChanged, Text簡２壁床面積.TextChanged
        ' 簡易入力　２階外壁 ＞ 積載荷重

        If AutoCalcRunning = True Then Exit Sub

        Text簡２壁荷重計.Text = ""
        Label簡２壁重量.Text = ""

        Text簡地耐力重量1.Text = ""
        Text簡地耐力重量2.Text = ""
        Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = ""
        Text簡地耐力重量計.Text = ""
        Text簡地耐力平家.Text = ""
        Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = ""
        Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = ""
        Text簡地耐力上屋その他無.Text = ""

        If Check簡未計算.Checked = True Then

            Group簡２壁.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox95.BackColor = Color.FromArgb(230, 255, 230)

        End If

    End Sub

#End Region

#Region "２階床根太 幅 ＞ 積載荷重"

    Private Sub Text簡２床根太幅_TextChanged(sender As Object, e As System.EventArgs) Handles Text簡２床地積載.TextChanged, Text簡２床長積載.TextChanged, Text簡２床荷重.TextChanged, Text簡２床面積.TextChanged
        ' 簡易入力　２階床根太 ＞ 積載荷重

        If AutoCalcRunning = True Then Exit Sub

        Text簡２床長荷重計.Text = ""
        Label簡２床長重量.Text = ""
        Text簡２床地荷重計.Text = ""
        Label簡２床地重量.Text = ""

        Text簡地耐力重量1.Text = ""
        Text簡地耐力重量2.Text = ""
        Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = ""
        Text簡地耐力重量計.Text = ""
        Text簡地耐力平家.Text = ""
        Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = ""
        Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = ""
        Text簡地耐力上屋その他無.Text = ""

        ' Only when Kaidate is 0 are the raft weights blanked and Text簡２床面積 copied into
        ' Text簡ベタ基礎面. For other values the raft boxes are left as they are.
        If Kaidate = 0 Then
            Text簡ベタ基礎重.Text = ""
            Text簡ベタ基礎立上り重量計.Text = ""
            Text簡ベタ基礎合計重量.Text = ""

            Text簡ベタ基礎面.Text = Text簡２床面積.Text
        End If

        If Check簡未計算.Checked = True Then

            Group簡２床.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox95.BackColor = Color.FromArgb(230, 255, 230)

            ' The raft group is tinted under the same Kaidate 0 condition that copied the area
            ' above.
            If Kaidate = 0 Then
                Group簡ベタ基礎.BackColor = Color.FromArgb(230, 255, 230)
            End If

        End If

    End Sub

#End Region

#Region "２階ベランダ梁間 幅 ＞ 積載荷重"

    ''' <summary>
    ''' This handler is also bound to Text簡２バ面積 and both balcony snow boxes. It blanks both balcony
    ''' sub-totals and their weight labels.
    ''' </summary>
    Private Sub Text簡２バ面積_TextChanged(sender As Object, e As System.EventArgs) Handles Text簡２バ面積.TextChanged, Text簡２バ地積載.TextChanged, Text簡２バ長積載.TextChanged, Text簡２バ荷重.TextChanged, Text簡２バ積雪荷重2.TextChanged, Text簡２バ積雪荷重1.TextChanged
        ' 簡易入力　２階ベランダ梁間 ＞ 積載荷重

        If AutoCalcRunning = True Then Exit Sub

        Text簡２バ長積荷重計.Text = ""
        Label簡２バ長重量.Text = ""
        Text簡２バ地積荷重計.Text = ""
        Label簡２バ地重量.Text = ""

        Text簡地耐力重量1.Text = ""
        Text簡地耐力重量2.Text = ""
        Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = ""
        Text簡地耐力重量計.Text = ""
        Text簡地耐力平家.Text = ""
        Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = ""
        Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = ""
        Text簡地耐力上屋その他無.Text = ""

        If Check簡未計算.Checked = True Then

            Group簡２バ.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox95.BackColor = Color.FromArgb(230, 255, 230)

        End If

    End Sub

#End Region

#Region "１階床梁 幅 ＞ 積載荷重"

    ''' <summary>
    ''' This mirrors the R roof handler for the first-floor roof group: the same five kinds of
    ''' input, its own total and label, and the same eleven shared boxes.
    ''' </summary>
    Private Sub Text簡１床梁幅_TextChanged(sender As Object, e As System.EventArgs) Handles Text簡１屋根面積.TextChanged, Text簡１積雪荷重.TextChanged, Text簡１断熱荷重.TextChanged, Text簡１太陽荷重.TextChanged, Text簡１屋根荷重.TextChanged

        If AutoCalcRunning = True Then Exit Sub

        Text簡１荷重合計.Text = ""
        Label簡１屋根重量.Text = ""

        Text簡地耐力重量1.Text = ""
        Text簡地耐力重量2.Text = ""
        Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = ""
        Text簡地耐力重量計.Text = ""
        Text簡地耐力平家.Text = ""
        Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = ""
        Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = ""
        Text簡地耐力上屋その他無.Text = ""

        If Check簡未計算.Checked = True Then

            Group簡１屋根.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox95.BackColor = Color.FromArgb(230, 255, 230)

        End If

    End Sub

#End Region

#Region "１階小屋束 幅 ＞ 積載荷重"

    ''' <summary>
    ''' First-floor attic inputs blank the first-floor roof total as well as both 小屋 sub-totals, as
    ''' in the R attic handler.
    ''' </summary>
    Private Sub Text簡１小屋束幅_TextChanged(sender As Object, e As System.EventArgs) Handles Text簡１小屋地積載.TextChanged, Text簡１小屋長積載.TextChanged, Text簡１小屋荷重.TextChanged, Text簡１小屋面積.TextChanged
        ' 簡易入力　１階小屋束 ＞ 積載荷重

        If AutoCalcRunning = True Then Exit Sub

        Text簡１荷重合計.Text = ""
        Label簡１屋根重量.Text = ""

        Text簡１小屋長荷重計.Text = ""
        Label簡１小屋長重量.Text = ""
        Text簡１小屋地荷重計.Text = ""
        Label簡１小屋地重量.Text = ""

        Text簡地耐力重量1.Text = ""
        Text簡地耐力重量2.Text = ""
        Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = ""
        Text簡地耐力重量計.Text = ""
        Text簡地耐力平家.Text = ""
        Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = ""
        Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = ""
        Text簡地耐力上屋その他無.Text = ""

        If Check簡未計算.Checked = True Then

            Group簡１屋根.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox95.BackColor = Color.FromArgb(230, 255, 230)

        End If

    End Sub

#End Region

#Region "１階外壁 幅 ＞ 積載荷重"

    ''' <summary>
    ''' First-floor wall inputs invalidate only the first-floor wall total and the shared boxes.
    ''' </summary>
    Private Sub Text簡１外壁面積_TextChanged(sender As Object, e As System.EventArgs) Handles Text簡１壁床面積.TextChanged, Text簡１壁開荷重.TextChanged, Text簡１壁断荷重.TextChanged, Text簡１内荷重.TextChanged, Text簡１外荷重.TextChanged
        ' 簡易入力　１階外壁 ＞ 積載荷重

        If AutoCalcRunning = True Then Exit Sub

        Text簡１壁荷重計.Text = ""
        Label簡１壁重量.Text = ""

        Text簡地耐力重量1.Text = ""
        Text簡地耐力重量2.Text = ""
        Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = ""
        Text簡地耐力重量計.Text = ""
        Text簡地耐力平家.Text = ""
        Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = ""
        Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = ""
        Text簡地耐力上屋その他無.Text = ""

        If Check簡未計算.Checked = True Then

            Group簡１壁.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox95.BackColor = Color.FromArgb(230, 255, 230)

        End If

    End Sub

#End Region

#Region "１階床根太 幅 ＞ 積載荷重"

    ''' <summary>
    ''' Unlike the second-floor version, this handler copies Text簡１床面積 into Text簡ベタ基礎面 and blanks
    ''' the raft weights whatever Kaidate is. When Check簡未計算 is checked, it also always tints
    ''' Group簡ベタ基礎.
    ''' </summary>
    Private Sub Text簡１床根太幅_TextChanged(sender As Object, e As System.EventArgs) Handles Text簡１床面積.TextChanged, Text簡１床地積載.TextChanged, Text簡１床長積載.TextChanged, Text簡１床荷重.TextChanged
        ' 簡易入力　１階床根太 ＞ 積載荷重

        If AutoCalcRunning = True Then Exit Sub

        Text簡１床長荷重計.Text = ""
        Label簡１床長重量.Text = ""
        Text簡１床地荷重計.Text = ""
        Label簡１床地重量.Text = ""

        Text簡地耐力重量1.Text = ""
        Text簡地耐力重量2.Text = ""
        Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = ""
        Text簡地耐力重量計.Text = ""
        Text簡地耐力平家.Text = ""
        Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = ""
        Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = ""
        Text簡地耐力上屋その他無.Text = ""

        Text簡ベタ基礎重.Text = ""
        Text簡ベタ基礎立上り重量計.Text = ""
        Text簡ベタ基礎合計重量.Text = ""

        Text簡ベタ基礎面.Text = Text簡１床面積.Text

        If Check簡未計算.Checked = True Then

            Group簡１床.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox95.BackColor = Color.FromArgb(230, 255, 230)
            Group簡ベタ基礎.BackColor = Color.FromArgb(230, 255, 230)


        End If

    End Sub

#End Region

#End Region

#Region "新しい入力"

#Region "Ｒ屋根 横subにまとめた"

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only where it is attached or called. It
    ''' blanks Text屋根単位重量1 itself, the seismic unit weight, the roof weights, the adopted roof
    ''' weight and the eleven shared 地耐力 boxes without the 簡 prefix.
    ''' </summary>
    Private Sub Text屋根単位重量1_TextChanged(sender As Object, e As System.EventArgs)
        If AutoCalcRunning = True Then Exit Sub

        Text屋根単位重量1.Text = ""
        Text屋根地震時単位重量1.Text = ""
        Label屋根重量1.Text = ""
        Text屋根地震時重量1.Text = ""
        Text屋根重量1.Text = ""
        Text屋根採用重量1.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""

        ' The roof group is tinted, then one foundation group depending on Check布基礎概算. The raft
        ' test reads Text地耐力上屋平家無 and Text地耐力上屋その他無, which were just blanked, and Val of empty
        ' text is 0. So Groupベタ基礎概算 is tinted whenever Check布基礎概算 is unchecked. The strip test
        ' reads boxes not blanked here, so it tints only when either average currently evaluates
        ' to 0, including empty or non-numeric text.
        If Check未計算.Checked = True Then
            Group屋根重量1.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0 Or Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            ElseIf (Val(Text地耐力上屋平家無.Text) = 0 Or Val(Text地耐力上屋その他無.Text) = 0) Then
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If
    End Sub

#End Region

#Region "Ｒ面積 横subにまとめた"

    ''' <summary>
    ''' This handler also has no Handles clause and follows the same pattern for the roof area
    ''' inputs. It blanks Text屋根面積1 itself together with the roof weights and shared boxes.
    ''' </summary>
    Private Sub Text屋根面積1_TextChanged(sender As Object, e As System.EventArgs)
        ' Ｒ面積・Ｒ積雪荷重・Ｒ断熱荷重・Ｒ太陽荷重・Ｒ屋根荷重

        If AutoCalcRunning = True Then Exit Sub

        Text屋根面積1.Text = ""
        Label屋根重量1.Text = ""
        Text屋根地震時重量1.Text = ""
        Text屋根重量1.Text = ""
        Text屋根採用重量1.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""

        If Check未計算.Checked = True Then

            Group屋根重量1.BackColor = Color.FromArgb(230, 255, 230)

            ' The foundation tinting is the same as in the unit-weight handler. The raft branch
            ' tints every time because its two boxes were blanked a few lines above.
            If Check布基礎概算.Checked = True Then

                If (Val(Text布地耐力平家均.Text) = 0 Or Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            ElseIf (Val(Text地耐力上屋平家無.Text) = 0 Or Val(Text地耐力上屋その他無.Text) = 0) Then
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub

#End Region

#Region "太陽Ｐ重量"

    ''' <summary>
    ''' This handler has no Handles clause. It blanks the solar panel weight box itself, then the
    ''' same roof weights and shared boxes as its neighbours.
    ''' </summary>
    Private Sub Text太陽Ｐ重量1_TextChanged(sender As Object, e As System.EventArgs)
        ' 太陽Ｐ重量

        If AutoCalcRunning = True Then Exit Sub

        Text太陽Ｐ重量1.Text = ""
        Label屋根重量1.Text = ""
        Text屋根地震時重量1.Text = ""
        Text屋根重量1.Text = ""
        Text屋根採用重量1.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""

        If Check未計算.Checked = True Then
            Group屋根重量1.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0 Or Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            ElseIf (Val(Text地耐力上屋平家無.Text) = 0 Or Val(Text地耐力上屋その他無.Text) = 0) Then
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If
    End Sub

#End Region

#Region "小屋裏重量1 _TextChanged"

    ''' <summary>
    ''' This handler has no Handles clause. It blanks both attic weight boxes, normal and seismic,
    ''' before the roof totals and shared boxes.
    ''' </summary>
    Private Sub Text小屋裏重量1_TextChanged(sender As Object, e As System.EventArgs)
        ' 小屋裏重量1 _TextChanged

        If AutoCalcRunning = True Then Exit Sub

        Text小屋裏重量1.Text = ""
        Text小屋裏地震時重量1.Text = ""
        Label屋根重量1.Text = ""
        Text屋根地震時重量1.Text = ""
        Text屋根重量1.Text = ""
        Text屋根採用重量1.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""

        If Check未計算.Checked = True Then
            Group屋根重量1.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0 Or Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            ElseIf (Val(Text地耐力上屋平家無.Text) = 0 Or Val(Text地耐力上屋その他無.Text) = 0) Then
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If
    End Sub

#End Region

#Region "外壁仕上重量13～下段 _TextChanged"

    ''' <summary>
    ''' This handler is bound to eight exterior wall inputs, covering finish weights, opening rate
    ''' and area, length and area. It blanks only the exterior wall weight, its adopted value and
    ''' the shared boxes, leaving roof results intact.
    ''' </summary>
    Private Sub Text外壁重量13_TextChanged(sender As Object, e As System.EventArgs) Handles Text外壁仕上重量13.TextChanged, Text外壁仕上重量12.TextChanged, Text外壁仕上重量11.TextChanged, Text外壁開口率1.TextChanged, Text外壁長1.TextChanged, Text外壁面積1.TextChanged, Text外壁仕上重量14.TextChanged, Text外壁開口面積1.TextChanged
        ' 外壁仕上重量13～下段 _TextChanged
        ' 外壁開口率1～外壁開口面積1 _TextChanged
        ' 外壁長1～外壁仕上重量14 _TextChanged

        If AutoCalcRunning = True Then Exit Sub

        Text外壁重量1.Text = ""
        Text外壁採用重量1.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""

        ' The exterior wall group is tinted, then one foundation group is chosen exactly as in the
        ' roof handlers, with the same always-true raft test.
        If Check未計算.Checked = True Then
            Group外壁重量1.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0 Or Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            ElseIf (Val(Text地耐力上屋平家無.Text) = 0 Or Val(Text地耐力上屋その他無.Text) = 0) Then
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If
    End Sub

#End Region

#Region "内壁仕上重量13～下段 _TextChanged"

    ''' <summary>
    ''' This is the interior wall counterpart, bound to six inputs. It blanks the interior wall
    ''' weight, its adopted value and the shared 地耐力 boxes.
    ''' </summary>
    Private Sub Text内壁重量13_TextChanged(sender As Object, e As System.EventArgs) Handles Text内壁仕上重量13.TextChanged, Text内壁仕上重量12.TextChanged, Text内壁仕上重量11.TextChanged, Text内壁開口率1.TextChanged, Text内壁長1.TextChanged, Text内壁面積1.TextChanged
        ' 内壁仕上重量13～下段 _TextChanged

        If AutoCalcRunning = True Then Exit Sub

        Text内壁重量1.Text = ""
        Text内壁採用重量1.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""

        ' The interior wall group is tinted, and the foundation group is chosen by the same rule
        ' as the exterior wall handler.
        If Check未計算.Checked = True Then
            Group内壁重量1.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0 Or Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            ElseIf (Val(Text地耐力上屋平家無.Text) = 0 Or Val(Text地耐力上屋その他無.Text) = 0) Then
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If
    End Sub

#End Region


#End Region

End Class
