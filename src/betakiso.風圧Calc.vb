' Computes a building's wind-load inputs from the form's text boxes and labels, each step driven
' by a button click. The wind-speed button derives a height from the storey-height fields. It
' turns that height, the chosen terrain roughness class and the base wind speed V0 into the
' velocity pressure shown in Label風圧速q. The coefficient button then reads that label and the eaves
' and 2F heights written by 高さ設定click, so the buttons are meant to be used in that order. The flag
' 見付面積Updating lets the area handlers change text without the TextChanged handler at the end
' blanking results.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    '関連付け2011/2/12*****************************************************
    '7.風圧関連
    Private Sub 風圧粗度計算click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button風圧粗度計算.Click
        ' Zb1, ZG1, afp and Gfp come from the label set of the checked roughness radio button. If
        ' no radio is checked they stay 0.
        Dim afp, Gfp, Zb1, ZG1 As Single
        Dim Zbf1 As Single = Val(Text水平建物H.Text)           '建物の高さH(将来は計算で求める)
        Dim V0 As Single = Val(Trim(Combo風圧粗度風速.Text))    '基準風速V0(20 ~ 46 m/s)
        Dim Erh, Qzh, Q0 As Single
        Erh = 0.0 : Qzh = 0.0 : Q0 = 0.0

        ' The four branches are identical apart from which labels they read: Zb, ZG, alpha and Gf
        ' for classes Ⅰ to Ⅳ.
        If Radio風圧粗度1.Checked Then                          '風圧粗度区分Ⅰ
            Zb1 = Val(LabelZb1.Text)                           '地表面粗度区分Ⅰの時   
            ZG1 = Val(LabelZG1.Text)
            afp = Val(Labelaf1.Text)
            Gfp = Val(LabelGf1.Text)
        ElseIf Radio風圧粗度2.Checked Then                      '風圧粗度区分Ⅱ
            Zb1 = Val(LabelZb2.Text)                           '地表面粗度区分Ⅱの時   
            ZG1 = Val(LabelZG2.Text)
            afp = Val(Labelaf2.Text)
            Gfp = Val(LabelGf2.Text)
        ElseIf Radio風圧粗度3.Checked Then                      '風圧粗度区分Ⅲ
            Zb1 = Val(LabelZb3.Text)                           '地表面粗度区分Ⅲの時   
            ZG1 = Val(LabelZG3.Text)
            afp = Val(Labelaf3.Text)
            Gfp = Val(LabelGf3.Text)
        ElseIf Radio風圧粗度4.Checked Then                      '風圧粗度区分Ⅳ
            Zb1 = Val(LabelZb4.Text)                           '地表面粗度区分Ⅳの時   
            ZG1 = Val(LabelZG4.Text)
            afp = Val(Labelaf4.Text)
            Gfp = Val(LabelGf4.Text)
        End If
        Label風圧速Gf.Text = Format(Gfp, ma.ml.җ())
        ' The height is floored at Zb1: below Zb1 the profile is evaluated at Zb1 itself. Example:
        ' Zb1=5, ZG1=450, afp=0.2 and H=8 give 1.7*(8/450)^0.2 ≈ 0.7594.
        If Zbf1 <= Zb1 Then
            Erh = 1.7 * (((Zb1) / ZG1) ^ afp)                '平均風速が求まった
        Else
            Erh = 1.7 * (((Zbf1) / ZG1) ^ afp)                '平均風速が求まった
        End If

        ' Fix(x*1000+0.9)/1000 rounds up at the third decimal unless the leftover is under 0.0001.
        ' So 0.7594 becomes Fix(760.3)/1000 = 0.760.
        Erh = Fix(Erh * 1000 + 0.9) / 1000
        Label風圧速Er.Text = Format(Erh, ma.ml.lmt())
        ' Qzh is Gf times Erh squared. With Gf=2.5 and Erh=0.760 that is 1.444, and the same
        ' round-up leaves 1.444.
        Qzh = Gfp * Erh ^ 2
        Qzh = Fix(Qzh * 1000 + 0.9) / 1000
        Label風圧速E.Text = Format(Qzh, ma.ml.lmt())

        ' Q0=0.6*Qzh*V0^2, rounded up to a whole number. With V0=34: 0.6*1.444*1156 = 1001.56, so
        ' Fix(1002.46) = 1002. 風圧係数計算click later reads this label.
        Q0 = 0.6 * Qzh * V0 ^ 2
        Q0 = Fix(Q0 + 0.9)
        Label風圧速q.Text = Q0

        ' Called after the new speed values are written, as the other handlers here do after
        ' changing their inputs.
        Call Clear風圧Results()

    End Sub

    Private Sub 高さ設定click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button高さ設定.Click

        ' These clears happen before 見付面積Updating is set, so they fire 水平見付面積_変更 with the flag
        ' off.
        Check風圧見付面積入替.Checked = False                          '見付面積入替が戻る
        Text風圧軒張見付面積.Text = ""
        Text風圧2F張見付面積.Text = ""
        Text風圧軒桁見付面積.Text = ""
        Text風圧2F桁見付面積.Text = ""
        Dim fHht, mf As Single

        '水平階数=2**********************************************************
        If Radio水平階数2.Checked = True Then                                   '水平階数=2階
            ' Val returns 0 for blank or non-numeric text, so an empty height field fails this
            ' zero check. Every exit here comes before 見付面積Updating is set to True, so the flag is
            ' never left set.
            If Val(Text水平建物h0.Text) = 0 Or Val(Text水平建物h1.Text) = 0 _
                Or Val(Text水平建物h2.Text) = 0 Or Val(Text水平建物h3.Text) = 0 _
                Or Val(Text水平建物h4.Text) = 0 Then

                MessageBox.Show(ma.ml.Υε(), ma.ml.ª(), MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub

            ElseIf Val(Text水平建物h0.Text) > 10 Or Val(Text水平建物h1.Text) > 10 _
                Or Val(Text水平建物h2.Text) > 10 Or Val(Text水平建物h3.Text) > 10 _
                Or Val(Text水平建物h4.Text) > 10 Then

                MessageBox.Show(ma.ml.Υζ(), ma.ml.ª(), MessageBoxButtons.OK, _
                               MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If  '2007.10.10以上Fix追加
            見付面積Updating = True
            ' Roof type 3 counts the full top height h4 in H; other roof types count only half of
            ' it.
            If Radio水平屋根形式3.Checked Then '01/09/02 屋根形式追加 
                fHht = (Val(Text水平建物h0.Text) + Val(Text水平建物h1.Text) _
                   + Val(Text水平建物h2.Text) + Val(Text水平建物h3.Text) + Val(Text水平建物h4.Text))
                Text水平建物H.Text = Format(Fix(fHht * 1000) / 1000, ma.ml.lmt())
            Else
                fHht = (Val(Text水平建物h0.Text) + Val(Text水平建物h1.Text) _
                    + Val(Text水平建物h2.Text) + Val(Text水平建物h3.Text) + Val(Text水平建物h4.Text) / 2)
                Text水平建物H.Text = Format(Fix(fHht * 1000) / 1000, ma.ml.lmt())
            End If

            ' Σh always uses the full h4, whichever roof type is chosen.
            fHht = (Val(Text水平建物h0.Text) + Val(Text水平建物h1.Text) _
                + Val(Text水平建物h2.Text) + Val(Text水平建物h3.Text) + Val(Text水平建物h4.Text))
            Label水平建物Σh.Text = Format(fHht, ma.ml.lmt())
            '風圧2013********************************************************************************
            fHht = (Val(Text水平建物h0.Text) + Val(Text水平建物h1.Text) _
               + Val(Text水平建物h2.Text) + Val(Text水平建物h3.Text))
            ' Eaves height is h0+h1+h2+h3. 風圧係数計算click reads Label風圧軒位置高1 as z for the eaves
            ' level.
            Label風圧軒位置高1.Text = Format(fHht, ma.ml.lmt())
            Label風圧軒位置高2.Text = Format(fHht, ma.ml.lmt())
            Label地震軒位置高.Text = Format(fHht, ma.ml.lmt())
            '風圧
            fHht = (Val(Text水平建物h0.Text) + Val(Text水平建物h1.Text) + Val(Text水平建物h2.Text))
            ' The 2F level height is h0+h1+h2. 風圧係数計算click reads Label風圧2F位置高1 as z for that
            ' level.
            Label風圧2F位置高1.Text = Format(fHht, ma.ml.lmt())
            Label風圧2F位置高2.Text = Format(fHht, ma.ml.lmt())
            Label地震2F位置高.Text = Format(fHht, ma.ml.lmt())
            '地震

            fHht = (Val(Text水平建物h3.Text) / 2 + Val(Text水平建物h4.Text))
            ' The eaves-side height is half of h3 plus h4, and the width is slab length L21.
            ' Example: h3=2.8, h4=1.2 and width 9.1 give a height of 2.6. The area is
            ' Fix(2.6*9.1*100+0.5)/100 = 23.66, and the +0.5 rounds half up at two decimals.
            Text風圧軒張見付縦.Text = Format(Fix(fHht * 1000 + 0.5) / 1000, ma.ml.lmt())
            Text風圧軒張見付巾.Text = Format(Val(Text水平スラブL21.Text), ma.ml.lmt())
            mf = Val(Text風圧軒張見付巾.Text)
            ' The area is computed from the unrounded fHht, not from the three-decimal text just
            ' written.
            Text風圧軒張見付面積.Text = Format(Fix(fHht * mf * 100 + 0.5) / 100, ma.ml.kfa())
            '*******************'04/09/05情報******************************************************
            If Radio水平屋根形式3.Checked Then
                ' On this side, roof type 3 adds the full h4; other roof types add only half of
                ' it.
                fHht = (Val(Text水平建物h3.Text) / 2 + Val(Text水平建物h4.Text))
            Else
                fHht = (Val(Text水平建物h3.Text) / 2 + Val(Text水平建物h4.Text) / 2)
            End If
            Text風圧軒桁見付縦.Text = Format(Fix(fHht * 1000 + 0.5) / 1000, ma.ml.lmt())
            Text風圧軒桁見付巾.Text = Format(Val(Text水平スラブL22.Text), ma.ml.lmt())
            mf = Val(Text風圧軒桁見付巾.Text)
            Text風圧軒桁見付面積.Text = Format(Fix(fHht * mf * 100 + 0.5) / 100, ma.ml.kfa())
            ' Both 2F faces share the height (h2+h3)/2; their widths come from L11 and L12.
            fHht = ((Val(Text水平建物h2.Text) + Val(Text水平建物h3.Text)) / 2)
            Text風圧2F張見付縦.Text = Format(Fix(fHht * 1000 + 0.5) / 1000, ma.ml.lmt())
            Text風圧2F桁見付縦.Text = Format(Fix(fHht * 1000 + 0.5) / 1000, ma.ml.lmt())
            Text風圧2F張見付巾.Text = Format(Val(Text水平スラブL11.Text), ma.ml.lmt())
            mf = Val(Text風圧2F張見付巾.Text)
            Text風圧2F張見付面積.Text = Format(Fix(fHht * mf * 100 + 0.5) / 100, ma.ml.kfa())
            Text風圧2F桁見付巾.Text = Format(Val(Text水平スラブL12.Text), ma.ml.lmt())
            mf = Val(Text風圧2F桁見付巾.Text)
            Text風圧2F桁見付面積.Text = Format(Fix(fHht * mf * 100 + 0.5) / 100, ma.ml.kfa())
            '水平階数=1**********************************************************
        ElseIf Radio水平階数1.Checked = True Then                               '水平階数=1階

            ' A one-storey building has no h3, so h3 is neither validated nor summed in this
            ' branch.
            If Val(Text水平建物h0.Text) = 0 Or Val(Text水平建物h1.Text) = 0 _
            Or Val(Text水平建物h2.Text) = 0 Or Val(Text水平建物h4.Text) = 0 Then

                MessageBox.Show(ma.ml.Υε(), ma.ml.ª(), MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub

            ElseIf Val(Text水平建物h0.Text) > 10 Or Val(Text水平建物h1.Text) > 10 _
                Or Val(Text水平建物h2.Text) > 10 Or Val(Text水平建物h4.Text) > 10 Then

                MessageBox.Show(ma.ml.Υζ(), ma.ml.ª(), MessageBoxButtons.OK, _
                               MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub

            End If  '2007.10.10以上Fix追加
            見付面積Updating = True
            ' Same roof-type rule as the two-storey case: only roof type 3 counts the full h4.
            If Radio水平屋根形式3.Checked Then
                fHht = (Val(Text水平建物h0.Text) + Val(Text水平建物h1.Text) + Val(Text水平建物h2.Text) + Val(Text水平建物h4.Text))
                Text水平建物H.Text = Format(Fix(fHht * 1000) / 1000, ma.ml.lmt())
            Else
                fHht = (Val(Text水平建物h0.Text) + Val(Text水平建物h1.Text) + Val(Text水平建物h2.Text) + Val(Text水平建物h4.Text) / 2)
                Text水平建物H.Text = Format(Fix(fHht * 1000) / 1000, ma.ml.lmt())
            End If

            fHht = (Val(Text水平建物h0.Text) + Val(Text水平建物h1.Text) + Val(Text水平建物h2.Text) + Val(Text水平建物h4.Text))
            Label水平建物Σh.Text = Format(fHht, ma.ml.lmt())
            '風圧2013********************************************************************************
            fHht = (Val(Text水平建物h0.Text) + Val(Text水平建物h1.Text) + Val(Text水平建物h2.Text))
            Label風圧軒位置高1.Text = Format(fHht, ma.ml.lmt())    '1F2013
            Label風圧軒位置高2.Text = Format(fHht, ma.ml.lmt())
            Label地震軒位置高.Text = Format(fHht, ma.ml.lmt())     '地震

            ' The one-storey eaves face uses h2/2 plus h4 and width L11. The 2F area fields stay
            ' blank from the clearing at the top.
            fHht = (Val(Text水平建物h2.Text) / 2 + Val(Text水平建物h4.Text))
            Text風圧軒張見付縦.Text = Format(Fix(fHht * 1000 + 0.5) / 1000, ma.ml.lmt())
            Text風圧軒張見付巾.Text = Format(Val(Text水平スラブL11.Text), ma.ml.lmt())
            mf = Val(Text風圧軒張見付巾.Text)
            Text風圧軒張見付面積.Text = Format(Fix(fHht * mf * 100 + 0.5) / 100, ma.ml.kfa())
            '************************************************************04/09/05情報
            If Radio水平屋根形式3.Checked Then
                fHht = (Val(Text水平建物h2.Text) / 2 + Val(Text水平建物h4.Text))
            Else
                fHht = (Val(Text水平建物h2.Text) / 2 + Val(Text水平建物h4.Text) / 2)
            End If
            Text風圧軒桁見付縦.Text = Format(Fix(fHht * 1000 + 0.5) / 1000, ma.ml.lmt())
            Text風圧軒桁見付巾.Text = Format(Val(Text水平スラブL12.Text), ma.ml.lmt())
            mf = Val(Text風圧軒桁見付巾.Text)
            Text風圧軒桁見付面積.Text = Format(Fix(fHht * mf * 100 + 0.5) / 100, ma.ml.kfa())
        End If
        ' Once heights are set, the height and width inputs become editable and are tinted light
        ' green to mark them as input.
        Text風圧軒張見付縦.ReadOnly = False
        Text風圧2F張見付縦.ReadOnly = False
        Text風圧軒張見付巾.ReadOnly = False
        Text風圧2F張見付巾.ReadOnly = False
        Text風圧軒桁見付縦.ReadOnly = False
        Text風圧2F桁見付縦.ReadOnly = False
        Text風圧軒桁見付巾.ReadOnly = False
        Text風圧2F桁見付巾.ReadOnly = False

        Text風圧軒張見付縦.BackColor = Color.FromArgb(192, 255, 192)
        Text風圧2F張見付縦.BackColor = Color.FromArgb(192, 255, 192)
        Text風圧軒張見付巾.BackColor = Color.FromArgb(192, 255, 192)
        Text風圧2F張見付巾.BackColor = Color.FromArgb(192, 255, 192)
        Text風圧軒桁見付縦.BackColor = Color.FromArgb(192, 255, 192)
        Text風圧2F桁見付縦.BackColor = Color.FromArgb(192, 255, 192)
        Text風圧軒桁見付巾.BackColor = Color.FromArgb(192, 255, 192)
        Text風圧2F桁見付巾.BackColor = Color.FromArgb(192, 255, 192)

        ' The area fields are locked and white because they are only computed, here or by
        ' 風圧見付面積計算click.
        Text風圧軒張見付面積.ReadOnly = True
        Text風圧2F張見付面積.ReadOnly = True
        Text風圧軒桁見付面積.ReadOnly = True
        Text風圧2F桁見付面積.ReadOnly = True
        Text風圧軒張見付面積.BackColor = Color.White
        Text風圧2F張見付面積.BackColor = Color.White
        Text風圧軒桁見付面積.BackColor = Color.White
        Text風圧2F桁見付面積.BackColor = Color.White
        見付面積Updating = False
    End Sub

    '風圧係数計算click(-1.594~-2.380) 
    Private Sub 風圧係数計算click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button風圧係数計算.Click
        ' Ccz1 and Ccz2 are the height coefficients for the eaves level and the 2F level.
        Dim Zbc, afc, Gfc, Ccz1, Ccz2 As Single
        Dim Zbf1 As Single = Val(Text水平建物H.Text)
        Ccz1 = 0.0 : Ccz2 = 0.0 : Gfc = 0.0

        If Radio風圧粗度1.Checked = True Then                                          '風圧粗度区分Ⅰ
            Zbc = Val(LabelZb1.Text)                                                   '地表面粗度区分Ⅰの時   
            afc = Val(Labelaf1.Text)
        ElseIf Radio風圧粗度2.Checked = True Then                                      '風圧粗度区分Ⅱ
            Zbc = Val(LabelZb2.Text)                                                   '地表面粗度区分Ⅱの時   
            afc = Val(Labelaf2.Text)
        ElseIf Radio風圧粗度3.Checked = True Then                                      '風圧粗度区分Ⅲ
            Zbc = Val(LabelZb3.Text)                                                   '地表面粗度区分Ⅲの時   
            afc = Val(Labelaf3.Text)
        ElseIf Radio風圧粗度4.Checked = True Then                                      '風圧粗度区分Ⅳ
            Zbc = Val(LabelZb4.Text)                                                   '地表面粗度区分Ⅳの時   
            afc = Val(Labelaf4.Text)
        End If
        ' The exponent is twice the roughness alpha of the selected class.
        Gfc = 2 * afc
        ' If the whole building is no taller than Zb, both coefficients are 1 and the labels get
        ' fixed text rather than a number.
        If Zbf1 <= Zbc Then                                                            '≤Zb
            Ccz1 = 1.0 : Ccz2 = 1.0
            Label風圧軒kz.Text = ma.ml.lwf() : Label風圧2Fkz.Text = ma.ml.lwf()
        Else                                                                           '＞Zb

            ' z is floored at Zb, then kz=(z/H)^(2α) is rounded up at two decimals. Example: z=6,
            ' H=8, α=0.2 gives 0.75^0.4 ≈ 0.8913, and Fix(89.13+0.9)/100 = 0.90.
            If Val(Label風圧軒位置高1.Text) <= Zbc Then                               'z≤Zb  13/04風圧
                Ccz1 = Fix((((Zbc) / Zbf1) ^ Gfc) * 100 + 0.9) / 100
                Label風圧軒kz.Text = Format(Ccz1, ma.ml.kfa())
            Else
                Ccz1 = Fix((((Val(Label風圧軒位置高1.Text)) / Zbf1) ^ Gfc) * 100 + 0.9) / 100
                Label風圧軒kz.Text = Format(Ccz1, ma.ml.kfa())
            End If

            ' Same calculation for the 2F level, using Label風圧2F位置高1 as z.
            If Val(Label風圧2F位置高1.Text) <= Zbc Then                               'z≤Zb  13/04風圧
                Ccz2 = Fix((((Zbc) / Zbf1) ^ Gfc) * 100 + 0.9) / 100
                Label風圧2Fkz.Text = Format(Ccz2, ma.ml.kfa())
            Else
                Ccz2 = Fix((((Val(Label風圧2F位置高1.Text)) / Zbf1) ^ Gfc) * 100 + 0.9) / 100
                Label風圧2Fkz.Text = Format(Ccz2, ma.ml.kfa())
            End If
        End If

        ' The windward coefficient is 0.8*kz, rounded up at two decimals: 0.90 gives 0.72.
        Label風圧軒CpeU.Text = Format(Fix(Ccz1 * 0.8 * 100 + 0.9) / 100, ma.ml.kfa())   '変更2013/1/7
        ' Cf adds the current CpeD label to CpeU. For example, 0.72 plus a CpeD of 0.4 gives 1.12.
        Label風圧軒Cf.Text = Format(Val(Label風圧軒CpeU.Text) + Val(Label風圧軒CpeD.Text), ma.ml.kfa())

        Label風圧2FCpeU.Text = Format(Fix(Ccz2 * 0.8 * 100 + 0.9) / 100, ma.ml.kfa())   '変更2013/1/7
        Label風圧2FCf.Text = Format(Val(Label風圧2FCpeU.Text) + Val(Label風圧2FCpeD.Text), ma.ml.kfa())

        ' q*Cf/1000 is rounded up at two decimals. With q=1002 and Cf=1.12: 112.224+0.9 gives Fix
        ' 113, so the result is 1.13. An empty or stale Label風圧速q gives a wrong or zero pressure,
        ' so run the wind-speed button first.
        Label風圧軒風圧力.Text = Format(Fix(Val(Label風圧速q.Text) * Val(Label風圧軒Cf.Text) / 10 + 0.9) / 100, ma.ml.kfa())
        Label風圧2F風圧力.Text = Format(Fix(Val(Label風圧速q.Text) * Val(Label風圧2FCf.Text) / 10 + 0.9) / 100, ma.ml.kfa())
        Call Clear風圧Results()
    End Sub
    '6.風圧軒面積計算click(19 v1.74)
    Private Sub 風圧見付面積計算click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button風圧見付面積計算.Click
        ' The two-storey case needs every height and width on both faces. A failure on the
        ' eave-side pair shows Υγ and a failure on the girder-side pair shows Υδ. If neither
        ' storey radio is checked, nothing is validated.
        If Radio水平階数2.Checked = True Then
            If Val(Text風圧軒張見付縦.Text) = 0 Or Val(Text風圧軒張見付巾.Text) = 0 Or Val(Text風圧2F張見付縦.Text) = 0 _
                Or Val(Text風圧2F張見付巾.Text) = 0 Then

                MessageBox.Show(ma.ml.Υγ(), ma.ml.ª(), MessageBoxButtons.OK, _
                               MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub

            ElseIf Val(Text風圧軒桁見付縦.Text) = 0 Or Val(Text風圧軒桁見付巾.Text) = 0 Or Val(Text風圧2F桁見付縦.Text) = 0 _
                Or Val(Text風圧2F桁見付巾.Text) = 0 Then

                MessageBox.Show(ma.ml.Υδ(), ma.ml.ª(), MessageBoxButtons.OK, _
                       MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        ElseIf Radio水平階数1.Checked = True Then

            ' With one storey, only the eaves fields are checked, because the 2F fields are not
            ' used on this path.
            If Val(Text風圧軒張見付縦.Text) = 0 Or Val(Text風圧軒張見付巾.Text) = 0 Then
                MessageBox.Show(ma.ml.Υγ(), ma.ml.ª(), MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub

            ElseIf Val(Text風圧軒桁見付縦.Text) = 0 Or Val(Text風圧軒桁見付巾.Text) = 0 Then
                MessageBox.Show(ma.ml.Υδ(), ma.ml.ª(), MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        見付面積Updating = True

        ' Each area is height times width rounded half up at two decimals. For example, 2.6 by 9.1
        ' gives 23.66.
        Dim w1, w2 As Single
        w1 = Val(Text風圧軒張見付縦.Text)
        w2 = Val(Text風圧軒張見付巾.Text)
        Text風圧軒張見付面積.Text = Format(Fix(w1 * w2 * 100 + 0.5) / 100, ma.ml.kfa())
        w1 = Val(Text風圧軒桁見付縦.Text)
        w2 = Val(Text風圧軒桁見付巾.Text)
        Text風圧軒桁見付面積.Text = Format(Fix(w1 * w2 * 100 + 0.5) / 100, ma.ml.kfa())
        ' For one storey, this returns after the eaves areas. Clear風圧Results() and the clearing of the
        ' adopted labels below do not run on this path. 見付面積Updating is reset here because this exit skips
        ' the reset at the end.
        If Radio水平階数1.Checked = True Then
            見付面積Updating = False
            Exit Sub
        End If
        ' This point is only reached in the two-storey case.
        w1 = Val(Text風圧2F張見付縦.Text)
        w2 = Val(Text風圧2F張見付巾.Text)
        Text風圧2F張見付面積.Text = Format(Fix(w1 * w2 * 100 + 0.5) / 100, ma.ml.kfa())
        w1 = Val(Text風圧2F桁見付縦.Text)
        w2 = Val(Text風圧2F桁見付巾.Text)
        Text風圧2F桁見付面積.Text = Format(Fix(w1 * w2 * 100 + 0.5) / 100, ma.ml.kfa())
        ' Results and adopted values depend on the areas, so they are blanked after recomputing.
        Clear風圧Results()
        Label水平採用Whw11.Text = ""
        Label水平採用Whw21.Text = ""
        見付面積Updating = False
    End Sub


    ''' <summary>
    ''' Handles both the dimension fields and the area fields, so any edit to them, typed or
    ''' programmatic, comes here.
    ''' </summary>
    Private Sub 水平見付面積_変更(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    Text風圧2F張見付縦.TextChanged, Text風圧2F張見付巾.TextChanged, Text風圧2F桁見付縦.TextChanged, Text風圧2F桁見付巾.TextChanged, _
    Text風圧軒張見付縦.TextChanged, Text風圧軒張見付巾.TextChanged, Text風圧軒桁見付縦.TextChanged, Text風圧軒桁見付巾.TextChanged, _
    Text風圧軒張見付面積.TextChanged, Text風圧2F張見付面積.TextChanged, Text風圧軒桁見付面積.TextChanged, Text風圧2F桁見付面積.TextChanged
        ' The calculation handlers set this flag while they write the fields, so their own changes
        ' don't erase the areas they just produced.
        If 見付面積Updating Then Exit Sub
        ' When the swap check box is on, manually entered areas are kept; otherwise any dimension
        ' change invalidates all four areas.
        If Check風圧見付面積入替.Checked = False Then
            Text風圧軒張見付面積.Text = ""
            Text風圧2F張見付面積.Text = ""
            Text風圧軒桁見付面積.Text = ""
            Text風圧2F桁見付面積.Text = ""
        End If
        ' Any change to a dimension or an area invalidates the downstream results and the adopted
        ' labels.
        Call Clear風圧Results()
        Label水平採用Whw11.Text = ""
        Label水平採用Whw21.Text = ""
    End Sub
End Class
