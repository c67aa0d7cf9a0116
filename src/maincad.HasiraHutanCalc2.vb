' Calculates, from the form's load entries, the loads carried by walls and by a column for a one-
' or two-storey building, and turns them into required seismic wall quantities. The calculate
' handler checks the inputs, clears the result labels, then branches on ma.mh.Kaidate: 0 gives
' one-storey results, and 1 gives two-storey results that include a distribution factor for the
' upper floor. Results go into form labels and, when ma.mh.建物重量選択3Chk is 1, into the shared
' ma.mh.Hoho12Kaberyo array and the seismic labels. The correction handler repeats only that last
' step, using whatever wall quantities are currently typed in. Intermediate values pass between
' steps as label text that is read back with Val, so the order of the assignments matters.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Public Class maincad
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Loads are read with Val, summed, rounded to a whole number with Fix(x + 0.5), then divided
    ''' by 1000 and formatted with lmt, so 12345.6 becomes 12346 and then 12.346. Later steps read
    ''' those label texts back, so a label that was skipped contributes 0.
    ''' </summary>
    Private Sub Button柱負担計算2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button柱負担計算2.Click
        Dim KANPUN As Single
        Dim tempData2 As Single
        Dim DanmenPoint As Single
        Dim KaidanMenPoint As Single
        Dim HZ1 As Single
        Dim NYAN As Single
        Dim kasikaidandan As Single
        Dim kasikaiN As Single
        Dim kasiKAIDAN_HOHOKABERYORITSU As Single
        Dim CADTANI1 As Single
        Dim CADTANI2 As Single
        Dim CADSPLITWORD As String
        Dim CADTEXT As String
        Dim tempData As Single
        Dim SAMUSAHYOUZI As Single
        CADSPLITWORD = ""
        CADTEXT = ""
        CADTANI1 = 0
        ' All result labels are cleared first so that a sum skipped below because its input is
        ' zero reads as 0 later, not as a value left over from an earlier run.
        Label柱負担２階屋根.Text = ""
        Label柱負担２階壁.Text = ""
        Label柱負担２階床.Text = ""
        Label柱負担１階壁.Text = ""
        Label柱負担１階下屋根.Text = ""
        Label柱負担２階支荷重.Text = ""
        Label柱負担１階支荷重.Text = ""
        Label柱負担柱２階屋根.Text = ""
        Label柱負担柱２階壁.Text = ""
        Label柱負担柱２階床.Text = ""
        Label柱負担柱１階壁.Text = ""
        Label柱負担柱２階支荷重.Text = ""
        Label柱負担柱１階支荷重.Text = ""
        '各荷重計算
        '積雪の有り無しの判定をする
        If Radio積雪有.Checked = True And Label積雪状態.Text <> ma.ml.lrj() Then       '0807ADD 
            '積雪有にチェックが入っていて 積雪荷重ラベルが表示になっていて荷重値０ならエラーメッセージを出して処理を終了する
            If Label屋根積雪荷重2.Visible = True And Val(Label屋根積雪荷重2.Text) = 0 Then
                ' The snow check stops the calculation only when snow is selected, the state label
                ' differs from the lrj text, and the snow load label is visible but zero.
                MessageBox.Show(ma.ml.nev() _
                        , ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning _
                        , MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        ' Because the test uses Or, a zero floor area or a zero roof load alone stops here; Val
        ' also returns 0 for empty or non-numeric text.
        If Val(Text柱負担１階床面積.Text) = 0 Or Val(Text柱負担屋根荷重.Text) = 0 Then      '屋根荷重が未計算or床面積未入力はエラーメッセージを出して処理を終了する
            MessageBox.Show(ma.ml.nex() _
                        , ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning _
                        , MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Val(Text柱負担Z.Text) = 0 Then
            MessageBox.Show(ma.ml.ney() _
                , ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning _
                , MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' A Z below 1 is not rejected. After the notice, the text is replaced with the lwf text
        ' and the calculation goes on with that value.
        If Val(Text柱負担Z.Text) < 1 Then
            MessageBox.Show(ma.ml.mfj() _
                , ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information _
                , MessageBoxDefaultButton.Button1)
            Text柱負担Z.Text = ma.ml.lwf()
        End If

        ' AutoCalcRunning is True only while this handler rewrites the Z text.
        AutoCalcRunning = True
        KANPUN = CSng(Val(Text柱負担Z.Text))
        ' Later steps read Z again from the box, so they use the value after this kfa formatting.
        Text柱負担Z.Text = Format(KANPUN, ma.ml.kfa())       '04/14
        AutoCalcRunning = False

        ' This flag is set once validation passes, even when Kaidate is neither 0 nor 1 and
        ' nothing more is computed.
        ma.mh.HozonCHK = True
        Label柱負担１階Ai.Text = ma.ml.ncw()
        '验裝荷重を全て求める

        '階数チェック
        If ma.mh.Kaidate = 0 Then

            '２階洋の負担荷重
            '2階屋根
            If Val(Text柱負担屋根荷重.Text) = 0 Then
            ElseIf Radio枠組壁工法.Checked = True And Radio積雪有.Checked = True Then
                ' Snow from Label屋根積雪荷重2 is added only for the frame-wall method with snow
                ' selected; otherwise the roof sum leaves it out.
                tempData = CSng(Val(Text柱負担屋根荷重.Text) + Val(Text柱負担太陽Ｐ荷重.Text) + Val(Text柱負担天井断熱荷重.Text) + Val(Label屋根積雪荷重2.Text))
                Label柱負担２階屋根.Text = Format(Fix(tempData + 0.5) / 1000, ma.ml.lmt())
            Else
                tempData = CSng(Val(Text柱負担屋根荷重.Text) + Val(Text柱負担太陽Ｐ荷重.Text) + Val(Text柱負担天井断熱荷重.Text))
                Label柱負担２階屋根.Text = Format(Fix(tempData + 0.5) / 1000, ma.ml.lmt())
            End If

            '２階壁
            If Val(Label柱負担外壁荷重１階.Text) = 0 Then
            Else
                ' In the one-storey case, the wall load is taken from the first-floor wall labels
                ' but shown in the upper (２階) label.
                tempData = CSng(Val(Label柱負担外壁荷重１階.Text) + Val(Label柱負担壁断熱荷重１階.Text) + Val(Label柱負担開口部荷重１階.Text) + Val(Label柱負担内壁荷重１階.Text))
                Label柱負担２階壁.Text = Format(Fix(tempData + 0.5) / 1000, ma.ml.lmt())
            End If
            '1階負担荷重
            Label柱負担１階支荷重.Text = Format(Fix((Val(Label柱負担２階屋根.Text) + Val(Label柱負担２階壁.Text) / 2) * 1000 + 0.5) / 1000, ma.ml.lmt())

            '柱２階負担荷重
            '柱２階屋根
            If Val(Text柱負担屋根荷重.Text) = 0 Then
            ElseIf Radio枠組壁工法.Checked = True And Radio積雪有.Checked = True Then
                tempData = CSng(Val(Text柱負担屋根荷重.Text) + Val(Text柱負担太陽Ｐ荷重.Text) + Val(Text柱負担天井断熱荷重.Text) + Val(Label屋根積雪荷重2.Text))
                Label柱負担柱２階屋根.Text = Format(Fix(tempData + 0.5) / 1000, ma.ml.lmt())
            Else
                ' The column roof value includes snow only for the frame-wall method with snow selected.
                tempData = CSng(Val(Text柱負担屋根荷重.Text) + Val(Text柱負担太陽Ｐ荷重.Text) + Val(Text柱負担天井断熱荷重.Text))
                Label柱負担柱２階屋根.Text = Format(Fix(tempData + 0.5) / 1000, ma.ml.lmt())
            End If
            '柱２階壁
            If Val(Label柱負担外壁荷重１階.Text) = 0 Then
            Else
                tempData = CSng(Val(Label柱負担外壁荷重１階.Text) + Val(Label柱負担壁断熱荷重１階.Text) + Val(Label柱負担開口部荷重１階.Text) + Val(Label柱負担内壁荷重１階.Text))
                Label柱負担柱２階壁.Text = Format(Fix(tempData + 0.5) / 1000, ma.ml.lmt())
            End If
            '2階負担荷重の計算
            Label柱負担柱１階支荷重.Text = Format(Fix((Val(Label柱負担柱２階屋根.Text) + Val(Label柱負担柱２階壁.Text) / 2) * 1000 + 0.5) / 1000, ma.ml.lmt())

            ' In this branch, tempData is reused to hold the shear coefficient.
            tempData = CSng(Val(Text柱負担せん断力.Text))           '0.2
            KANPUN = CSng(Val(Text柱負担Z.Text))                    '
            HZ1 = CSng(Val(Text柱負担Rt.Text))                      '
            ' DanmenPoint is the first-floor support load that was just formatted. The wall
            ' quantity is coefficient × Z × Rt × W / 0.0196, rounded up by Fix(x + 0.999) for any
            ' fraction of 0.001 or more. For example, 0.2 × 1.0 × 1.0 × 30 / 0.0196 = 306.12,
            ' which gives 307.
            DanmenPoint = CSng(Val(Label柱負担１階支荷重.Text))
            '1階 ((0.2*Z*Rt*W)/0.196+1)   小数点以下切り上げ
            Text柱負担１階壁量.Text = Fix(tempData * KANPUN * HZ1 * DanmenPoint / 0.0196 + 0.999)
            ' The same formula without Z gives the base quantity, shown between the lpv and lpw
            ' texts.
            Label一般元重量１階.Text = ma.ml.lpv() & Fix(tempData * HZ1 * DanmenPoint / 0.0196 + 0.999) & ma.ml.lpw()
            ' Results are pushed to shared state and the seismic label only when 建物重量選択3Chk is 1.
            If ma.mh.建物重量選択3Chk = 1 Then
                ma.mh.Hoho12Kaberyo(0) = Text柱負担１階壁量.Text
                If ma.mh.WJibanBairitu = 1 Then
                    Label地震１階.Text = ma.mh.Hoho12Kaberyo(0)
                Else
                    ' A ground factor other than 1 is multiplied in and then rounded with Fix(x +
                    ' 0.9): 1.5 × 307 = 460.5, which becomes 461.4 and then 461.
                    Label地震１階.Text = Fix(ma.mh.WJibanBairitu * ma.mh.Hoho12Kaberyo(0) + 0.9)
                End If
            End If


        ElseIf ma.mh.Kaidate = 1 Then
            '2階建時の計算---------------------------------------------------------------
            '2階屋根
            If Val(Text柱負担屋根荷重.Text) = 0 Or Val(Label柱負担床面積比.Text) = 0 Then
            ElseIf Radio枠組壁工法.Checked = True And Radio積雪有.Checked = True Then
                tempData = CSng(Val(Text柱負担屋根荷重.Text) + Val(Text柱負担太陽Ｐ荷重.Text) + Val(Text柱負担天井断熱荷重.Text) + Val(Label屋根積雪荷重2.Text))
                ' The upper-storey roof, wall and floor loads are scaled by the floor area ratio
                ' before rounding. For example, 20000 × 0.43 = 8600, shown as 8.600.
                DanmenPoint = CSng(Val(Label柱負担床面積比.Text))
                Label柱負担２階屋根.Text = Format(Fix(tempData * DanmenPoint + 0.5) / 1000, ma.ml.lmt())
            Else
                tempData = CSng(Val(Text柱負担屋根荷重.Text) + Val(Text柱負担太陽Ｐ荷重.Text) + Val(Text柱負担天井断熱荷重.Text))
                DanmenPoint = CSng(Val(Label柱負担床面積比.Text))
                Label柱負担２階屋根.Text = Format(Fix(tempData * DanmenPoint + 0.5) / 1000, ma.ml.lmt())
            End If

            '2階壁
            If Val(Label柱負担外壁荷重２階.Text) = 0 Or Val(Label柱負担床面積比.Text) = 0 Then
            Else
                tempData = CSng(Val(Label柱負担外壁荷重２階.Text) + Val(Label柱負担壁断熱荷重２階.Text) + Val(Label柱負担開口部荷重２階.Text) + Val(Label柱負担内壁荷重２階.Text))
                DanmenPoint = CSng(Val(Label柱負担床面積比.Text))
                Label柱負担２階壁.Text = Format(Fix(tempData * DanmenPoint + 0.5) / 1000, ma.ml.lmt())
            End If
            '2階床
            If Val(Text柱負担床荷重.Text) = 0 Or Val(Label柱負担床面積比.Text) = 0 Then
            Else
                tempData = CSng(Val(Text柱負担床荷重.Text) + Val(Text柱負担床積載1.Text))
                DanmenPoint = CSng(Val(Label柱負担床面積比.Text))
                Label柱負担２階床.Text = Format(Fix(tempData * DanmenPoint + 0.5) / 1000, ma.ml.lmt())
            End If
            '1階壁
            If Val(Label柱負担外壁荷重１階.Text) = 0 Or Val(Label柱負担床面積比.Text) = 0 Then
            Else
                tempData = CSng(Val(Label柱負担外壁荷重１階.Text) + Val(Label柱負担壁断熱荷重１階.Text) + Val(Label柱負担開口部荷重１階.Text) + Val(Label柱負担内壁荷重１階.Text))
                ' The first-floor wall is not scaled by the ratio, although this branch is still
                ' skipped when the ratio is 0.
                Label柱負担１階壁.Text = Format(Fix(tempData + 0.5) / 1000, ma.ml.lmt())

            End If

            '1階下屋根
            If Val(Text柱負担屋根荷重.Text) = 0 Or Val(Label柱負担床面積比.Text) >= 1 Or Val(Label柱負担床面積比.Text) = 0 Then
                ' When the roof load is 0 or the ratio is 0 or at least 1, there is no lower roof,
                ' and the label gets the lmt text itself instead of a computed value.
                Label柱負担１階下屋根.Text = ma.ml.lmt()
            Else
                If Radio枠組壁工法.Checked = True And Radio積雪有.Checked = True Then
                    tempData = CSng(Val(Text柱負担屋根荷重.Text) + Val(Text柱負担太陽Ｐ荷重.Text) + Val(Text柱負担天井断熱荷重.Text) + Val(Label屋根積雪荷重2.Text))
                    ' The lower roof takes the remaining share, 1 − ratio; a ratio of 0.43 leaves
                    ' 0.57 of the roof sum.
                    DanmenPoint = CSng(1 - Val(Label柱負担床面積比.Text))
                    Label柱負担１階下屋根.Text = Format(Fix(tempData * DanmenPoint + 0.5) / 1000, ma.ml.lmt())
                Else
                    tempData = CSng(Val(Text柱負担屋根荷重.Text) + Val(Text柱負担太陽Ｐ荷重.Text) + Val(Text柱負担天井断熱荷重.Text))
                    DanmenPoint = CSng(1 - Val(Label柱負担床面積比.Text))
                    Label柱負担１階下屋根.Text = Format(Fix(tempData * DanmenPoint + 0.5) / 1000, ma.ml.lmt())
                End If

            End If

            '2階負担荷重
            Label柱負担２階支荷重.Text = Format(Fix((Val(Label柱負担２階屋根.Text) + Val(Label柱負担２階壁.Text) / 2) * 1000 + 0.5) / 1000, ma.ml.lmt())
            ' The first-floor support adds the whole upper storey (roof, wall and floor), the
            ' lower roof, and half of the first-floor wall; only the first-floor wall is halved.
            Label柱負担１階支荷重.Text = Format(Fix((Val(Label柱負担２階屋根.Text) + Val(Label柱負担２階壁.Text) + Val(Label柱負担２階床.Text) + Val(Label柱負担１階下屋根.Text) + Val(Label柱負担１階壁.Text) / 2) * 1000 + 0.5) / 1000, ma.ml.lmt())
            '柱２階負担荷重
            '柱２階屋根
            If Val(Text柱負担屋根荷重.Text) = 0 Then
            ElseIf Radio枠組壁工法.Checked = True And Radio積雪有.Checked = True Then
                ' The column loads repeat the sums without the floor area ratio, so they are
                ' full-area values.
                tempData = CSng(Val(Text柱負担屋根荷重.Text) + Val(Text柱負担太陽Ｐ荷重.Text) + Val(Text柱負担天井断熱荷重.Text) + Val(Label屋根積雪荷重2.Text))
                Label柱負担柱２階屋根.Text = Format(Fix(tempData + 0.5) / 1000, ma.ml.lmt())
            Else
                tempData = CSng(Val(Text柱負担屋根荷重.Text) + Val(Text柱負担太陽Ｐ荷重.Text) + Val(Text柱負担天井断熱荷重.Text))
                Label柱負担柱２階屋根.Text = Format(Fix(tempData + 0.5) / 1000, ma.ml.lmt())
            End If
            '柱２階壁
            If Val(Label柱負担外壁荷重２階.Text) = 0 Then
            Else
                tempData = CSng(Val(Label柱負担外壁荷重２階.Text) + Val(Label柱負担壁断熱荷重２階.Text) + Val(Label柱負担開口部荷重２階.Text) + Val(Label柱負担内壁荷重２階.Text))
                Label柱負担柱２階壁.Text = Format(Fix(tempData + 0.5) / 1000, ma.ml.lmt())
            End If
            '柱２階床
            If Val(Text柱負担床荷重.Text) = 0 Or Val(Label柱負担床面積比.Text) = 0 Then
            Else
                ' The column floor uses 床積載2, while the wall-side floor uses 床積載1.
                tempData = CSng(Val(Text柱負担床荷重.Text) + Val(Text柱負担床積載2.Text))
                Label柱負担柱２階床.Text = Format(Fix(tempData + 0.5) / 1000, ma.ml.lmt())
            End If
            '柱1階壁
            If Val(Label柱負担外壁荷重１階.Text) = 0 Then
            Else
                tempData = CSng(Val(Label柱負担外壁荷重１階.Text) + Val(Label柱負担壁断熱荷重１階.Text) + Val(Label柱負担開口部荷重１階.Text) + Val(Label柱負担内壁荷重１階.Text))
                Label柱負担柱１階壁.Text = Format(Fix(tempData + 0.5) / 1000, ma.ml.lmt())
            End If
            '2階負担荷重
            Label柱負担柱２階支荷重.Text = Format(Fix((Val(Label柱負担柱２階屋根.Text) + Val(Label柱負担柱２階壁.Text) / 2) * 1000 + 0.5) / 1000, ma.ml.lmt())
            Label柱負担柱１階支荷重.Text = Format(Fix((Val(Label柱負担柱２階屋根.Text) + Val(Label柱負担柱２階壁.Text) + Val(Label柱負担柱２階床.Text) + Val(Label柱負担柱１階壁.Text) / 2) * 1000 + 0.5) / 1000, ma.ml.lmt())
            'せん断力計算(0.2*Z*Rt*W(床面積比)*Wp*(1+(1/αの平方根-α)*2*h/(1+0.09*h))/0.196+1)   小数点以下切り上げ
            tempData = CSng(Val(Text柱負担せん断力.Text))           '0.2
            KANPUN = CSng(Val(Text柱負担Z.Text))                    '
            HZ1 = CSng(Val(Text柱負担Rt.Text))                      '
            DanmenPoint = CSng(Val(Label柱負担１階支荷重.Text))     '１階負担
            tempData2 = CSng(Val(Label柱負担２階支荷重.Text))      ' 変更点 @
            ' α is the ratio of the upper support load to the lower one, and it drives the
            ' distribution factor; for example, 6.0 / 12.0 = 0.5.
            kasiKAIDAN_HOHOKABERYORITSU = tempData2 / DanmenPoint   '１階の支持荷重から２階の支持荷重の割合
            KaidanMenPoint = CSng(Val(Label柱負担床面積比.Text))    '0.43
            CADTANI2 = CSng(Val(Text柱負担１階階高.Text))           '2.5
            kasikaidandan = CSng(Val(Text柱負担２階階高.Text))     ' 変更点
            '※2階階高
            kasikaiN = CSng(Val(Text建物最高高軒高.Text))         '5.00
            ' Height h is half the eaves height plus both storey heights plus 0.5, leaving out the
            ' half when the eaves height is 0. Without the eaves option, a fixed 0.9 takes its
            ' place. For example, 5.0 / 2 + 2.5 + 2.5 + 0.5 = 8.0.
            If ma.mh.屋根軒勾配Chk = True Then                     '0906add
                If kasikaiN = 0 Then
                    NYAN = CSng((CADTANI2 + kasikaidandan + 0.5))
                Else
                    NYAN = CSng((kasikaiN / 2 + CADTANI2 + kasikaidandan + 0.5))
                End If

            Else                                                    '0906add
                NYAN = CSng((0.9 + CADTANI2 + kasikaidandan + 0.5))
            End If

            '１階 ((0.2*Z*Rt*W)/0.196+1)   小数点以下切り上げ
            Text柱負担１階壁量.Text = Fix(tempData * KANPUN * HZ1 * DanmenPoint / 0.0196 + 0.999)
            Label一般元重量１階.Text = ma.ml.lpv() & Fix(tempData * HZ1 * DanmenPoint / 0.0196 + 0.999) & ma.ml.lpw()
            ' The upper-floor quantity is multiplied by 1 + (1/√α − α) × 2 × 0.03h / (1 + 0.09h)
            ' and divided by the floor area ratio. With α = 0.5 and h = 8, (1.4142 − 0.5) × 0.48 /
            ' 1.72 = 0.2551, so the factor is 1.2551.
            CADTANI1 = CSng((1 + (1 / Sqrt(kasiKAIDAN_HOHOKABERYORITSU) - kasiKAIDAN_HOHOKABERYORITSU) * 2 * 0.03 * NYAN / (1 + 0.09 * NYAN)) * tempData * KANPUN * HZ1 * tempData2 / (KaidanMenPoint * 0.0196))
            '２階サムサヒョウジ
            SAMUSAHYOUZI = CSng(Fix(((1 + (1 / Sqrt(kasiKAIDAN_HOHOKABERYORITSU) - kasiKAIDAN_HOHOKABERYORITSU) * 2 * 0.03 * NYAN / (1 + 0.09 * NYAN))) * 1000))
            ' The factor is truncated to three decimals for display: 1.2551 becomes 1255 and then
            ' 1.255.
            SAMUSAHYOUZI = SAMUSAHYOUZI / 1000
            Text柱負担２階壁量.Text = Fix(CADTANI1 + 0.999)
            ' CADTANI1 is recomputed without Z for the base quantity label, after the rounded
            ' upper-floor quantity has already been written.
            CADTANI1 = CSng((1 + (1 / Sqrt(kasiKAIDAN_HOHOKABERYORITSU) - kasiKAIDAN_HOHOKABERYORITSU) * 2 * 0.03 * NYAN / (1 + 0.09 * NYAN)) * tempData * HZ1 * tempData2 / (KaidanMenPoint * 0.0196))
            Label一般元重量２階.Text = ma.ml.lpv() & Fix(CADTANI1 + 0.999) & ma.ml.lpw()
            If ma.mh.建物重量選択3Chk = 1 Then
                ma.mh.Hoho12Kaberyo(0) = CSng(Val(Text柱負担１階壁量.Text))
                ma.mh.Hoho12Kaberyo(1) = CSng(Val(Text柱負担２階壁量.Text))
                ' Unlike the one-storey branch, the two-storey values go to the seismic labels
                ' without the ground factor.
                Label地震１階.Text = CStr(ma.mh.Hoho12Kaberyo(0))
                Label地震２階.Text = CStr(ma.mh.Hoho12Kaberyo(1))

                '地震層せん断力の計算用データ
                Label柱負担２階Ai.Text = Format(SAMUSAHYOUZI, ma.ml.lmt())
                ' The factor and the height are kept in labels for the later storey-shear
                ' calculation, and Z is stored in Def地震地域係数.
                Label柱負担２階建物高.Text = Format(NYAN, ma.ml.lmt())
                ma.mh.Def地震地域係数 = CSng(Val(Text柱負担Z.Text))
            End If

            '以下 枠組壁工法の時は接声荷重を計算
            If Radio枠組壁工法.Checked = True And Radio積雪有.Checked = True Then
                ' A one-storey equivalent is then computed: the full roof sum plus half of the
                ' first-floor wall sum, rounded up with Fix(x + 0.99) and divided by 1000. For
                ' example, 9000.4 + 3000 gives 12001 and then 12.001.
                DanmenPoint = CSng(Val(Text柱負担太陽Ｐ荷重.Text) + Val(Text柱負担屋根荷重.Text) + Val(Text柱負担天井断熱荷重.Text) + Val(Label屋根積雪荷重2.Text))
                KaidanMenPoint = CSng((Val(Label柱負担外壁荷重１階.Text) + Val(Label柱負担壁断熱荷重１階.Text) + Val(Label柱負担開口部荷重１階.Text) + Val(Label柱負担内壁荷重１階.Text)) / 2)
                CADTANI2 = CSng(Fix(DanmenPoint + KaidanMenPoint + 0.99) / 1000)
            Else
                DanmenPoint = CSng(Val(Text柱負担太陽Ｐ荷重.Text) + Val(Text柱負担屋根荷重.Text) + Val(Text柱負担天井断熱荷重.Text))
                KaidanMenPoint = CSng((Val(Label柱負担外壁荷重１階.Text) + Val(Label柱負担壁断熱荷重１階.Text) + Val(Label柱負担開口部荷重１階.Text) + Val(Label柱負担内壁荷重１階.Text)) / 2)
                CADTANI2 = CSng(Fix(DanmenPoint + KaidanMenPoint + 0.99) / 1000)
            End If

            '１階 ((0.2*Z*Rt*W)/0.196+1)   小数点以下切り上げ
            Label柱負担１階壁量2.Text = Fix(tempData * KANPUN * HZ1 * CADTANI2 / 0.0196 + 0.999)
            ' This reuses the shear coefficient and Rt read earlier, then wraps the result in the
            ' lpv and lpw texts in a second step.
            Label一般元重量平屋.Text = Fix(tempData * HZ1 * CADTANI2 / 0.0196 + 0.999)
            Label一般元重量平屋.Text = ma.ml.lpv() & Label一般元重量平屋.Text & ma.ml.lpw()


        End If
    End Sub

    ''' <summary>
    ''' Pushes hand-edited wall quantities into the seismic values without recalculating. The
    ''' one-storey path here applies the ground factor as the calculate button does.
    ''' </summary>
    Private Sub Button柱負担計算2修正_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button柱負担計算2修正.Click

        ' Answering No leaves every stored and displayed value unchanged.
        If MessageBox.Show(ma.ml.neu() _
                        , ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question _
                        , MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        If ma.mh.Kaidate = 0 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                ' The edited text is read with Val, so a non-numeric entry stores 0.
                ma.mh.Hoho12Kaberyo(0) = CSng(Val(Text柱負担１階壁量.Text))
                If ma.mh.WJibanBairitu = 1 Then
                    Label地震１階.Text = ma.mh.Hoho12Kaberyo(0)
                Else
                    Label地震１階.Text = Fix(ma.mh.WJibanBairitu * ma.mh.Hoho12Kaberyo(0) + 0.9)
                End If
            End If

        ElseIf ma.mh.Kaidate = 1 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                ma.mh.Hoho12Kaberyo(0) = CSng(Val(Text柱負担１階壁量.Text))
                ' The two-storey values are copied as typed, with no ground factor, as in the
                ' calculate path.
                ma.mh.Hoho12Kaberyo(1) = CSng(Val(Text柱負担２階壁量.Text))
                Label地震１階.Text = CStr(ma.mh.Hoho12Kaberyo(0))
                Label地震２階.Text = CStr(ma.mh.Hoho12Kaberyo(1))
            End If
        End If

    End Sub


End Class
