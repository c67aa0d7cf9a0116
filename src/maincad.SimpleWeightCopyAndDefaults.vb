' Event handlers that fill, reset and toggle two parallel input panels, the 簡易重量 boxes and the 柱負担
' boxes, from values already on the form, the ml strings and the MaxWidthX1/X2/Y1/Y2 arrays. The
' copy buttons take story heights (divided by 1000) and floor areas from the 階高 and 内訳Af boxes
' according to Kaidate. They also lock the side-length boxes to ml.MathFloor1/2 and set 簡易計算ツールChk
' or 計算ツールChk to True. The swap and 柱負担Def buttons switch between that locked state and an
' editable state, where the sides are measured from the MaxWidth arrays and the flag goes False.
' Result labels are blanked whenever these inputs are rewritten, partly through the 階高 TextChanged
' handlers.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any edit to this height blanks the three first-floor wall load labels, including writes made
    ''' by the copy and default buttons; Label簡易重量内壁荷重１階 is left as is.
    ''' </summary>
    Private Sub 簡易重量１階階高_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text簡易重量１階階高.TextChanged
        Label簡易重量外壁荷重１階.Text = ""
        Label簡易重量壁断熱荷重１階.Text = ""
        Label簡易重量開口部荷重１階.Text = ""
    End Sub


    ''' <summary>
    ''' Works like the first-floor handler, for the second floor; the 内壁 label is again not cleared.
    ''' </summary>
    Private Sub 簡易重量２階階高_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text簡易重量２階階高.TextChanged
        Label簡易重量外壁荷重２階.Text = ""
        Label簡易重量壁断熱荷重２階.Text = ""
        Label簡易重量開口部荷重２階.Text = ""

    End Sub

    Private Sub Button簡易重量数値複写_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button簡易重量数値複写.Click
        MessageBox.Show(ml.EarthquakeMessage, ml.Trimer, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        簡易計算ツールChk = True

        ' The sides come from ml.MathFloor1/2 rather than the plan extents, and the boxes are
        ' locked; Button簡易重量数値入替 is the way back to editable sides.
        Text簡易重量１階短辺.Text = ml.MathFloor1
        Text簡易重量１階長辺.Text = ml.MathFloor2
        Text簡易重量２階短辺.Enabled = False
        Text簡易重量２階長辺.Enabled = False
        Text簡易重量２階短辺.Text = ""
        Text簡易重量２階長辺.Text = ""

        Text簡易重量１階短辺.ReadOnly = True
        Text簡易重量１階長辺.ReadOnly = True
        Text簡易重量２階短辺.ReadOnly = True
        Text簡易重量２階長辺.ReadOnly = True

        ' The roof area correction is unchecked and disabled while the sides are locked; the swap
        ' button re-enables it only in editable mode.
        Check簡易屋根面積割増補正.Checked = False
        Check簡易屋根面積割増補正.Enabled = False

        ' The 階高 value is divided by 1000, so "2900" becomes 2.9 before ml.Mid2 formatting, and
        ' Val gives 0 for an empty or non-numeric box. Kaidate 0 reads Text階高平家 and fills only the
        ' first-floor boxes; a Kaidate other than 0 or 1 leaves all of them unchanged.
        If Kaidate = 0 Then
            Text簡易重量１階階高.Text = Format(Val(Text階高平家.Text) / 1000, ml.Mid2)
            Text簡易重量１階床面積.Text = Text内訳Af1.Text
        ElseIf Kaidate = 1 Then
            Text簡易重量１階階高.Text = Format(Val(Text階高１階.Text) / 1000, ml.Mid2)
            Text簡易重量１階床面積.Text = Text内訳Af1.Text
            Text簡易重量２階階高.Text = Format(Val(Text階高２階.Text) / 1000, ml.Mid2)
            Text簡易重量２階床面積.Text = Text内訳Af2.Text
        End If

        ' Every derived weight and 地耐力 box is blanked, because each was computed from the previous
        ' inputs.
        Label簡易重量外壁荷重１階.Text = ""
        Label簡易重量壁断熱荷重１階.Text = ""
        Label簡易重量開口部荷重１階.Text = ""
        Label簡易重量内壁荷重１階.Text = ""

        Label簡易重量外壁荷重２階.Text = ""
        Label簡易重量壁断熱荷重２階.Text = ""
        Label簡易重量開口部荷重２階.Text = ""
        Label簡易重量内壁荷重２階.Text = ""

        Label簡Ｒ屋根重量.Text = ""
        Label簡Ｒ小屋長重量.Text = ""
        Label簡Ｒ小屋地重量.Text = ""
        Label簡２壁重量.Text = ""
        Label簡２床長重量.Text = ""
        Label簡２床地重量.Text = ""
        Label簡２バ長重量.Text = ""
        Label簡２バ地重量.Text = ""
        Label簡１屋根重量.Text = ""
        Label簡１小屋長重量.Text = ""
        Label簡１小屋地重量.Text = ""
        Label簡１壁重量.Text = ""
        Label簡１床長重量.Text = ""
        Label簡１床地重量.Text = ""

        Text簡地耐力重量1.Text = ""
        Text簡地耐力重量2.Text = ""
        Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = ""
        Text簡地耐力重量計.Text = ""
        Text簡地耐力上屋平家無.Text = ""
        Text簡地耐力上屋平家.Text = ""
        Text簡地耐力平家.Text = ""
        Text簡地耐力上屋その他無.Text = ""
        Text簡地耐力上屋その他.Text = ""
        Text簡地耐力その他.Text = ""


    End Sub

    ''' <summary>
    ''' Toggles the side boxes between the locked ml.MathFloor1/2 state and an editable state filled
    ''' from the plan extents. The state is detected only by the first-floor sides parsing exactly
    ''' to 6 and 16.5. Any other values, including edited ones, take the Else branch and relock.
    ''' </summary>
    Private Sub Button簡易重量数値入替_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button簡易重量数値入替.Click
        Dim A401A As Single = 0.0
        Dim A401B As Single = 0.0

        If (Val(Text簡易重量１階短辺.Text) = 6 And Val(Text簡易重量１階長辺.Text) = 16.5) Then

            MessageBox.Show(ml.KabeColorRemarks, ml.Trimer, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            Text簡易重量１階短辺.Text = ""
            Text簡易重量１階長辺.Text = ""
            Text簡易重量２階短辺.Text = ""
            Text簡易重量２階長辺.Text = ""

            Text簡易重量１階短辺.ReadOnly = False
            Text簡易重量１階長辺.ReadOnly = False
            Text簡易重量２階短辺.ReadOnly = False
            Text簡易重量２階長辺.ReadOnly = False

            ' The second-floor boxes are enabled here whatever Kaidate is, but they are filled
            ' only when Kaidate is 1.
            Text簡易重量２階短辺.Enabled = True
            Text簡易重量２階長辺.Enabled = True

            Check簡易屋根面積割増補正.Enabled = True
            簡易計算ツールChk = False

            ' Each extent is the absolute difference of the two recorded widths for floor index 1,
            ' divided by 1000; X1 0 and X2 9100 give 9.1.
            A401A = Math.Abs(MaxWidthX1(1) - MaxWidthX2(1)) / 1000
            A401B = Math.Abs(MaxWidthY1(1) - MaxWidthY2(1)) / 1000

            ' Only the X extent is tested for zero. Exiting here leaves the boxes cleared and
            ' unlocked, with 簡易計算ツールChk False, so the form stays editable with no sides filled and
            ' the second floor not computed.
            If A401A = 0.0 Then
                MessageBox.Show(ml.KabeDirections, ml.TrimerWarning, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

                Exit Sub
            Else
                ' The smaller extent goes into 短辺: X 9.1 and Y 7.28 give 短辺 7.28 and 長辺 9.1. Equal
                ' extents keep X as 短辺.
                If A401A <= A401B Then
                    Text簡易重量１階短辺.Text = Format(A401A, ml.Mid2)
                    Text簡易重量１階長辺.Text = Format(A401B, ml.Mid2)
                Else
                    Text簡易重量１階短辺.Text = Format(A401B, ml.Mid2)
                    Text簡易重量１階長辺.Text = Format(A401A, ml.Mid2)
                End If
            End If

            If Kaidate = 1 Then
                Text簡易重量２階短辺.Enabled = True
                Text簡易重量２階長辺.Enabled = True

                ' Floor index 2 gets no zero check, so a zero extent is written as it is.
                A401A = Math.Abs(MaxWidthX1(2) - MaxWidthX2(2)) / 1000
                A401B = Math.Abs(MaxWidthY1(2) - MaxWidthY2(2)) / 1000

                If A401A <= A401B Then
                    Text簡易重量２階短辺.Text = Format(A401A, ml.Mid2)
                    Text簡易重量２階長辺.Text = Format(A401B, ml.Mid2)
                Else
                    Text簡易重量２階短辺.Text = Format(A401B, ml.Mid2)
                    Text簡易重量２階長辺.Text = Format(A401A, ml.Mid2)
                End If
            End If
        Else
            ' Relocking repeats the side handling of Button簡易重量数値複写_Click but leaves heights,
            ' areas and result labels untouched.
            MessageBox.Show(ml.iekazuvbcrlfvbcrlf, ml.Trimer, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)


            Text簡易重量１階短辺.Text = ml.MathFloor1
            Text簡易重量１階長辺.Text = ml.MathFloor2

            Text簡易重量２階短辺.Enabled = False
            Text簡易重量２階長辺.Enabled = False
            Text簡易重量２階短辺.Text = ""
            Text簡易重量２階長辺.Text = ""

            Text簡易重量１階短辺.ReadOnly = True
            Text簡易重量１階長辺.ReadOnly = True
            Text簡易重量２階短辺.ReadOnly = True
            Text簡易重量２階長辺.ReadOnly = True

            Check簡易屋根面積割増補正.Checked = False
            Check簡易屋根面積割増補正.Enabled = False

            簡易計算ツールChk = True
        End If
    End Sub

    ''' <summary>
    ''' Seeds the 柱負担 panel. Heights, areas and locked sides are always overwritten. The shear
    ''' coefficient, Z, Rt, opening ratio, areas and base strengths are filled only when empty or
    ''' zero, so typed values survive a second click. Combo柱負担樹種 is always reset to ml.Text4.
    ''' </summary>
    Private Sub Button柱負担複写1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button柱負担複写1.Click

        Dim test271 As Integer = 0
        Dim test27 As Integer = 0
        Dim Text55 As Integer = 0
        Dim Text521 As Integer = 0
        Dim A401A As Single = 0.0
        Dim A401B As Single = 0.0

        MessageBox.Show(ml.EarthquakeMessage, ml.Trimer, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        If Kaidate = 0 Then
            Text柱負担１階階高.Text = Format(Val(Text階高平家.Text) / 1000, ml.Mid2)
            Text柱負担１階床面積.Text = Text内訳Af1.Text
        ElseIf Kaidate = 1 Then
            Text柱負担１階階高.Text = Format(Val(Text階高１階.Text) / 1000, ml.Mid2)
            Text柱負担１階床面積.Text = Text内訳Af1.Text
            Text柱負担２階階高.Text = Format(Val(Text階高２階.Text) / 1000, ml.Mid2)
            Text柱負担２階床面積.Text = Text内訳Af2.Text
        End If

        Text柱負担１階短辺.Text = ml.MathFloor1
        Text柱負担１階長辺.Text = ml.MathFloor2

        Text柱負担２階短辺.Enabled = False
        Text柱負担２階長辺.Enabled = False
        Text柱負担２階短辺.Text = ""
        Text柱負担２階長辺.Text = ""

        Text柱負担１階短辺.ReadOnly = True
        Text柱負担１階長辺.ReadOnly = True
        Text柱負担２階短辺.ReadOnly = True
        Text柱負担２階長辺.ReadOnly = True

        Check屋根面積割増補正.Checked = False
        Check屋根面積割増補正.Enabled = False

        計算ツールChk = True

        Label柱負担外壁荷重１階.Text = ""
        Label柱負担壁断熱荷重１階.Text = ""
        Label柱負担開口部荷重１階.Text = ""
        Label柱負担内壁荷重１階.Text = ""

        Label柱負担外壁荷重２階.Text = ""
        Label柱負担壁断熱荷重２階.Text = ""
        Label柱負担開口部荷重２階.Text = ""
        Label柱負担内壁荷重２階.Text = ""

        If Text柱負担せん断力.Text = "" Then

            ' The ground multiplier is read from the box of the checked radio button and floored
            ' at 1 when it parses to 1 or less. With no radio checked, A401B stays 0.
            If Radio１種地盤.Checked = True Then
                If Val(Text１種地盤.Text) > 1 Then
                    A401B = Val(Text１種地盤.Text)
                Else
                    A401B = 1
                End If
            ElseIf Radio２種地盤.Checked = True Then
                If Val(Text２種地盤.Text) > 1 Then
                    A401B = Val(Text２種地盤.Text)
                Else
                    A401B = 1
                End If
            ElseIf Radio３種地盤.Checked = True Then
                If Val(Text３種地盤.Text) > 1 Then
                    A401B = Val(Text３種地盤.Text)
                Else
                    A401B = 1
                End If
            End If

            ' A multiplier of 1 gives exactly 0.2. Otherwise 0.9 thousandths are added to 0.2
            ' times the multiplier and the result is cut to thousandths: 1.5 gives Fix(300.9)/1000
            ' = 0.3, 1.2345 gives Fix(247.8)/1000 = 0.247, and 0 gives Fix(0.9)/1000 = 0.
            If A401B = 1 Then
                A401A = 0.2
            Else
                A401A = Fix(0.2 * A401B * 1000 + 0.9) / 1000
            End If

            Text柱負担せん断力.Text = Format(A401A, ml.Mid2)

            ' The test reads the box text back, so it sees the value after ml.Mid2 formatting
            ' rather than A401A itself.
            If Val(Text柱負担せん断力.Text) > 0.2 Then
                Label小径地盤種別考慮.Visible = True
            Else
                Label小径地盤種別考慮.Visible = False
            End If


        End If

        If Text柱負担Z.Text = "" Then
            ' A settings entry 85 below 1 falls back to ml.Text1; this includes 0 and text Val
            ' cannot parse. Otherwise the entry is formatted with ml.KabeForm1.
            If Val(KankyoSettei(85)) = 0 Then
                Text柱負担Z.Text = ml.Text1
            ElseIf Val(KankyoSettei(85)) < 1 Then
                Text柱負担Z.Text = ml.Text1
            Else
                Text柱負担Z.Text = Format(Val(KankyoSettei(85)), ml.KabeForm1)
            End If
        End If

        If Text柱負担Rt.Text = "" Then
            Text柱負担Rt.Text = ml.Text1
        End If

        If Text柱負担外壁開口率.Text = "" Then
            Text柱負担外壁開口率.Text = ml.Text5
        End If

        ' These three tests use Val = 0 rather than an empty check, so a typed 0 is also replaced
        ' with ml.Text3.
        If Val(Text柱負担面積.Text) = 0 Then
            Text柱負担面積.Text = ml.Text3
        End If

        If Val(Label柱負担１径負担面積.Text) = 0 Then
            Label柱負担１径負担面積.Text = ml.Text3
        End If

        If Val(Text詳細柱負担負担面積.Text) = 0 Then
            Text詳細柱負担負担面積.Text = ml.Text3
        End If

        ' The base strength defaults follow Kaidate like the heights above; the second-floor label
        ' is seeded only when Kaidate is 1.
        If Kaidate = 0 Then
            If Label柱負担１径１階基準強度.Text = "" Then
                Label柱負担１径１階基準強度.Text = ml.Textb3
            End If
        ElseIf Kaidate = 1 Then
            If Label柱負担１径１階基準強度.Text = "" Then
                Label柱負担１径１階基準強度.Text = ml.Textb3
            End If
            If Label柱負担１径２階基準強度.Text = "" Then
                Label柱負担１径２階基準強度.Text = ml.Textb3
            End If
        End If
        Combo柱負担樹種.Text = ml.Text4

    End Sub

    ''' <summary>
    ''' Writes the ml default heights, areas, sides and opening ratio. It leaves ReadOnly, Enabled,
    ''' 簡易計算ツールChk and the roof correction check unchanged. The height writes still blank the wall
    ''' labels through the TextChanged handlers whenever the text actually changes.
    ''' </summary>
    Private Sub Button簡易重量数値Def_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button簡易重量数値Def.Click

        If Kaidate = 0 Then

            Text簡易重量１階階高.Text = ml.Text7
            Text簡易重量１階床面積.Text = ml.Text8

        ElseIf Kaidate = 1 Then

            Text簡易重量１階階高.Text = ml.Text7
            Text簡易重量１階床面積.Text = ml.Text8
            Text簡易重量２階階高.Text = ml.Text9
            Text簡易重量２階床面積.Text = ml.Text10
        End If

        Text簡易重量１階短辺.Text = ml.MathFloor1
        Text簡易重量１階長辺.Text = ml.MathFloor2
        Text簡易重量外壁開口率.Text = ml.Text5

    End Sub

    ''' <summary>
    ''' Runs the same toggle as Button簡易重量数値入替_Click on the 柱負担 boxes and 計算ツールChk. Unlike that
    ''' handler, it enables the second-floor boxes here only when Kaidate is 1.
    ''' </summary>
    Private Sub Button柱負担Def_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button柱負担Def.Click

        Dim test271 As Single = 0.0
        Dim test27 As Single = 0.0

        Label柱負担外壁荷重１階.Text = ""
        Label柱負担壁断熱荷重１階.Text = ""
        Label柱負担開口部荷重１階.Text = ""
        Label柱負担内壁荷重１階.Text = ""

        Label柱負担外壁荷重２階.Text = ""
        Label柱負担壁断熱荷重２階.Text = ""
        Label柱負担開口部荷重２階.Text = ""
        Label柱負担内壁荷重２階.Text = ""

        If Val(Text柱負担１階短辺.Text) = 6 And Val(Text柱負担１階長辺.Text) = 16.5 Then

            MessageBox.Show(ml.KabeColorRemarks, ml.Trimer, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            Text柱負担１階短辺.Text = ""
            Text柱負担１階長辺.Text = ""
            Text柱負担２階短辺.Text = ""
            Text柱負担２階長辺.Text = ""

            Text柱負担１階短辺.ReadOnly = False
            Text柱負担１階長辺.ReadOnly = False
            Text柱負担２階短辺.ReadOnly = False
            Text柱負担２階長辺.ReadOnly = False

            Check屋根面積割増補正.Enabled = True
            計算ツールChk = False

            test271 = Math.Abs(MaxWidthX1(1) - MaxWidthX2(1)) / 1000
            test27 = Math.Abs(MaxWidthY1(1) - MaxWidthY2(1)) / 1000

            ' Only the X extent is checked. Exiting leaves the panel unlocked with empty sides and
            ' skips the clearing at the end; the eight labels were already blanked above.
            If test271 = 0.0 Then
                MessageBox.Show(ml.KabeDirections, ml.TrimerWarning, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)


                Exit Sub
            Else
                If test271 <= test27 Then
                    Text柱負担１階短辺.Text = Format(test271, ml.Mid2)
                    Text柱負担１階長辺.Text = Format(test27, ml.Mid2)
                Else
                    Text柱負担１階短辺.Text = Format(test27, ml.Mid2)
                    Text柱負担１階長辺.Text = Format(test271, ml.Mid2)
                End If
            End If
            If Kaidate = 1 Then
                Text柱負担２階短辺.Enabled = True
                Text柱負担２階長辺.Enabled = True

                test271 = Math.Abs(MaxWidthX1(2) - MaxWidthX2(2)) / 1000
                test27 = Math.Abs(MaxWidthY1(2) - MaxWidthY2(2)) / 1000

                If test271 <= test27 Then
                    Text柱負担２階短辺.Text = Format(test271, ml.Mid2)
                    Text柱負担２階長辺.Text = Format(test27, ml.Mid2)
                Else
                    Text柱負担２階短辺.Text = Format(test27, ml.Mid2)
                    Text柱負担２階長辺.Text = Format(test271, ml.Mid2)
                End If
            End If
        Else
            MessageBox.Show(ml.iekazuvbcrlfvbcrlf, ml.Trimer, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)


            Text柱負担１階短辺.Text = ml.MathFloor1
            Text柱負担１階長辺.Text = ml.MathFloor2

            Text柱負担２階短辺.Enabled = False
            Text柱負担２階長辺.Enabled = False
            Text柱負担２階短辺.Text = ""
            Text柱負担２階長辺.Text = ""

            Text柱負担１階短辺.ReadOnly = True
            Text柱負担１階長辺.ReadOnly = True
            Text柱負担２階短辺.ReadOnly = True
            Text柱負担２階長辺.ReadOnly = True

            Check屋根面積割増補正.Checked = False
            Check屋根面積割増補正.Enabled = False

            計算ツールChk = True
        End If

        ' This second clear covers six of the eight labels; the 内壁 labels rely on the clearing at
        ' the top.
        Label柱負担外壁荷重１階.Text = ""
        Label柱負担壁断熱荷重１階.Text = ""
        Label柱負担開口部荷重１階.Text = ""
        Label柱負担外壁荷重２階.Text = ""
        Label柱負担壁断熱荷重２階.Text = ""
        Label柱負担開口部荷重２階.Text = ""

    End Sub


    ''' <summary>
    ''' Blanks the 柱負担 result labels and the dcl and dc boxes, then always forces the area, base
    ''' strength and species defaults. Button柱負担複写1_Click, by contrast, fills those only when empty
    ''' or zero. Heights, sides, Z, Rt and the shear coefficient are not touched.
    ''' </summary>
    Private Sub Button柱負担Def2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button柱負担Def2.Click

        Text柱負担１階dcl.Text = ""
        Text柱負担２階dcl.Text = ""
        Text柱負担１階dc.Text = ""
        Text柱負担２階dc.Text = ""

        Label柱負担１径１階外周.Text = ""
        Label柱負担１径２階外周.Text = ""
        Label柱負担１径１階内部.Text = ""
        Label柱負担１径２階内部.Text = ""
        Label柱負担１径１階下外周.Text = ""
        Label柱負担１径１階下内部.Text = ""
        Label柱負担１径１階横架材簡.Text = ""
        Label柱負担１径２階横架材簡.Text = ""
        Label柱負担１径１階l5270.Text = ""
        Label柱負担１径２階l5270.Text = ""
        Label柱負担１径１階l866.Text = ""
        Label柱負担１径２階l866.Text = ""
        Label柱負担１径１階WdAe.Text = ""
        Label柱負担１径２階WdAe.Text = ""
        Label柱負担１径１階座屈.Text = ""
        Label柱負担１径２階座屈.Text = ""
        Label柱負担１径１階細長比.Text = ""
        Label柱負担１径２階細長比.Text = ""
        Text柱負担面積.Text = ml.Text3
        Label柱負担１径負担面積.Text = ml.Text3

        ' The second-floor strength is reset only when Kaidate is 1; with Kaidate 0, any earlier
        ' second-floor value remains.
        If Kaidate = 0 Then

            Label柱負担１径１階基準強度.Text = ml.Textb3

        ElseIf Kaidate = 1 Then
            Label柱負担１径１階基準強度.Text = ml.Textb3
            Label柱負担１径２階基準強度.Text = ml.Textb3
        End If

        Combo柱負担樹種.Text = ml.Text4

    End Sub


End Class
