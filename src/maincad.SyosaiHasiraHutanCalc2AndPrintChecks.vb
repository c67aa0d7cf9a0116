' Computes the per-area loads for a detailed column-burden breakdown and shows them in labels, and
' restyles three print checkboxes. The calculate handler branches on ma.mh.建物重量選択Chk and
' ma.mh.Kaidate (0 or 1). It copies entered floor areas into the area labels, divides weights by
' those areas, rounds the results, and sums them into supported-load labels. Intermediate values
' travel only through label Text, so each sum reads whatever the earlier lines left there. Each
' checkbox handler switches its box between the ma.ml.ncc text in blue and the ma.ml.ncd text in
' red.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
#Region "内訳書関連"
    ''' <summary>
    ''' Every result is written back as text formatted with ma.ml.lmt(), and each later step
    ''' re-parses it with Val. Rounding from earlier steps therefore carries into the totals.
    ''' </summary>
    Private Sub Button詳細柱負担計算2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button詳細柱負担計算2.Click
        ' HozonCHK is set before any branch runs, so it becomes True even when Kaidate matches
        ' neither case.
        ma.mh.HozonCHK = True

        ' When True, every wall and floor load is weight divided by area. Otherwise the full wall
        ' and interior loads come straight from the Text簡 boxes, and only roof, floor and halved
        ' exterior loads are computed.
        If ma.mh.建物重量選択Chk = True Then
            ' Kaidate 0 fills only roof and first-floor labels, and 1 also fills second-floor
            ' labels. Any other value leaves every label unchanged.
            If ma.mh.Kaidate = 0 Then
                ' The roof and both first-floor wall areas all take the first-floor floor area.
                Label詳細柱負担Ｒ階屋根面積.Text = Text詳細柱負担１階床面積.Text
                Label詳細柱負担１階外壁面積.Text = Text詳細柱負担１階床面積.Text
                Label詳細柱負担１階内壁面積.Text = Text詳細柱負担１階床面積.Text
                ' Weight per area is rounded up to three decimals. For example, weight 12.3456
                ' over area 10 gives 1.23456, then 1234.56 + 0.9 = 1235.46, and Fix and /1000 give
                ' 1.235. When the area is zero or less, the label keeps its old text, which the
                ' sums below still read.
                If Val(Label詳細柱負担Ｒ階屋根面積.Text) > 0 Then _
                    Label詳細柱負担Ｒ階屋根荷重.Text = Format(Fix(Val(Label詳細柱負担Ｒ階屋根重量.Text) / Val(Label詳細柱負担Ｒ階屋根面積.Text) * 1000 + 0.9) / 1000, ma.ml.lmt())
                If Val(Label詳細柱負担１階外壁面積.Text) > 0 Then _
                    Label詳細柱負担１階外壁荷重.Text = Format(Fix(Val(Label詳細柱負担１階外壁重量.Text) / Val(Label詳細柱負担１階外壁面積.Text) * 1000 + 0.9) / 1000, ma.ml.lmt())
                ' The second variant halves the per-area value. For example, weight 10 over area 4
                ' is 2.5, which gives 1.25.
                If Val(Label詳細柱負担１階外壁面積.Text) > 0 Then _
                    Label詳細柱負担１階外壁荷重2.Text = Format(Fix(Val(Label詳細柱負担１階外壁重量.Text) / Val(Label詳細柱負担１階外壁面積.Text) / 2 * 1000 + 0.9) / 1000, ma.ml.lmt())
                If Val(Label詳細柱負担１階内壁面積.Text) > 0 Then _
                    Label詳細柱負担１階内壁荷重.Text = Format(Fix(Val(Label詳細柱負担１階内壁重量.Text) / Val(Label詳細柱負担１階内壁面積.Text) * 1000 + 0.9) / 1000, ma.ml.lmt())
                If Val(Label詳細柱負担１階内壁面積.Text) > 0 Then _
                    Label詳細柱負担１階内壁荷重2.Text = Format(Fix(Val(Label詳細柱負担１階内壁重量.Text) / Val(Label詳細柱負担１階内壁面積.Text) / 2 * 1000 + 0.9) / 1000, ma.ml.lmt())
                ' The first supported load adds the roof load to the halved exterior and interior
                ' wall loads. The second one leaves out the exterior wall.
                Label詳細柱負担１階支持荷重.Text = Format(Val(Label詳細柱負担Ｒ階屋根荷重.Text) + _
                Val(Label詳細柱負担１階外壁荷重2.Text) + Val(Label詳細柱負担１階内壁荷重2.Text), ma.ml.lmt())
                Label詳細柱負担１階支持荷重2.Text = Format(Val(Label詳細柱負担Ｒ階屋根荷重.Text) + Val(Label詳細柱負担１階内壁荷重2.Text), ma.ml.lmt())
            ElseIf ma.mh.Kaidate = 1 Then
                ' The single second-floor area entry serves as the roof, second-floor wall and
                ' second-floor floor area.
                Label詳細柱負担Ｒ階屋根面積.Text = Text詳細柱負担２階床面積.Text
                Label詳細柱負担２階外壁面積.Text = Text詳細柱負担２階床面積.Text
                Label詳細柱負担２階内壁面積.Text = Text詳細柱負担２階床面積.Text
                Label詳細柱負担２階床面積.Text = Text詳細柱負担２階床面積.Text
                Label詳細柱負担１階外壁面積.Text = Text詳細柱負担１階床面積.Text
                Label詳細柱負担１階内壁面積.Text = Text詳細柱負担１階床面積.Text
                If Val(Label詳細柱負担Ｒ階屋根面積.Text) > 0 Then _
                    Label詳細柱負担Ｒ階屋根荷重.Text = Format(Fix(Val(Label詳細柱負担Ｒ階屋根重量.Text) / Val(Label詳細柱負担Ｒ階屋根面積.Text) * 1000 + 0.9) / 1000, ma.ml.lmt())
                If Val(Label詳細柱負担２階外壁面積.Text) > 0 Then _
                    Label詳細柱負担２階外壁荷重.Text = Format(Fix(Val(Label詳細柱負担２階外壁重量.Text) / Val(Label詳細柱負担２階外壁面積.Text) * 1000 + 0.9) / 1000, ma.ml.lmt())
                If Val(Label詳細柱負担２階外壁面積.Text) > 0 Then _
                    Label詳細柱負担２階外壁荷重2.Text = Format(Fix(Val(Label詳細柱負担２階外壁重量.Text) / Val(Label詳細柱負担２階外壁面積.Text) / 2 * 1000 + 0.9) / 1000, ma.ml.lmt())
                If Val(Label詳細柱負担２階内壁面積.Text) > 0 Then _
                    Label詳細柱負担２階内壁荷重.Text = Format(Fix(Val(Label詳細柱負担２階内壁重量.Text) / Val(Label詳細柱負担２階内壁面積.Text) * 1000 + 0.9) / 1000, ma.ml.lmt())
                If Val(Label詳細柱負担２階内壁面積.Text) > 0 Then _
                    Label詳細柱負担２階内壁荷重2.Text = Format(Fix(Val(Label詳細柱負担２階内壁重量.Text) / Val(Label詳細柱負担２階内壁面積.Text) / 2 * 1000 + 0.9) / 1000, ma.ml.lmt())
                If Val(Label詳細柱負担２階床面積.Text) > 0 Then _
                    Label詳細柱負担２階床荷重.Text = Format(Fix(Val(Label詳細柱負担２階床重量.Text) / Val(Label詳細柱負担２階床面積.Text) * 1000 + 0.9) / 1000, ma.ml.lmt())
                If Val(Label詳細柱負担１階外壁面積.Text) > 0 Then _
                    Label詳細柱負担１階外壁荷重.Text = Format(Fix(Val(Label詳細柱負担１階外壁重量.Text) / Val(Label詳細柱負担１階外壁面積.Text) * 1000 + 0.9) / 1000, ma.ml.lmt())
                If Val(Label詳細柱負担１階外壁面積.Text) > 0 Then _
                    Label詳細柱負担１階外壁荷重2.Text = Format(Fix(Val(Label詳細柱負担１階外壁重量.Text) / Val(Label詳細柱負担１階外壁面積.Text) / 2 * 1000 + 0.9) / 1000, ma.ml.lmt())
                If Val(Label詳細柱負担１階内壁面積.Text) > 0 Then _
                    Label詳細柱負担１階内壁荷重.Text = Format(Fix(Val(Label詳細柱負担１階内壁重量.Text) / Val(Label詳細柱負担１階内壁面積.Text) * 1000 + 0.9) / 1000, ma.ml.lmt())
                If Val(Label詳細柱負担１階内壁面積.Text) > 0 Then _
                    Label詳細柱負担１階内壁荷重2.Text = Format(Fix(Val(Label詳細柱負担１階内壁重量.Text) / Val(Label詳細柱負担１階内壁面積.Text) / 2 * 1000 + 0.9) / 1000, ma.ml.lmt())
                ' The second floor carries the roof plus half of its own walls. The first floor
                ' carries the roof, the full second-floor walls, the second-floor floor and half
                ' of its own walls. For example, roof 1, 2F walls 2+2, floor 3 and 1F halves 1+1
                ' give 10 for the first floor.
                Label詳細柱負担２階支持荷重.Text = Format(Val(Label詳細柱負担Ｒ階屋根荷重.Text) + Val(Label詳細柱負担２階外壁荷重2.Text) + Val(Label詳細柱負担２階内壁荷重2.Text), ma.ml.lmt())
                Label詳細柱負担１階支持荷重.Text = Format(Val(Label詳細柱負担Ｒ階屋根荷重.Text) + Val(Label詳細柱負担２階外壁荷重.Text) + _
                Val(Label詳細柱負担２階内壁荷重.Text) + Val(Label詳細柱負担２階床荷重.Text) + Val(Label詳細柱負担１階外壁荷重2.Text) + _
                Val(Label詳細柱負担１階内壁荷重2.Text), ma.ml.lmt())
                ' The second variants drop every exterior-wall term and keep the interior-wall and
                ' floor terms.
                Label詳細柱負担２階支持荷重2.Text = Format(Val(Label詳細柱負担Ｒ階屋根荷重.Text) + Val(Label詳細柱負担２階内壁荷重2.Text), ma.ml.lmt())
                Label詳細柱負担１階支持荷重2.Text = Format(Val(Label詳細柱負担Ｒ階屋根荷重.Text) + Val(Label詳細柱負担２階内壁荷重.Text) + _
                Val(Label詳細柱負担２階床荷重.Text) + Val(Label詳細柱負担１階外壁荷重2.Text) + Val(Label詳細柱負担１階内壁荷重2.Text), ma.ml.lmt())
            End If
        Else
            If ma.mh.Kaidate = 0 Then
                ' In this branch the roof area comes from Text内訳Af1 rather than from the floor
                ' area. No interior-wall area is set.
                Label詳細柱負担Ｒ階屋根面積.Text = Text内訳Af1.Text
                Label詳細柱負担１階外壁面積.Text = Text詳細柱負担１階床面積.Text
                If Val(Label詳細柱負担Ｒ階屋根面積.Text) > 0 Then _
                    Label詳細柱負担Ｒ階屋根荷重.Text = Format(Fix(Val(Label詳細柱負担Ｒ階屋根重量.Text) / Val(Label詳細柱負担Ｒ階屋根面積.Text) * 1000 + 0.9) / 1000, ma.ml.lmt())
                ' The full exterior load is Text簡２壁荷重計 reformatted. The halved value on the next
                ' line is still computed from weight and area.
                If Val(Label詳細柱負担１階外壁面積.Text) > 0 Then _
                    Label詳細柱負担１階外壁荷重.Text = Format(Val(Text簡２壁荷重計.Text), ma.ml.lmt())
                If Val(Label詳細柱負担１階外壁面積.Text) > 0 Then _
                    Label詳細柱負担１階外壁荷重2.Text = Format(Fix(Val(Label詳細柱負担１階外壁重量.Text) / Val(Label詳細柱負担１階外壁面積.Text) / 2 * 1000 + 0.9) / 1000, ma.ml.lmt())

                ' The interior load is copied without reformatting. Its half uses +0.5, which
                ' rounds to the nearest thousandth: 1.2345/2 = 0.61725, then 617.25 + 0.5 =
                ' 617.75, and Fix gives 0.617.
                Label詳細柱負担１階内壁荷重.Text = Text簡２内荷重.Text
                Label詳細柱負担１階内壁荷重2.Text = Format(Fix(Val(Text簡２内荷重.Text) / 2 * 1000 + 0.5) / 1000, ma.ml.lmt())
                ' The first supported load here includes only the roof and the halved exterior
                ' wall. The interior half appears only in the second variant.
                Label詳細柱負担１階支持荷重.Text = Format(Val(Label詳細柱負担Ｒ階屋根荷重.Text) + Val(Label詳細柱負担１階外壁荷重2.Text), ma.ml.lmt())
                Label詳細柱負担１階支持荷重2.Text = Format(Val(Label詳細柱負担Ｒ階屋根荷重.Text) + Val(Label詳細柱負担１階内壁荷重2.Text), ma.ml.lmt())
            ElseIf ma.mh.Kaidate = 1 Then
                ' The second-floor interior-wall area is never set here, because the interior
                ' loads come from the Text簡 boxes instead.
                Label詳細柱負担Ｒ階屋根面積.Text = Text詳細柱負担２階床面積.Text
                Label詳細柱負担２階外壁面積.Text = Text詳細柱負担２階床面積.Text
                Label詳細柱負担２階床面積.Text = Text詳細柱負担２階床面積.Text
                Label詳細柱負担１階外壁面積.Text = Text詳細柱負担１階床面積.Text
                If Val(Label詳細柱負担Ｒ階屋根面積.Text) > 0 Then _
                    Label詳細柱負担Ｒ階屋根荷重.Text = Format(Fix(Val(Label詳細柱負担Ｒ階屋根重量.Text) / Val(Label詳細柱負担Ｒ階屋根面積.Text) * 1000 + 0.9) / 1000, ma.ml.lmt())
                If Val(Label詳細柱負担２階外壁面積.Text) > 0 Then _
                    Label詳細柱負担２階外壁荷重.Text = Format(Val(Text簡２壁荷重計.Text), ma.ml.lmt())
                If Val(Label詳細柱負担２階外壁面積.Text) > 0 Then _
                    Label詳細柱負担２階外壁荷重2.Text = Format(Fix(Val(Label詳細柱負担２階外壁重量.Text) / Val(Label詳細柱負担２階外壁面積.Text) / 2 * 1000 + 0.9) / 1000, ma.ml.lmt())
                If Val(Label詳細柱負担２階床面積.Text) > 0 Then _
                    Label詳細柱負担２階床荷重.Text = Format(Fix(Val(Label詳細柱負担２階床重量.Text) / Val(Label詳細柱負担２階床面積.Text) * 1000 + 0.9) / 1000, ma.ml.lmt())
                ' The first-floor full exterior load is read from Text簡１壁荷重計. The second floor
                ' uses the Text簡２ box.
                If Val(Label詳細柱負担１階外壁面積.Text) > 0 Then _
                    Label詳細柱負担１階外壁荷重.Text = Format(Val(Text簡１壁荷重計.Text), ma.ml.lmt())
                If Val(Label詳細柱負担１階外壁面積.Text) > 0 Then _
                    Label詳細柱負担１階外壁荷重2.Text = Format(Fix(Val(Label詳細柱負担１階外壁重量.Text) / Val(Label詳細柱負担１階外壁面積.Text) / 2 * 1000 + 0.9) / 1000, ma.ml.lmt())

                Label詳細柱負担２階内壁荷重.Text = Text簡２内荷重.Text
                Label詳細柱負担２階内壁荷重2.Text = Format(Fix(Val(Text簡２内荷重.Text) / 2 * 1000 + 0.5) / 1000, ma.ml.lmt())
                Label詳細柱負担１階内壁荷重.Text = Text簡１内荷重.Text
                Label詳細柱負担１階内壁荷重2.Text = Format(Fix(Val(Text簡１内荷重.Text) / 2 * 1000 + 0.5) / 1000, ma.ml.lmt())
                ' Exterior-wall terms feed only the first supported loads, and interior-wall terms
                ' feed only the second ones. This keeps the two sets of totals apart.
                Label詳細柱負担２階支持荷重.Text = Format(Val(Label詳細柱負担Ｒ階屋根荷重.Text) + Val(Label詳細柱負担２階外壁荷重2.Text), ma.ml.lmt())
                Label詳細柱負担１階支持荷重.Text = Format(Val(Label詳細柱負担Ｒ階屋根荷重.Text) + _
                Val(Label詳細柱負担２階外壁荷重.Text) + Val(Label詳細柱負担２階床荷重.Text) + Val(Label詳細柱負担１階外壁荷重2.Text), ma.ml.lmt())
                Label詳細柱負担２階支持荷重2.Text = Format(Val(Label詳細柱負担Ｒ階屋根荷重.Text) + Val(Label詳細柱負担２階内壁荷重2.Text), ma.ml.lmt())
                Label詳細柱負担１階支持荷重2.Text = Format(Val(Label詳細柱負担Ｒ階屋根荷重.Text) + Val(Label詳細柱負担２階内壁荷重.Text) + _
                Val(Label詳細柱負担２階床荷重.Text) + Val(Label詳細柱負担１階内壁荷重2.Text), ma.ml.lmt())
            End If
        End If
    End Sub
#End Region
#Region "印刷チェックボックス"
    '柱の大きさと材料
    Private Sub Check柱負担3印刷_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check柱負担3印刷.CheckedChanged
        ' Checked shows ma.ml.ncc in white on blue, and unchecked shows ma.ml.ncd in red on white.
        ' The other two print checkboxes below follow the same scheme.
        If Check柱負担3印刷.Checked = True Then
            Check柱負担3印刷.Text = ma.ml.ncc
            Check柱負担3印刷.BackColor = Color.Blue
            Check柱負担3印刷.ForeColor = Color.White
        Else
            Check柱負担3印刷.Text = ma.ml.ncd
            Check柱負担3印刷.BackColor = Color.White
            Check柱負担3印刷.ForeColor = Color.Red
        End If
    End Sub
    '柱の接合部
    Private Sub Check柱負担4印刷_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check柱負担4印刷.CheckedChanged
        ' The styling matches Check柱負担3印刷, applied to the joint checkbox.
        If Check柱負担4印刷.Checked = True Then
            Check柱負担4印刷.Text = ma.ml.ncc
            Check柱負担4印刷.BackColor = Color.Blue
            Check柱負担4印刷.ForeColor = Color.White
        Else
            Check柱負担4印刷.Text = ma.ml.ncd
            Check柱負担4印刷.BackColor = Color.White
            Check柱負担4印刷.ForeColor = Color.Red
        End If
    End Sub
    '柱を２本用いる場合の接合部
    Private Sub Check柱負担5印刷_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check柱負担5印刷.CheckedChanged
        ' The styling again matches Check柱負担3印刷, applied to the two-column joint checkbox.
        If Check柱負担5印刷.Checked = True Then
            Check柱負担5印刷.Text = ma.ml.ncc
            Check柱負担5印刷.BackColor = Color.Blue
            Check柱負担5印刷.ForeColor = Color.White
        Else
            Check柱負担5印刷.Text = ma.ml.ncd
            Check柱負担5印刷.BackColor = Color.White
            Check柱負担5印刷.ForeColor = Color.Red
        End If
    End Sub
#End Region
End Class
