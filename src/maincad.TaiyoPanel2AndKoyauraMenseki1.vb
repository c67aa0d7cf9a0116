' Event handlers for one form that fill in a solar-panel area, a solar-panel weight and an attic
' area. Each handler then blanks the roof-weight and ground-bearing result fields that depend on
' the new value. When Check未計算 is checked, they also tint the affected groups light green. Panel
' area and fallback attic area are read from per-floor totals held in ma.mh. When segment records
' exist, the attic area is instead rebuilt from the segments in ma.mh.MensekiData with the
' shoelace formula. Panel weight is derived from whatever the panel-area text box currently shows,
' so it reflects the last area calculation or a typed value.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub Button太陽Ｐ面積計算2_Click(sender As System.Object, e As System.EventArgs)
        Dim kai As Integer = 0
        Dim menseki As Double = 0
        ' A panel selection of 4 shows a message and leaves every field unchanged.
        If ma.mh.TaiyoPsentakuNo = 4 Then
            MessageBox.Show(ml.MSG501(), ml.MSG25(), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Kaidate picks the per-floor index 2 or 1; any other value leaves kai at 0, skips the
        ' zero-area check and reads 重太陽Ｐ面積(0).
        If ma.mh.Kaidate = 2 Then
            kai = 2
            ' A zero area for the chosen floor shows a message, blanks the panel and roof-weight
            ' fields, and exits without touching the bearing fields.
            If ma.mh.重太陽Ｐ面積(kai) = 0 Then
                MessageBox.Show(ml.MSG502(), ml.MSG25(), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                Text太陽Ｐ面積2.Text = ""
                Text太陽Ｐ重量2.Text = ""
                Label屋根重量2.Text = ""
                Text屋根重量2.Text = ""
                Text屋根採用重量2.Text = ""
                Text屋根地震時重量2.Text = ""
                Text太陽Ｐ重量2.Text = ""
                If Check未計算.Checked Then Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)

                Exit Sub
            End If
        ElseIf ma.mh.Kaidate = 1 Then
            kai = 1
            If ma.mh.重太陽Ｐ面積(kai) = 0 Then
                MessageBox.Show(ml.MSG503(), ml.MSG25(), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                Text太陽Ｐ面積2.Text = ""
                Text太陽Ｐ重量2.Text = ""
                Label屋根重量2.Text = ""
                Text屋根重量2.Text = ""
                Text屋根採用重量2.Text = ""
                Text屋根地震時重量2.Text = ""
                Text太陽Ｐ重量2.Text = ""
                If Check未計算.Checked Then Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)
                Exit Sub
            End If
        End If
        MessageBox.Show(ml.MSG504(), ml.MSG25(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        menseki = ma.mh.重太陽Ｐ面積(kai)
        ' Rounds up to two decimals unless the third-decimal remainder is under 0.1 of a
        ' hundredth: 12.341 gives 1234.1 + 0.9 = 1235, so 12.35, while 12.340 gives 1234.9,
        ' truncated to 12.34.
        menseki = Fix((menseki * 100) + 0.9) / 100
        Text太陽Ｐ面積2.Text = Format(menseki, ml.FMT)
        ' Every value derived from the old area is blanked, so no result built on the previous
        ' area stays on screen.
        Label屋根重量2.Text = ""
        Text屋根重量2.Text = ""
        Text屋根採用重量2.Text = ""
        Text屋根地震時重量2.Text = ""
        Text太陽Ｐ重量2.Text = ""


        ' Only the bearing fields of the foundation mode currently selected by Check布基礎概算 are
        ' cleared.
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
        If Check未計算.Checked Then
            Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)

            If Check布基礎概算.Checked Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Weight is load per area times the area text, rounded with the same two-decimal rule; this
    ''' handler does not call the area calculation first.
    ''' </summary>
    Private Sub Button太陽Ｐ重量計算2_Click(sender As System.Object, e As System.EventArgs)
        Dim menseki As Single = 0

        ' Val reads a leading number and gives 0 for blank or non-numeric text, so an empty area
        ' or load field yields a weight of 0.
        menseki = Val(Text太陽Ｐ荷重2.Text)
        menseki = menseki * Val(Text太陽Ｐ面積2.Text)
        ' The arithmetic is in Single, so 0.2 × 12.35 may come out as 2.4699998; adding 0.9 after
        ' scaling still truncates to 247, giving 2.47.
        menseki = Fix((menseki * 100) + 0.9) / 100
        Text太陽Ｐ重量2.Text = Format(menseki, ml.FMT)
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
        If Check未計算.Checked Then
            Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub

    Private Sub Button小屋裏面積計算1_Click(sender As System.Object, e As System.EventArgs) Handles Button小屋裏面積計算1.Click
        Dim MSK As Integer = 0
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim mensekia As Double = 0
        Dim mensekib As Double = 0
        ' Checks whether any segment record has 4 in column 0, 3 in column 7 and a group number
        ' from 1 to KobetuMensekiCount in column 8; the first match jumps to the polygon
        ' calculation.
        For j = 1 To ma.mh.KobetuMensekiCount
            For i = 0 To ma.mh.MensekiCount - 1
                If ma.mh.MensekiData(i, 0) = 4 And ma.mh.MensekiData(i, 7) = 3 And ma.mh.MensekiData(i, 8) = j Then GoTo W1000
            Next
        Next j
        ' With no such segments, the attic area falls back to the stored total at index Kaidate +
        ' 1; zero blanks the field instead.
        If ma.mh.重小屋裏面積(ma.mh.Kaidate + 1) = 0 Then
            MessageBox.Show(ml.MSG505(), ml.MSG25(), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Text小屋裏面積1.Text = ""
        Else
            MessageBox.Show(ml.MSG506(), ml.MSG25(), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            mensekib = ma.mh.重小屋裏面積(ma.mh.Kaidate + 1)
            mensekib = Fix((mensekib * 100) + 0.9) / 100
            Text小屋裏面積1.Text = Format(mensekib, ml.FMT)
        End If
        Text小屋裏重量1.Text = ""
        Text小屋裏地震時重量1.Text = ""
        Label屋根重量1.Text = ""
        Text屋根重量1.Text = ""
        Text屋根採用重量1.Text = ""
        Text屋根地震時重量1.Text = ""
        Text小屋裏重量1.Text = ""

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
        If Check未計算.Checked Then
            Group屋根重量1.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox64.BackColor = Color.FromArgb(230, 255, 230)

            If Check布基礎概算.Checked Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If
        Exit Sub
W1000:

        ' Each group number j is one polygon, and TakakuX/TakakuY are shared scratch arrays reused
        ' for every polygon. mensekia restarts per polygon while mensekib accumulates across all
        ' of them.
        For j = 1 To ma.mh.KobetuMensekiCount
            ma.mh.TakakuCount = 1
            mensekia = 0
            For i = 0 To ma.mh.MensekiCount - 1
                If ma.mh.MensekiData(i, 0) = 4 And ma.mh.MensekiData(i, 7) = 3 And ma.mh.MensekiData(i, 8) = j Then
                    ' The first matching segment supplies both its start (columns 1, 2) and end
                    ' (columns 4, 5). Later segments add only their end point, so a group's
                    ' segments must appear in chain order in MensekiData.
                    If ma.mh.TakakuCount = 1 Then
                        ma.mh.TakakuX(1) = ma.mh.MensekiData(i, 1) '始点
                        ma.mh.TakakuY(1) = ma.mh.MensekiData(i, 2)
                        ma.mh.TakakuX(2) = ma.mh.MensekiData(i, 4)
                        ma.mh.TakakuY(2) = ma.mh.MensekiData(i, 5)
                        ma.mh.TakakuCount = 3
                    Else
                        ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.MensekiData(i, 4)
                        ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.MensekiData(i, 5)
                        ma.mh.TakakuCount = ma.mh.TakakuCount + 1
                    End If
                End If
            Next
            ' If the last vertex lies within SakuzuGosa of the first, it is snapped onto it and
            ' dropped from the count, so the closing point is not counted twice. Otherwise the
            ' first vertex is copied one slot past the last as the closing point.
            If ma.mh.TakakuCount > 1 Then
                If ma.mh.TakakuX(ma.mh.TakakuCount - 1) >= ma.mh.TakakuX(1) - ma.mh.SakuzuGosa And ma.mh.TakakuX(ma.mh.TakakuCount - 1) <= ma.mh.TakakuX(1) + ma.mh.SakuzuGosa _
                   And ma.mh.TakakuY(ma.mh.TakakuCount - 1) >= ma.mh.TakakuY(1) - ma.mh.SakuzuGosa And ma.mh.TakakuY(ma.mh.TakakuCount - 1) <= ma.mh.TakakuY(1) + ma.mh.SakuzuGosa Then
                    ma.mh.TakakuX(ma.mh.TakakuCount - 1) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount - 1) = ma.mh.TakakuY(1)
                    ma.mh.TakakuCount = ma.mh.TakakuCount - 1
                Else
                    ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.TakakuX(1)  ' 始点
                    ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.TakakuY(1)
                End If
                ' Shoelace sum of (x(i+1) − x(i−1)) × y(i), with i = 1 and i = last wrapping to
                ' the other end. For the square (0,0),(1000,0),(1000,1000),(0,1000) the terms are
                ' 0, 0, −1,000,000 and −1,000,000.
                For i = 1 To ma.mh.TakakuCount - 1
                    If i = 1 Then
                        mensekia = (ma.mh.TakakuX(i + 1) - ma.mh.TakakuX(ma.mh.TakakuCount - 1)) * ma.mh.TakakuY(i)
                    ElseIf i = ma.mh.TakakuCount - 1 Then
                        mensekia = mensekia + (ma.mh.TakakuX(1) - ma.mh.TakakuX(i - 1)) * ma.mh.TakakuY(i)
                    Else
                        mensekia = mensekia + (ma.mh.TakakuX(i + 1) - ma.mh.TakakuX(i - 1)) * ma.mh.TakakuY(i)
                    End If
                Next
                ' Taking the absolute value per polygon makes clockwise and anticlockwise outlines
                ' add the same positive area.
                mensekib = mensekib + Math.Abs(mensekia)
            End If

        Next j
        ' Halves the shoelace sum and divides by 1000 × 1000; the square above gives 2,000,000 /
        ' 2,000,000 = 1.00.
        mensekib = mensekib / (1000 * 1000 * 2)
        mensekib = Fix((mensekib * 100) + 0.9) / 100
        Text小屋裏面積1.Text = Format(mensekib, ml.FMT)
        ' As in the fallback path, every roof, attic-weight and bearing result built on the old
        ' attic area is blanked.
        Text小屋裏重量1.Text = ""
        Text小屋裏地震時重量1.Text = ""
        Label屋根重量1.Text = ""
        Text屋根重量1.Text = ""
        Text屋根採用重量1.Text = ""
        Text屋根地震時重量1.Text = ""
        Text小屋裏重量1.Text = ""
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
        If Check未計算.Checked Then
            Group屋根重量1.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox64.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub
End Class
