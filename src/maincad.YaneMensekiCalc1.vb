' Works out a roof area and the floor area under it for the current Kaidate setting and shows them
' on the form. For each, it first looks in ma.mh.MensekiData for outline rows (roof: column 0 and
' column 7 both 4; floor: column 0 equal to the storey level and column 7 equal to 1). If any
' exist, it adds up the shoelace area of every numbered outline; if none exist, it falls back to
' ma.mh.重床面積 for Kaidate 0 or 1. Control jumps through the labels RoofPolygon, FloorCheck,
' FloorPolygon and ClearResults, and every path ends by blanking the weight and bearing-capacity
' boxes. Tracing a polygon overwrites the shared ma.mh.TakakuX, TakakuY and TakakuCount.
Partial Public Class maincad
    Private Sub Button屋根面積計算1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button屋根面積計算1.Click
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim polygonCount As Integer = 0
        Dim areaNo As Integer = 0
        Dim floorLevel As Integer = 0
        Dim sum As Double = 0.0#
        Dim area As Double = 0.0#

        ' This only tests whether any roof outline row exists for any outline number from 1 to
        ' KobetuMensekiCount. The first hit jumps to RoofPolygon while area is still 0.0, so that
        ' path starts its sum from zero.
        For areaNo = 1 To ma.mh.KobetuMensekiCount
            For i = 0 To ma.mh.MensekiCount - 1
                If ma.mh.MensekiData(i, 0) = 4 And ma.mh.MensekiData(i, 7) = 4 And ma.mh.MensekiData(i, 8) = areaNo Then
                    GoTo RoofPolygon
                End If
            Next i
        Next areaNo
        ' With no roof outline, Kaidate 0 uses element 1 of 重床面積 and Kaidate 1 uses element 2. Any
        ' other Kaidate value skips both blocks and leaves the roof boxes as they were.
        If ma.mh.Kaidate = 0 Then
            Label282.Text = ma.ml.odd()
            ' A zero fallback area blanks the roof area and weight boxes instead of showing 0.
            If ma.mh.重床面積(1) = 0 Then
                System.Windows.Forms.MessageBox.Show(ma.ml.ode(), ma.ml.ғ(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Label屋根重量1.Text = ""
                Text屋根重量1.Text = ""
                Text屋根採用重量1.Text = ""
                Text屋根地震時重量1.Text = ""

                Text屋根面積01.Text = ""
                Text屋根面積1.Text = ""
                GoTo FloorCheck
            Else
                ' Radio軒の出10 only chooses which message appears; the calculation below runs the
                ' same either way.
                If Radio軒の出10.Checked = True Then
                    System.Windows.Forms.MessageBox.Show(ma.ml.odf(), ma.ml.ғ(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Else
                    System.Windows.Forms.MessageBox.Show(ma.ml.odg(), ma.ml.ғ(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
                End If
            End If
            area = ma.mh.重床面積(1)
            ' This rounds up to two decimals unless the remainder beyond the hundredths is under a
            ' tenth of a hundredth. For example, 12.341 gives 1234.1 + 0.9 = 1235.0, which becomes
            ' 12.35, while 12.3405 gives 1234.95, which truncates to 12.34.
            area = Fix(area * 100.0# + 0.9) / 100.0#
            Text屋根面積01.Text = Format(area, ma.ml.kfa())
            ' The rounded area is multiplied by the coefficient in Text軒の出係数1 and rounded up the
            ' same way, so 12.35 × 1.1 = 13.585 becomes 13.59. Val returns 0 for blank or
            ' non-numeric text, which makes the roof area show 0.
            area = Fix(area * Val(Text軒の出係数1.Text) * 100.0# + 0.9) / 100.0#
            Text屋根面積1.Text = Format(area, ma.ml.kfa())
            GoTo FloorCheck
        End If
        If ma.mh.Kaidate = 1 Then
            Label282.Text = ma.ml.odh()
            ' This matches the Kaidate 0 path but uses element 2. Here the zero case falls through
            ' to the GoTo after the If block instead of jumping early.
            If ma.mh.重床面積(2) = 0 Then
                System.Windows.Forms.MessageBox.Show(ma.ml.odi(), ma.ml.ғ(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Label屋根重量1.Text = ""
                Text屋根重量1.Text = ""
                Text屋根採用重量1.Text = ""
                Text屋根地震時重量1.Text = ""
                Text屋根面積01.Text = ""
                Text屋根面積1.Text = ""
            Else
                If Radio軒の出10.Checked = True Then
                    System.Windows.Forms.MessageBox.Show(ma.ml.odj(), ma.ml.ғ(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Else
                    System.Windows.Forms.MessageBox.Show(ma.ml.odk(), ma.ml.ғ(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
                End If
                area = ma.mh.重床面積(2)
                area = Fix(area * 100.0# + 0.9) / 100.0#
                Text屋根面積01.Text = Format(area, ma.ml.kfa())
                area = Fix(area * Val(Text軒の出係数1.Text) * 100.0# + 0.9) / 100.0#
                Text屋根面積1.Text = Format(area, ma.ml.kfa())
            End If
            GoTo FloorCheck
        End If
        ' This is reached only when Kaidate is neither 0 nor 1.
        GoTo FloorCheck
RoofPolygon:
        System.Windows.Forms.MessageBox.Show(ma.ml.odl(), ma.ml.ғ(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
        Label282.Text = ma.ml.mxb()
        ' Each outline number is traced on its own and the absolute values are added. Separate
        ' roof pieces therefore sum, whichever way each one was drawn.
        For areaNo = 1 To ma.mh.KobetuMensekiCount
            ' TakakuCount is the next free vertex slot, and vertices are stored from index 1.
            ma.mh.TakakuCount = 1
            sum = 0.0#
            For i = 0 To ma.mh.MensekiCount - 1
                ' Rows are chained as consecutive edges: the first matching row supplies its start
                ' (columns 1, 2) and end (columns 4, 5), and each later row adds only its end. The
                ' rows must therefore be stored in drawing order, each starting where the previous
                ' one ended.
                If ma.mh.MensekiData(i, 0) = 4 And ma.mh.MensekiData(i, 7) = 4 And ma.mh.MensekiData(i, 8) = areaNo Then    '屋根の時
                    If ma.mh.TakakuCount = 1 Then
                        ma.mh.TakakuX(1) = ma.mh.MensekiData(i, 1)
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
            Next i
            ' TakakuCount stays 1 when an outline number has no rows, so that number adds nothing
            ' to the area.
            If ma.mh.TakakuCount > 1 Then
                ' After the snap, the loop below runs only to TakakuCount − 1, so a closed outline
                ' sees each corner once. An open outline keeps every vertex and is closed by the
                ' wrap-around terms of the first and last steps.
                If (ma.mh.TakakuX(ma.mh.TakakuCount - 1) >= ma.mh.TakakuX(1) - ma.mh.SakuzuGosa And ma.mh.TakakuX(ma.mh.TakakuCount - 1) <= ma.mh.TakakuX(1) + ma.mh.SakuzuGosa) And (ma.mh.TakakuY(ma.mh.TakakuCount - 1) >= ma.mh.TakakuY(1) - ma.mh.SakuzuGosa And ma.mh.TakakuY(ma.mh.TakakuCount - 1) <= ma.mh.TakakuY(1) + ma.mh.SakuzuGosa) Then '始点と終点が、Sakuzu_Gosaの範囲内にある場合は、始点と終点は同じだよ
                    ma.mh.TakakuX(ma.mh.TakakuCount - 1) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount - 1) = ma.mh.TakakuY(1)
                    ma.mh.TakakuCount = ma.mh.TakakuCount - 1 '最初の座標と、最後の座標（始点と終点）は同じなので、どちらかを取り除いている。
                Else
                    ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.TakakuY(1)
                End If
                ' Shoelace sum of Y(i)·(X(i+1) − X(i−1)), where the first term treats the last
                ' vertex as its predecessor and the last term treats vertex 1 as its successor.
                ' The i = 1 branch assigns instead of adding. Example: the square
                ' (0,0),(1000,0),(1000,1000),(0,1000),(0,0) gives TakakuCount 6, reduced to 5; the
                ' terms are 0, 0, −1e6 and −1e6, so |sum| = 2e6.
                For i = 1 To ma.mh.TakakuCount - 1
                    If i = 1 Then
                        '１番目
                        sum = (ma.mh.TakakuX(i + 1) - ma.mh.TakakuX(ma.mh.TakakuCount - 1)) * ma.mh.TakakuY(i)
                    ElseIf i = ma.mh.TakakuCount - 1 Then
                        '最後
                        sum = sum + (ma.mh.TakakuX(1) - ma.mh.TakakuX(i - 1)) * (ma.mh.TakakuY(i))
                    Else
                        sum = sum + (ma.mh.TakakuX(i + 1) - ma.mh.TakakuX(i - 1)) * (ma.mh.TakakuY(i))
                    End If
                Next i
                ' An outline with a single edge contributes 0, because both of its terms subtract
                ' an X value from itself.
                area = area + Math.Abs(sum)
            End If
        Next areaNo
        ' Halving the doubled sum and dividing by 1000·1000 turns the 2e6 square above into 1.00.
        area = area / (1000.0# * 1000.0# * 2.0#)
        area = Fix(area * 100.0# + 0.9) / 100.0#
        Text屋根面積01.Text = Format(area, ma.ml.kfa())
        ' An outline area gets no eave coefficient. Radio軒の出10 is checked and the adjusted box
        ' just copies the unscaled figure.
        Radio軒の出10.Checked = True
        Text屋根面積1.Text = Text屋根面積01.Text
FloorCheck:
        ' floorLevel selects the floor rows by column 0: 2 for Kaidate 1 and 1 for Kaidate 0. For
        ' any other value it stays 0.
        If ma.mh.Kaidate = 1 Then
            floorLevel = 2
        ElseIf ma.mh.Kaidate = 0 Then
            floorLevel = 1
        End If
        For areaNo = 1 To ma.mh.KobetuMensekiCount
            For i = 0 To ma.mh.MensekiCount - 1
                ' Floor outline rows have column 7 equal to 1 on that level. As with the roof, one
                ' hit is enough to take the polygon path.
                If ma.mh.MensekiData(i, 0) = floorLevel And ma.mh.MensekiData(i, 7) = 1 And ma.mh.MensekiData(i, 8) = areaNo Then
                    GoTo FloorPolygon
                End If
            Next i
        Next areaNo
        ' The fallback writes only Text屋根床面積1, using the same round-up. A zero value blanks the
        ' roof boxes and leaves the floor box unchanged.
        If ma.mh.Kaidate = 0 Then
            If ma.mh.重床面積(1) = 0 Then
                System.Windows.Forms.MessageBox.Show(ma.ml.obu(), ma.ml.ғ(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Label屋根重量1.Text = ""
                Text屋根重量1.Text = ""
                Text屋根採用重量1.Text = ""
                Text屋根地震時重量1.Text = ""
                Text屋根面積01.Text = ""
                Text屋根面積1.Text = ""
            Else
                System.Windows.Forms.MessageBox.Show(ma.ml.odm(), ma.ml.ғ(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                area = ma.mh.重床面積(1)
                area = Fix(area * 100.0# + 0.9) / 100.0#
                Text屋根床面積1.Text = Format(area, ma.ml.kfa())
            End If
            GoTo ClearResults
        End If
        If ma.mh.Kaidate = 1 Then
            If ma.mh.重床面積(2) = 0 Then
                System.Windows.Forms.MessageBox.Show(ma.ml.obx(), ma.ml.ғ(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Label屋根重量1.Text = ""
                Text屋根重量1.Text = ""
                Text屋根採用重量1.Text = ""
                Text屋根地震時重量1.Text = ""
                Text屋根面積01.Text = ""
                Text屋根面積1.Text = ""
            Else
                System.Windows.Forms.MessageBox.Show(ma.ml.odn(), ma.ml.ғ(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                area = ma.mh.重床面積(2)
                area = Fix(area * 100.0# + 0.9) / 100.0#
                Text屋根床面積1.Text = Format(area, ma.ml.kfa())
            End If
            GoTo ClearResults
        End If
        GoTo ClearResults
FloorPolygon:
        If ma.mh.Kaidate = 0 Then
            System.Windows.Forms.MessageBox.Show(ma.ml.odo(), ma.ml.ғ(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
        ElseIf ma.mh.Kaidate = 1 Then
            System.Windows.Forms.MessageBox.Show(ma.ml.odp(), ma.ml.ғ(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
        End If
        ' area is reset here because the roof path may have left its result in it.
        polygonCount = 0
        area = 0.0#
        For areaNo = 1 To ma.mh.KobetuMensekiCount
            ma.mh.TakakuCount = 1
            sum = 0.0#
            For i = 0 To ma.mh.MensekiCount - 1
                ' The floor rows go through the same edge chaining, snapping and shoelace steps as
                ' the roof loop.
                If ma.mh.MensekiData(i, 0) = floorLevel And ma.mh.MensekiData(i, 7) = 1 And ma.mh.MensekiData(i, 8) = areaNo Then    '床の時
                    If ma.mh.TakakuCount = 1 Then
                        ma.mh.TakakuX(1) = ma.mh.MensekiData(i, 1)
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
            Next i
            If ma.mh.TakakuCount > 1 Then
                If (ma.mh.TakakuX(ma.mh.TakakuCount - 1) >= ma.mh.TakakuX(1) - ma.mh.SakuzuGosa And ma.mh.TakakuX(ma.mh.TakakuCount - 1) <= ma.mh.TakakuX(1) + ma.mh.SakuzuGosa) And (ma.mh.TakakuY(ma.mh.TakakuCount - 1) >= ma.mh.TakakuY(1) - ma.mh.SakuzuGosa And ma.mh.TakakuY(ma.mh.TakakuCount - 1) <= ma.mh.TakakuY(1) + ma.mh.SakuzuGosa) Then '始点と終点が、Sakuzu_Gosaの範囲内にある場合は、始点と終点は同じだよ
                    ma.mh.TakakuX(ma.mh.TakakuCount - 1) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount - 1) = ma.mh.TakakuY(1)
                    ma.mh.TakakuCount = ma.mh.TakakuCount - 1 '最初の座標と、最後の座標（始点と終点）は同じなので、どちらかを取り除いている。
                Else
                    ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.TakakuX(1)
                    ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.TakakuY(1)
                End If
                For i = 1 To ma.mh.TakakuCount - 1
                    If i = 1 Then
                        '１番目
                        sum = (ma.mh.TakakuX(i + 1) - ma.mh.TakakuX(ma.mh.TakakuCount - 1)) * ma.mh.TakakuY(i)
                    ElseIf i = ma.mh.TakakuCount - 1 Then
                        '最後
                        sum = sum + (ma.mh.TakakuX(1) - ma.mh.TakakuX(i - 1)) * (ma.mh.TakakuY(i))
                    Else
                        sum = sum + (ma.mh.TakakuX(i + 1) - ma.mh.TakakuX(i - 1)) * (ma.mh.TakakuY(i))
                    End If
                Next i
                polygonCount = polygonCount + 1
                area = area + Math.Abs(sum)
            End If
        Next areaNo
        ' Same scaling and round-up as the roof: |sum| 2e6 becomes 1.00.
        area = area / (1000.0# * 1000.0# * 2.0#)
        area = Fix(area * 100.0# + 0.9) / 100.0#
        Text屋根床面積1.Text = Format(area, ma.ml.kfa())
ClearResults:
        ' Every path ends here, so the weight results are blanked after each area calculation.
        Label屋根重量1.Text = ""
        Text屋根重量1.Text = ""
        Text屋根採用重量1.Text = ""
        Text屋根地震時重量1.Text = ""
        ' Only the bearing-capacity boxes of the foundation mode chosen by Check布基礎概算 are blanked.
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
        ' When Check未計算 is ticked, the affected groups are tinted pale green (230, 255, 230). The
        ' same checkbox picks between the strip and the mat foundation group.
        If Check未計算.Checked = True Then
            Group屋根重量1.BackColor = Drawing.Color.FromArgb(230, 255, 230)
            GroupBox64.BackColor = Drawing.Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Drawing.Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Drawing.Color.FromArgb(230, 255, 230)
            End If
        End If
    End Sub
End Class
