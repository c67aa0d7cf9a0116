' Fills the floor-ratio composition zone fields and the floor-division range for a wall line
' selected on this form, and switches the form between its collapsed and expanded panel layouts.
' FillGoseiZoneFields first measures the extent of every mh.CadData line whose column 0 is 14 and
' whose column 9 matches mh.WWorkLine. It then sets a band from the division lines and calls
' mh.YukaHaniSanteiXhoko or mh.YukaHaniSanteiYhoko, and copies the resulting zone numbers, ratios
' and widths into text boxes. Button呼出2_Click opens or closes the wall-direction panel and calls
' FindKukakuSenRange, which reduces four wall-line coordinates to two distinct values. Whether
' each panel is open is kept only in its button's caption, which is compared with strings from ml.
Imports ma

Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when column 6 of the work line is 1 or 2. For any other value no zone field
    ''' changes, but the composition panel can still be opened at the end.
    ''' </summary>
    Private Sub FillGoseiZoneFields()   '旧壁用適用範囲のソース再現
        Dim i, k As Integer
        Dim Kukaku As String = ""

        If mh.CadData(mh.WWorkLine, 6) = 1 Then         '縦壁

            ' k marks whether a matching line has been seen. The first match seeds XhokoMin and
            ' XhokoMax and later matches only widen them, so with no match both keep whatever
            ' values they already held. The smaller of columns 1 and 3 feeds the minimum and the
            ' larger feeds the maximum, so a line stored in either direction gives the same
            ' result.
            k = 0
            For i = 1 To mh.LineCount
                If mh.CadData(i, 0) = 14 And mh.CadData(i, 9) = mh.CadData(mh.WWorkLine, 9) Then
                    If k = 0 Then
                        If mh.CadData(i, 1) < mh.CadData(i, 3) Then
                            mh.XhokoMin = mh.CadData(i, 1)
                            mh.XhokoMax = mh.CadData(i, 3)
                        Else
                            mh.XhokoMin = mh.CadData(i, 3)
                            mh.XhokoMax = mh.CadData(i, 1)
                        End If
                        k = 1
                    Else
                        If mh.CadData(i, 1) < mh.CadData(i, 3) Then
                            If mh.XhokoMin > mh.CadData(i, 1) Then
                                mh.XhokoMin = mh.CadData(i, 1)
                            End If
                            If mh.XhokoMax < mh.CadData(i, 3) Then
                                mh.XhokoMax = mh.CadData(i, 3)
                            End If
                        Else
                            If mh.XhokoMin > mh.CadData(i, 3) Then
                                mh.XhokoMin = mh.CadData(i, 3)
                            End If
                            If mh.XhokoMax < mh.CadData(i, 1) Then
                                mh.XhokoMax = mh.CadData(i, 1)
                            End If
                        End If
                    End If
                End If
            Next

            ' The band is pulled inward by SakuzuGosa + 10 from both ends. With KukakuSenY = 0 and 910
            ' and SakuzuGosa = 5, indices 0 and 1 get 895 and indices 2 and 3 get 15.
            If KukakuSenY(0) < KukakuSenY(1) Then                       '主壁座標入れ替え
                mh.YWidth3(0) = KukakuSenY(1) - mh.SakuzuGosa - 10
                mh.YWidth3(1) = KukakuSenY(1) - mh.SakuzuGosa - 10
                mh.YWidth3(2) = KukakuSenY(0) + mh.SakuzuGosa + 10
                mh.YWidth3(3) = KukakuSenY(0) + mh.SakuzuGosa + 10
            Else
                mh.YWidth3(0) = KukakuSenY(0) - mh.SakuzuGosa - 10
                mh.YWidth3(1) = KukakuSenY(0) - mh.SakuzuGosa - 10
                mh.YWidth3(2) = KukakuSenY(1) + mh.SakuzuGosa + 10
                mh.YWidth3(3) = KukakuSenY(1) + mh.SakuzuGosa + 10
            End If
            ' Both X pairs get ±100000, leaving the band open along x. XWidth3, YWidth3 and the
            ' Xhoko limits are all set before mh.YukaHaniSanteiXhoko runs below.
            mh.XWidth3(0) = -100000
            mh.XWidth3(1) = 100000
            mh.XWidth3(2) = -100000
            mh.XWidth3(3) = 100000

            mh.YukaHaniSanteiXhoko()

            ' Zones 1 and 3 are filled only when column 12 equals ml.kfb() or is empty; otherwise
            ' their text boxes keep their earlier contents. Zone 1 is written even when its width
            ' is zero, while zone 3 appears only when XWidth1(4) and XWidth1(5) differ.
            Kukaku = mh.CadData(mh.WWorkLine, 12)
            If Kukaku = ml.kfb() Or Kukaku = "" Then                '床区画種類
                Text合成ゾーン１種類.Text = mh.YukaBango(0)
                Text合成ゾーン１床倍.Text = Format(mh.YukaGoseiBairitu(0), ml.kfa)
                Text合成ゾーン１距離.Text = Format(Math.Abs(mh.XWidth1(0) - mh.XWidth1(1)), ml.җ)
                If Math.Abs(mh.XWidth1(4) - mh.XWidth1(5)) > 0 Then
                    Text合成ゾーン３種類.Text = mh.YukaBango(2)
                    Text合成ゾーン３床倍.Text = Format(mh.YukaGoseiBairitu(2), ml.kfa)
                    Text合成ゾーン３距離.Text = Format(Math.Abs(mh.XWidth1(4) - mh.XWidth1(5)), ml.җ)
                End If
            End If

            ' Zones 2 and 4 follow the same pattern, using column 13 and the XWidth1 pairs 2/3 and
            ' 6/7. When the checkbox is off, their fields and the combined 2-4 fields are blanked.
            If Checkゾーン２.Checked = True Then
                Kukaku = mh.CadData(mh.WWorkLine, 13)
                If Kukaku = ml.kfb() Or Kukaku = "" Then                '床区画種類
                    If Math.Abs(mh.XWidth1(2) - mh.XWidth1(3)) > 0 Then
                        Text合成ゾーン２種類.Text = mh.YukaBango(1)
                        Text合成ゾーン２床倍.Text = Format(mh.YukaGoseiBairitu(1), ml.kfa)
                        Text合成ゾーン２距離.Text = Format(Math.Abs(mh.XWidth1(2) - mh.XWidth1(3)), ml.җ)
                    End If
                    If Math.Abs(mh.XWidth1(6) - mh.XWidth1(7)) > 0 Then
                        Text合成ゾーン４種類.Text = mh.YukaBango(3)
                        Text合成ゾーン４床倍.Text = Format(mh.YukaGoseiBairitu(3), ml.kfa)
                        Text合成ゾーン４距離.Text = Format(Math.Abs(mh.XWidth1(6) - mh.XWidth1(7)), ml.җ)
                    End If
                End If
            Else
                Text合成ゾーン２種類.Text = ""
                Text合成ゾーン２床倍.Text = ""
                Text合成ゾーン２距離.Text = ""
                Text合成ゾーン４種類.Text = ""
                Text合成ゾーン４床倍.Text = ""
                Text合成ゾーン４距離.Text = ""
                Text合成ゾーン２４種類.Text = ""
                Text合成ゾーン２４床倍.Text = ""
                Text合成ゾーン２４距離.Text = ""
            End If
        ElseIf mh.CadData(mh.WWorkLine, 6) = 2 Then         '横壁

            ' Same extent scan as the vertical branch, but over columns 2 and 4.
            k = 0
            For i = 1 To mh.LineCount
                If mh.CadData(i, 0) = 14 And mh.CadData(i, 9) = mh.CadData(mh.WWorkLine, 9) Then
                    If k = 0 Then
                        If mh.CadData(i, 2) < mh.CadData(i, 4) Then
                            mh.XhokoMin = mh.CadData(i, 2)
                            mh.XhokoMax = mh.CadData(i, 4)
                        Else
                            mh.XhokoMin = mh.CadData(i, 4)
                            mh.XhokoMax = mh.CadData(i, 2)
                        End If
                        k = 1
                    Else
                        If mh.CadData(i, 2) < mh.CadData(i, 4) Then
                            If mh.XhokoMin > mh.CadData(i, 2) Then
                                mh.XhokoMin = mh.CadData(i, 2)
                            End If
                            If mh.XhokoMax < mh.CadData(i, 4) Then
                                mh.XhokoMax = mh.CadData(i, 4)
                            End If
                        Else
                            If mh.XhokoMin > mh.CadData(i, 4) Then
                                mh.XhokoMin = mh.CadData(i, 4)
                            End If
                            If mh.XhokoMax < mh.CadData(i, 2) Then
                                mh.XhokoMax = mh.CadData(i, 2)
                            End If
                        End If
                    End If
                End If
            Next

            ' Here indices 0 and 1 take the lower value moved up, and indices 2 and 3 take the
            ' higher value moved down, which is the opposite order from the vertical branch. With
            ' KukakuSenX = 910 and 0 and SakuzuGosa = 5, indices 0 and 1 get 15 and indices 2 and
            ' 3 get 895.
            If KukakuSenX(0) < KukakuSenX(1) Then
                mh.XWidth3(0) = KukakuSenX(0) + mh.SakuzuGosa + 10
                mh.XWidth3(1) = KukakuSenX(0) + mh.SakuzuGosa + 10
                mh.XWidth3(2) = KukakuSenX(1) - mh.SakuzuGosa - 10
                mh.XWidth3(3) = KukakuSenX(1) - mh.SakuzuGosa - 10
            Else
                mh.XWidth3(0) = KukakuSenX(1) + mh.SakuzuGosa + 10
                mh.XWidth3(1) = KukakuSenX(1) + mh.SakuzuGosa + 10
                mh.XWidth3(2) = KukakuSenX(0) - mh.SakuzuGosa - 10
                mh.XWidth3(3) = KukakuSenX(0) - mh.SakuzuGosa - 10
            End If
            ' Y is opened to ±100000 here instead of X.
            mh.YWidth3(0) = -100000
            mh.YWidth3(1) = 100000
            mh.YWidth3(2) = -100000
            mh.YWidth3(3) = 100000

            mh.YukaHaniSanteiYhoko()

            ' Distances now come from the YWidth1 pairs, with the same zone and column rules as
            ' the vertical branch.
            Kukaku = mh.CadData(mh.WWorkLine, 12)
            If Kukaku = ml.kfb() Or Kukaku = "" Then                '床区画種類
                Text合成ゾーン１種類.Text = mh.YukaBango(0)
                Text合成ゾーン１床倍.Text = Format(mh.YukaGoseiBairitu(0), ml.kfa)
                Text合成ゾーン１距離.Text = Format(Math.Abs(mh.YWidth1(0) - mh.YWidth1(1)), ml.җ)
                If Math.Abs(mh.YWidth1(4) - mh.YWidth1(5)) > 0 Then
                    Text合成ゾーン３種類.Text = mh.YukaBango(2)
                    Text合成ゾーン３床倍.Text = Format(mh.YukaGoseiBairitu(2), ml.kfa)
                    Text合成ゾーン３距離.Text = Format(Math.Abs(mh.YWidth1(4) - mh.YWidth1(5)), ml.җ)
                End If
            End If

            If Checkゾーン２.Checked = True Then
                Kukaku = mh.CadData(mh.WWorkLine, 13)
                If Kukaku = ml.kfb() Or Kukaku = "" Then                '床区画種類
                    If Math.Abs(mh.YWidth1(2) - mh.YWidth1(3)) > 0 Then
                        Text合成ゾーン２種類.Text = mh.YukaBango(1)
                        Text合成ゾーン２床倍.Text = Format(mh.YukaGoseiBairitu(1), ml.kfa)
                        Text合成ゾーン２距離.Text = Format(Math.Abs(mh.YWidth1(2) - mh.YWidth1(3)), ml.җ)
                    End If
                    If Math.Abs(mh.YWidth1(6) - mh.YWidth1(7)) > 0 Then
                        Text合成ゾーン４種類.Text = mh.YukaBango(3)
                        Text合成ゾーン４床倍.Text = Format(mh.YukaGoseiBairitu(3), ml.kfa)
                        Text合成ゾーン４距離.Text = Format(Math.Abs(mh.YWidth1(6) - mh.YWidth1(7)), ml.җ)
                    End If
                End If
            Else
                Text合成ゾーン２種類.Text = ""
                Text合成ゾーン２床倍.Text = ""
                Text合成ゾーン２距離.Text = ""
                Text合成ゾーン４種類.Text = ""
                Text合成ゾーン４床倍.Text = ""
                Text合成ゾーン４距離.Text = ""
                Text合成ゾーン２４種類.Text = ""
                Text合成ゾーン２４床倍.Text = ""
                Text合成ゾーン２４距離.Text = ""
            End If
        End If

        ' If the composition panel is still closed, the form is widened to 561 and the panel and
        ' its buttons are shown. The caption change to ml.Ү is what Button呼出2_Click later checks
        ' to know the panel is open.
        If Button呼出.Text = ml.ү() Then
            Me.Width = 561
            Button呼出.Text = ml.Ү
            Group床倍率合成.Visible = True
            Button合成.Visible = True
            Button転写.Visible = True
            Button初期.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Switches the wall-direction panel by comparing the caption with ml.ґ() or ml.ң(). A caption
    ''' matching neither changes nothing here, but the zokuseihensyu1 handling at the end still
    ''' runs.
    ''' </summary>
    Private Sub Button呼出2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button呼出2.Click
        If Button呼出2.Text = ml.ґ() Then
            Me.Width = 445
            Button呼出2.Text = ml.ң()
            Group壁線方向距離.Visible = True
            Group火打床倍率.Visible = True
            ' Opening this panel closes the composition panel if it is open and restores its
            ' caption, so FillGoseiZoneFields can reopen it later.
            If Button呼出.Text = ml.Ү() Then
                Button呼出.Text = ml.ү()
                Group床倍率合成.Visible = False
                Button合成.Visible = False
                Button転写.Visible = False
                Button初期.Visible = False
                Buttonエリア入替.Visible = False
            End If

            ' Runs after the panel has become visible, so a failed lookup shows its message with
            ' the panel already open.
            FindKukakuSenRange()

        ElseIf Button呼出2.Text = ml.ң() Then
            Me.Width = 290
            Button呼出2.Text = ml.ґ
            Button呼出.Enabled = True
            Group壁線方向距離.Visible = False
            Group火打床倍率.Visible = False
        End If

        ' The flag is read again after Close. The companion form is moved beside this one, 10
        ' pixels past its new width, only if the flag is still set.
        If mh.ZokuseiHensyu1FormChk Then
            zokuseihensyu1.Close()
        End If
        If mh.ZokuseiHensyu1FormChk Then
            zokuseihensyu1.Left = Me.Left + Me.Width + 10
            zokuseihensyu1.Top = Me.Top
        End If
    End Sub

    ''' <summary>
    ''' Finds the two distinct floor-division coordinates of the selected wall line and stores them
    ''' in KukakuSenRange(1) &lt; KukakuSenRange(2).
    ''' </summary>
    Private Sub FindKukakuSenRange()       '床用火打壁用適用範囲座標線選択
        ' ha counts the distinct values found and starts at 0 from Dim. So a mh.YukaKukakuHoko
        ' other than 1 or 2 leaves it at 0 and falls into the message branch. gly(1..4) holds up
        ' to four distinct values from the four points.
        Dim ha, f, e As Integer
        Dim gly(4), glo As Single
        glo = 0
        gly(0) = 0
        gly(1) = 0
        gly(2) = 0
        gly(3) = 0
        gly(4) = 0
        ' The range is cleared first, so every failure path leaves both bounds at 0.
        KukakuSenRange(1) = 0
        KukakuSenRange(2) = 0

        ' These two calls run before mh.HekisenNO and mh.hekisenZahyo are read.
        HekiKukakuSen代入()
        CalcKukakuRinkaku()

        ' Only a count of exactly 4 is handled; any other count disables the change button and
        ' shows a message.
        If mh.HekisenNO = 4 Then
            If mh.YukaKukakuHoko = 1 Then           'X区画線座標
                ha = 1
                For f = 1 To 4
                    If f = 1 Then
                        ' Fix(Val(x) * 10) / 10 truncates toward zero to one decimal, so 455.67
                        ' gives 455.6 and -12.37 gives -12.3. Points that differ only past the
                        ' first decimal therefore count as equal.
                        gly(ha) = Fix(Val(mh.hekisenZahyo(f, 1)) * 10) / 10
                    Else
                        glo = Fix(Val(mh.hekisenZahyo(f, 1)) * 10) / 10
                        ' A value already in gly(1..ha) jumps to the label at the end of the loop
                        ' body, skipping the append. For example, x values 0, 0, 910, 910 leave
                        ' gly(1) = 0, gly(2) = 910 and ha = 2.
                        For e = 1 To ha
                            If gly(e) = glo Then
                                GoTo rabel2
                            End If
                        Next
                        ha = ha + 1
                        gly(ha) = glo
                    End If
rabel2:
                Next
            ElseIf mh.YukaKukakuHoko = 2 Then       'Y区画線座標
                ha = 1
                For f = 1 To 4
                    If f = 1 Then
                        gly(ha) = Fix(Val(mh.hekisenZahyo(f, 2)) * 10) / 10
                    Else
                        ' Same deduplication, over column 2.
                        glo = Fix(Val(mh.hekisenZahyo(f, 2)) * 10) / 10
                        For e = 1 To ha
                            If gly(e) = glo Then
                                GoTo rabel3
                            End If
                        Next
                        ha = ha + 1
                        gly(ha) = glo
                    End If
rabel3:
                Next
            End If

            ' Exactly two distinct values are required. One value (all points aligned), three or
            ' four values give the message instead. The swap ensures KukakuSenRange(1) is the
            ' smaller.
            If ha = 2 Then
                Button床区画線変更.Enabled = True
                If gly(1) < gly(2) Then
                    KukakuSenRange(1) = gly(1)
                    KukakuSenRange(2) = gly(2)
                Else
                    KukakuSenRange(1) = gly(2)
                    KukakuSenRange(2) = gly(1)
                End If
            Else
                Button床区画線変更.Enabled = False
                MessageBox.Show(ml.Ң, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            Button床区画線変更.Enabled = False
            MessageBox.Show(ml.Ң, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
