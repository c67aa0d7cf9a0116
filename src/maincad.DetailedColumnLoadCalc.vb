' Fills the detailed column-load panel from values already shown in other controls on the form.
' Two switches pick the source: ma.mh.建物重量選択Chk chooses between the adopted-weight boxes and the 簡
' boxes for roof, wall and floor weights, and ma.mh.Kaidate chooses the one-storey (0) or
' two-storey (1) layout. The handler only copies, scales and formats control text, using the local
' jdpscl as a scratch value.
Option Strict Off
Option Explicit On

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub 詳細柱負担モデル_Click( _
        ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Button詳細柱負担計算1.Click

        ' jdpscl holds the deducted roof finish weight on the adopted-weight path and the summed
        ' per-area roof load on the other path.
        Dim jdpscl As Single = 0
        ' An empty or zero area box is given ma.ml.muz before any guard runs, so the box stays
        ' filled even when the handler exits early.
        If Val(Text詳細柱負担負担面積.Text) = 0 Then Text詳細柱負担負担面積.Text = ma.ml.muz
        ' The call and the label hiding below run before the 横架 guards, so they take effect even
        ' when no detailed field is updated.
        ma.mh.柱負担検討6()
        Label積雪荷重説明.Visible = False

        If ma.mh.建物重量選択Chk Then
            ' Only Kaidate values 0 and 1 are handled; any other value leaves every detailed field
            ' as it was.
            If ma.mh.Kaidate = 0 Then
                ' A zero or blank 平家 横架 value ends the handler, leaving the detailed fields
                ' unchanged.
                If Val(Text横架平家.Text) = 0 Then Exit Sub
                ' Inputs are divided by 1000 before formatting with ma.ml.lmt; for example, 2800
                ' becomes 2.8.
                Text詳細柱負担１階階高.Text = Format(Val(Text階高平家.Text) / 1000, ma.ml.lmt)
                Text詳細柱負担１階横架.Text = Format(Val(Text横架平家.Text) / 1000, ma.ml.lmt)
                Text詳細柱負担１階床面積.Text = Text内訳Af1.Text
                If Val(Text屋根採用重量1.Text) > 0 Then
                    If Val(Text屋根仕上重量15.Text) > 0 Then
                        ' Fix(x * 100 + 0.9) / 100 keeps two decimals and rounds up only when the
                        ' dropped part is at least a tenth of a hundredth. For example, 2.5 × 4.13
                        ' = 10.325, then 1032.5 + 0.9 = 1033.4, which truncates to 1033 and gives
                        ' 10.33.
                        jdpscl = Fix(Val(Text屋根仕上重量15.Text) * Val(Text屋根面積1.Text) * 100 + 0.9) / 100
                    Else
                        jdpscl = 0
                    End If
                    ' With Option Strict Off the difference is stored as text here, then read back
                    ' with Val on the next line so that it can be formatted with ma.ml.kfa.
                    Label詳細柱負担Ｒ階屋根重量.Text = Val(Text屋根採用重量1.Text) - jdpscl
                    Label詳細柱負担Ｒ階屋根重量.Text = Format(Val(Label詳細柱負担Ｒ階屋根重量.Text), ma.ml.kfa)
                Else
                    ' A missing weight shows as a blank label rather than zero.
                    Label詳細柱負担Ｒ階屋根重量.Text = ""
                End If
                If Val(Text外壁採用重量1.Text) > 0 Then
                    Label詳細柱負担１階外壁重量.Text = Format(Val(Text外壁採用重量1.Text), ma.ml.kfa)
                Else
                    Label詳細柱負担１階外壁重量.Text = ""
                End If
                If Val(Text内壁採用重量1.Text) > 0 Then
                    Label詳細柱負担１階内壁重量.Text = Format(Val(Text内壁採用重量1.Text), ma.ml.kfa)
                Else
                    Label詳細柱負担１階内壁重量.Text = ""
                End If
            ElseIf ma.mh.Kaidate = 1 Then
                ' Both floors' 横架 values must be nonzero before anything on the panel is filled.
                If Val(Text横架１階.Text) = 0 Then Exit Sub
                If Val(Text横架２階.Text) = 0 Then Exit Sub
                Text詳細柱負担１階階高.Text = Format(Val(Text階高１階.Text) / 1000, ma.ml.lmt)
                Text詳細柱負担１階横架.Text = Format(Val(Text横架１階.Text) / 1000, ma.ml.lmt)
                Text詳細柱負担１階床面積.Text = Text内訳Af1.Text
                Text詳細柱負担２階階高.Text = Format(Val(Text階高２階.Text) / 1000, ma.ml.lmt)
                Text詳細柱負担２階横架.Text = Format(Val(Text横架２階.Text) / 1000, ma.ml.lmt)
                Text詳細柱負担２階床面積.Text = Text内訳Af2.Text
                If Val(Text屋根採用重量1.Text) > 0 Then
                    If Val(Text屋根仕上重量15.Text) > 0 Then
                        jdpscl = Fix(Val(Text屋根仕上重量15.Text) * Val(Text屋根面積1.Text) * 100 + 0.9) / 100
                    Else
                        jdpscl = 0
                    End If
                    Label詳細柱負担Ｒ階屋根重量.Text = Val(Text屋根採用重量1.Text) - jdpscl
                    Label詳細柱負担Ｒ階屋根重量.Text = Format(Val(Label詳細柱負担Ｒ階屋根重量.Text), ma.ml.kfa)
                Else
                    Label詳細柱負担Ｒ階屋根重量.Text = ""
                End If
                ' In this layout the suffix-1 adopted weights fill the second-floor labels, and
                ' the suffix-2 weights fill the first floor.
                If Val(Text外壁採用重量1.Text) > 0 Then
                    Label詳細柱負担２階外壁重量.Text = Format(Val(Text外壁採用重量1.Text), ma.ml.kfa)
                Else
                    Label詳細柱負担２階外壁重量.Text = ""
                End If
                If Val(Text内壁採用重量1.Text) > 0 Then
                    Label詳細柱負担２階内壁重量.Text = Format(Val(Text内壁採用重量1.Text), ma.ml.kfa)
                Else
                    Label詳細柱負担２階内壁重量.Text = ""
                End If
                If Val(Text床採用重量1.Text) > 0 Then
                    Label詳細柱負担２階床重量.Text = Format(Val(Text床採用重量1.Text), ma.ml.kfa)
                Else
                    Label詳細柱負担２階床重量.Text = ""
                End If
                If Val(Text外壁採用重量2.Text) > 0 Then
                    Label詳細柱負担１階外壁重量.Text = Format(Val(Text外壁採用重量2.Text), ma.ml.kfa)
                Else
                    Label詳細柱負担１階外壁重量.Text = ""
                End If
                If Val(Text内壁採用重量2.Text) > 0 Then
                    Label詳細柱負担１階内壁重量.Text = Format(Val(Text内壁採用重量2.Text), ma.ml.kfa)
                Else
                    Label詳細柱負担１階内壁重量.Text = ""
                End If
            End If
        Else
            If ma.mh.Kaidate = 0 Then
                If Val(Text横架平家.Text) = 0 Then Exit Sub
                Text詳細柱負担１階階高.Text = Format(Val(Text階高平家.Text) / 1000, ma.ml.lmt)
                Text詳細柱負担１階横架.Text = Format(Val(Text横架平家.Text) / 1000, ma.ml.lmt)
                Text詳細柱負担１階床面積.Text = Text内訳Af1.Text
                ' The roof label is filled only when the roof and 小屋 weights together are
                ' positive.
                If Val(Label簡Ｒ屋根重量.Text) + Val(Label簡Ｒ小屋長重量.Text) > 0 Then
                    ' The three per-area loads are summed, multiplied by the roof area, rounded as
                    ' described above, and then the 小屋 weight is added.
                    jdpscl = Val(Text簡Ｒ屋根荷重.Text) + Val(Text簡Ｒ太陽荷重.Text) + Val(Text簡Ｒ断熱荷重.Text)
                    Label詳細柱負担Ｒ階屋根重量.Text = Fix(jdpscl * Val(Text簡Ｒ屋根面積.Text) * 100 + 0.9) / 100 + Val(Label簡Ｒ小屋長重量.Text)
                    Label詳細柱負担Ｒ階屋根重量.Text = Format(Val(Label詳細柱負担Ｒ階屋根重量.Text), ma.ml.kfa)
                Else
                    Label詳細柱負担Ｒ階屋根重量.Text = ""
                End If
                If Val(Label簡２壁重量.Text) > 0 Then
                    ' This path copies the label text as it is, without re-formatting through
                    ' ma.ml.kfa.
                    Label詳細柱負担１階外壁重量.Text = Label簡２壁重量.Text
                Else
                    Label詳細柱負担１階外壁重量.Text = ""
                End If
            ElseIf ma.mh.Kaidate = 1 Then
                If Val(Text横架１階.Text) = 0 Then Exit Sub
                If Val(Text横架２階.Text) = 0 Then Exit Sub
                Text詳細柱負担１階階高.Text = Format(Val(Text階高１階.Text) / 1000, ma.ml.lmt)
                Text詳細柱負担１階横架.Text = Format(Val(Text横架１階.Text) / 1000, ma.ml.lmt)
                Text詳細柱負担１階床面積.Text = Text内訳Af1.Text
                Text詳細柱負担２階階高.Text = Format(Val(Text階高２階.Text) / 1000, ma.ml.lmt)
                Text詳細柱負担２階横架.Text = Format(Val(Text横架２階.Text) / 1000, ma.ml.lmt)
                Text詳細柱負担２階床面積.Text = Text内訳Af2.Text
                If Val(Label簡Ｒ屋根重量.Text) + Val(Label簡Ｒ小屋長重量.Text) > 0 Then
                    jdpscl = Val(Text簡Ｒ屋根荷重.Text) + Val(Text簡Ｒ太陽荷重.Text) + Val(Text簡Ｒ断熱荷重.Text)
                    Label詳細柱負担Ｒ階屋根重量.Text = Fix(jdpscl * Val(Text簡Ｒ屋根面積.Text) * 100 + 0.9) / 100 + Val(Label簡Ｒ小屋長重量.Text)
                    Label詳細柱負担Ｒ階屋根重量.Text = Format(Val(Label詳細柱負担Ｒ階屋根重量.Text), ma.ml.kfa)
                Else
                    Label詳細柱負担Ｒ階屋根重量.Text = ""
                End If
                ' The 簡２ wall and floor weights go to the second floor, and the 簡１ wall weight
                ' goes to the first floor.
                If Val(Label簡２壁重量.Text) > 0 Then
                    Label詳細柱負担２階外壁重量.Text = Label簡２壁重量.Text
                Else
                    Label詳細柱負担２階外壁重量.Text = ""
                End If
                If Val(Label簡２床長重量.Text) > 0 Then
                    Label詳細柱負担２階床重量.Text = Label簡２床長重量.Text
                Else
                    Label詳細柱負担２階床重量.Text = ""
                End If
                If Val(Label簡１壁重量.Text) > 0 Then
                    Label詳細柱負担１階外壁重量.Text = Label簡１壁重量.Text
                Else
                    Label詳細柱負担１階外壁重量.Text = ""
                End If
            End If
        End If

    End Sub

End Class
