Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '毎回の計算実行ボタン
    Private Sub TransferGaiyoInputs()
        Dim st1, st2 As String
        Dim i As Integer
        st1 = ""
        st2 = ""

        On Error Resume Next
        ' Kaidate here still holds its value from before this call, because WKaidate is copied
        ' into it further down. The check runs only for calculation method 11 with grade 2 or 3
        ' selected. Characters 2 and 3 of each source-weight label are compared with the seismic
        ' label: a label text "A12B" gives "12". A text shorter than two characters yields a
        ' shorter or empty string, which then differs from the label and shows the warning.
        If KeisanHoho = 11 And (Radio耐震等級２.Checked = True Or Radio耐震等級３.Checked = True) Then '陸梁の時
            ' Kaidate 0 checks storey 1 only and Kaidate 1 checks storeys 1 and 2. Any other value
            ' skips the check.
            If Kaidate = 0 Then
                st1 = Mid(Label性能表示元重量１階.Text, 2, 2)
                If st1 <> Label地震１階.Text Then
                    ' The warning is only advisory. Once it is dismissed, the transfer carries on
                    ' exactly as if the labels matched.
                    MessageBox.Show(ml.attent9, "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            ElseIf Kaidate = 1 Then
                st1 = Mid(Label性能表示元重量１階.Text, 2, 2)
                st2 = Mid(Label性能表示元重量２階.Text, 2, 2)
                ' The warning appears when either storey differs, not only when both do.
                If Not (st1 = Label地震１階.Text And st2 = Label地震２階.Text) Then
                    MessageBox.Show(ml.attent9, "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            End If
        End If

        ' Val reads blank or non-numeric text as 0, so such text, like any value below 1, is
        ' replaced with the ml.attent17 text. Both boxes are reformatted from the transferred
        ' coefficients further down in this method.
        If Val(Text地震地域係数.Text) < 1 Then Text地震地域係数.Text = ml.attent17
        If Val(Textばらつき.Text) < 1 Then Textばらつき.Text = ml.attent17
        '入力済の構面断面情報の単位グリッド間隔を修正
        UpdateJisinLabelsFromHayamiHyo()

        ' Truncates toward zero to one decimal place: 0.91 gives 9.1, Fix gives 9, so GRID becomes
        ' 0.9.
        GRID = Fix(Val(Text単位グリッド.Text) * 10) / 10
        ' The calculation reads the inputs that follow, so this flag is cleared before any of them
        ' are copied.
        GaiyoSetteiCHK = False
        ' Komoku(0) is assigned only below, so the title shows the project name from before this
        ' call. The new name appears in the title on the next call.
        If FormNameChk = False Then
            Text = ml.CadMainTitle & Komoku(0)
        Else
            Text = ml.CadMainTitle + FileName
        End If
        '=============================コントロール・配列変数への転送=============================================
        JisinRyoku(1) = Val(Label地震１階.Text)
        ' The seismic labels read here may just have been rewritten by
        ' UpdateJisinLabelsFromHayamiHyo, so that call has to stay before these reads.
        JisinRyoku(2) = Val(Label地震２階.Text)
        JisinRyoku(3) = Val(Label地震３階.Text)
        ' If no wind item is selected, SelectedItem is Nothing and the statement fails. Under On
        ' Error Resume Next it is skipped, and HuatuRyoku keeps its earlier value.
        HuatuRyoku = Val(List風圧.SelectedItem.ToString)

        Komoku(0) = Text工事名称.Text
        Komoku(1) = Text設計郵便.Text
        Komoku(2) = Text設計住所１.Text
        Komoku(3) = Text設計事名１.Text
        Komoku(4) = Text設計氏名.Text
        Komoku(5) = Text設計電話.Text
        Komoku(6) = Text設計事登録.Text
        Komoku(7) = Text設計資格.Text
        Komoku(8) = Text工事場所.Text
        Komoku(9) = Text提出年月日.Text
        Komoku(10) = Text設計住所２.Text
        Komoku(11) = Text設計事名２.Text

        ' The W-prefixed working values become the calculation values here. Everything above this
        ' point used the earlier ones.
        YaneSyurui = WYaneSyurui
        Seino_YaneSyurui = WYaneSyurui
        Kaidate = WKaidate
        JibanSyurui = WJibanSyurui
        JibanBairitu = WJibanBairitu
        JisinTiikiKeisu = WJisinTiikiKeisu
        TaisinSeinoBaratuki = WTaisinSeinoBaratuki

        ' A coefficient of exactly 1 clears the flag, and the box stays editable only when the
        ' default flag is 1. Any other value sets the flag and always enables the box.
        If JisinTiikiKeisu = 1 Then
            JisinTiikiChk = 0
            If DefJisinTiikiChk = 1 Then
                Text地震地域係数.Enabled = True
                GroupBox9.ForeColor = System.Drawing.Color.Black
            Else
                Text地震地域係数.Enabled = False
                GroupBox9.ForeColor = System.Drawing.Color.Gray
            End If
        Else
            JisinTiikiChk = 1
            Text地震地域係数.Enabled = True
            GroupBox9.ForeColor = System.Drawing.Color.Black
        End If
        If TaisinSeinoBaratuki = 1 Then
            TaisinBaratukiChk = 0
            If DefTaisinBaratukiChk = 1 Then
                Textばらつき.Enabled = True
                GroupBox10.ForeColor = System.Drawing.Color.Black
            Else
                Textばらつき.Enabled = False
                GroupBox10.ForeColor = System.Drawing.Color.Gray
            End If
        Else
            TaisinBaratukiChk = 1
            Textばらつき.Enabled = True
            GroupBox10.ForeColor = System.Drawing.Color.Black
        End If
        ' Both boxes now show JisinTiikiKeisu and TaisinSeinoBaratuki formatted by ml.kfa. This
        ' replaces whatever text they held, including the ml.attent17 text set near the top.
        Text地震地域係数.Text = Format(JisinTiikiKeisu, ml.kfa)
        Textばらつき.Text = Format(TaisinSeinoBaratuki, ml.kfa)
        '--------------------------------
        '壁倍率

        Koya3kaiChk = Check小屋裏利用.Checked

        ' Rows 0 to 2 take the Text1xx, Text2xx and Text3xx boxes in order, with four columns
        ' each. Blank or non-numeric entries become 0.
        KakuSunpo(0, 0) = Val(Text100.Text)
        KakuSunpo(0, 1) = Val(Text101.Text)
        KakuSunpo(0, 2) = Val(Text102.Text)
        KakuSunpo(0, 3) = Val(Text103.Text)

        KakuSunpo(1, 0) = Val(Text200.Text)
        KakuSunpo(1, 1) = Val(Text201.Text)
        KakuSunpo(1, 2) = Val(Text202.Text)
        KakuSunpo(1, 3) = Val(Text203.Text)
        KakuSunpo(2, 0) = Val(Text300.Text)
        KakuSunpo(2, 1) = Val(Text301.Text)
        KakuSunpo(2, 2) = Val(Text302.Text)
        KakuSunpo(2, 3) = Val(Text303.Text)
        '筋かい面耐力壁量
        MitukeMensekiX(1) = Val(Text筋かい面Ｘ１.Text)
        MitukeMensekiX(2) = Val(Text筋かい面Ｘ２.Text)
        MitukeMensekiX(3) = Val(Text筋かい面Ｘ３.Text)
        MitukeMensekiY(1) = Val(Text筋かい面Ｙ１.Text)
        MitukeMensekiY(2) = Val(Text筋かい面Ｙ２.Text)
        MitukeMensekiY(3) = Val(Text筋かい面Ｙ３.Text)

        '計算方法（簡易・原則）
        If Radio簡易計算.Checked = True Then
            MensekiCHK = 0
        ElseIf Radio精算面積.Checked = True Then
            MensekiCHK = 1
        End If

        ' When neither radio in a pair is checked, the target keeps its earlier value. This holds
        ' both for KyoyoHensinRitu here and for MensekiCHK just above.
        If Radio偏心３０.Checked = True Then
            KyoyoHensinRitu = 0.3
        ElseIf Radio偏心１５.Checked = True Then
            KyoyoHensinRitu = 0.15
        End If
        '900未満算定
        If Check９００未満算定.Checked = True Then
            Miman900Chk = True
        Else
            Miman900Chk = False
        End If
        If Check制震使用.Checked Then '制振金具が使われているとき
            DanperUMUchk = True
            DanperName = Text制震金具名.Text
            ' A zero first damper amount turns dampers off even when the box is checked, though
            ' the name is still taken. When the box is unchecked, DanperBairitu and DanperBairitu1
            ' keep their earlier values.
            If Val(Text制震壁量１.Text) = 0 Then
                DanperUMUchk = False
                DanperBairitu = 0
                DanperBairitu1 = 0
            Else
                DanperUMUchk = True
                DanperBairitu = Val(Text制震壁量１.Text)
                DanperBairitu1 = Val(Text制震壁量２.Text)
            End If
        Else
            ' With the box unchecked only the flag is cleared. DanperName also keeps its earlier
            ' value.
            DanperUMUchk = False
        End If
        '耐震等級(倍)
        TaiSinTokyu = WTaiSinTokyu
        ' Grade 1 takes the wall amounts from the earthquake forces. Entries 1 and 3 are left as
        ' they were, and for any Kaidate other than 0 or 1 nothing is set.
        If TaiSinTokyu = 1 Then
            ' Kaidate in this branch is already the transferred WKaidate. The loop body does not
            ' use i, so all four passes set the same two entries.
            For i = 0 To 3
                If Kaidate = 0 Then
                    TaiSinKabeRyo(0) = JisinRyoku(1)
                    TaiSinKabeRyo(2) = 0
                ElseIf Kaidate = 1 Then
                    TaiSinKabeRyo(0) = JisinRyoku(1)
                    TaiSinKabeRyo(2) = JisinRyoku(2)
                End If
            Next
        Else
            ' Any grade other than 1 fills all four entries from the labels. Entries 0 and 1 come
            ' from storey 1 and entries 2 and 3 from storey 2, and a blank label gives 0.
            TaiSinKabeRyo(0) = Val(Label性能屋根壁量１階.Text)
            TaiSinKabeRyo(1) = Val(Label性能積雪壁量１階.Text)
            TaiSinKabeRyo(2) = Val(Label性能屋根壁量２階.Text)
            TaiSinKabeRyo(3) = Val(Label性能積雪壁量２階.Text)
        End If
        TaiHuTokyu = WTaiHuTokyu
        KijunHusoku = WKijunHusoku
        '耐風等級
        If Label耐風壁量係数.Text = "" Then
            ' Only a label that is exactly empty selects the list value. A label holding only
            ' spaces takes the other branch, and Val turns it into 0.
            TaiHuKabeRyo = HuatuRyoku
            TaiHuatuKeisu1 = 0
            TaiHuatuKeisu2 = 0
        Else
            TaiHuKabeRyo = Val(Label耐風壁量係数.Text)
            TaiHuatuKeisu1 = Val(Label風圧力係数１階.Text)
            TaiHuatuKeisu2 = Val(Label風圧力係数２階.Text)
        End If

        '階高
        If Val(Text階高平家.Text) > 100 Then KaiTakasa(0) = Val(Text階高平家.Text)
        ' As with the single-storey height above, each height is taken only when its value exceeds
        ' 100. A blank, 0 or 100 entry leaves the earlier array value in place, so typing 90 does
        ' not change KaiTakasa(1).
        If Val(Text階高１階.Text) > 100 Then KaiTakasa(1) = Val(Text階高１階.Text)
        If Val(Text階高２階.Text) > 100 Then KaiTakasa(2) = Val(Text階高２階.Text)
        '横架高
        If Val(Text横架平家.Text) > 100 Then UtinoriTakasa(0) = Val(Text横架平家.Text)
        If Val(Text横架１階.Text) > 100 Then UtinoriTakasa(1) = Val(Text横架１階.Text)
        If Val(Text横架２階.Text) > 100 Then UtinoriTakasa(2) = Val(Text横架２階.Text)
        '天井高
        If Val(Text天井平家.Text) > 100 Then JUNTAITakasa(0) = Val(Text天井平家.Text)
        If Val(Text天井１階.Text) > 100 Then JUNTAITakasa(1) = Val(Text天井１階.Text)
        If Val(Text天井２階.Text) > 100 Then JUNTAITakasa(2) = Val(Text天井２階.Text)
        '床からオービル上(掃出高)
        If Val(Text掃出高.Text) > 100 Then JUNTAITakasa(3) = Val(Text掃出高.Text)
        ' Slots 3 to 6 share JUNTAITakasa with the ceiling heights in slots 0 to 2 and follow the
        ' same rule of accepting only values above 100.
        If Val(Text腰窓大.Text) > 100 Then JUNTAITakasa(4) = Val(Text腰窓大.Text)
        If Val(Text腰窓中.Text) > 100 Then JUNTAITakasa(5) = Val(Text腰窓中.Text)
        If Val(Text小窓高.Text) > 100 Then JUNTAITakasa(6) = Val(Text小窓高.Text)

        ' Column 0 holds the material text and column 1 the rating.
        MenZaiSeino(0, 0) = Text準１材質.Text
        ' Column 1 is stored through Val, so blank text gives 0. The combined rows below treat 0
        ' as not usable.
        MenZaiSeino(0, 1) = Val(Text準１倍率.Text)
        MenZaiSeino(1, 0) = Text準２材質.Text
        MenZaiSeino(1, 1) = Val(Text準２倍率.Text)
        MenZaiSeino(2, 0) = Text準３材質.Text
        MenZaiSeino(2, 1) = Val(Text準３倍率.Text)
        MenZaiSeino(3, 0) = Text準４材質.Text
        MenZaiSeino(3, 1) = Val(Text準４倍率.Text)
        MenZaiSeino(4, 0) = Text準５材質.Text
        MenZaiSeino(4, 1) = Val(Text準５倍率.Text)

        'F&S面の材質001
        If Radio準６１.Checked Then
            ' Row 5 gets a numeric code built from two parts. The tens digit is 1 for 準６１ or 2 for
            ' 準６２, and the units digit is 3, 4 or 5 for 準６３ to 準６５. The rating is the sum of the
            ' two referenced rows, but only when both are positive. For example, row 0 at 1.5 and
            ' row 2 at 2.0 give code 13 and rating 3.5. If no pair of radios is checked, row 5
            ' keeps its earlier contents.
            If Radio準６３.Checked Then  'F,S
                MenZaiSeino(5, 0) = 13
                If Val(MenZaiSeino(0, 1)) > 0 And Val(MenZaiSeino(2, 1)) > 0 Then
                    MenZaiSeino(5, 1) = Val(MenZaiSeino(0, 1)) + Val(MenZaiSeino(2, 1))
                Else
                    MenZaiSeino(5, 1) = 0
                End If
            ElseIf Radio準６４.Checked Then  'F,W
                MenZaiSeino(5, 0) = 14
                If Val(MenZaiSeino(0, 1)) > 0 And Val(MenZaiSeino(3, 1)) > 0 Then
                    MenZaiSeino(5, 1) = Val(MenZaiSeino(0, 1)) + Val(MenZaiSeino(3, 1))
                Else
                    MenZaiSeino(5, 1) = 0
                End If
            ElseIf Radio準６５.Checked Then  'F,A
                MenZaiSeino(5, 0) = 15
                If Val(MenZaiSeino(0, 1)) > 0 And Val(MenZaiSeino(4, 1)) > 0 Then
                    MenZaiSeino(5, 1) = Val(MenZaiSeino(0, 1)) + Val(MenZaiSeino(4, 1))
                Else
                    MenZaiSeino(5, 1) = 0
                End If
            End If
        ElseIf Radio準６２.Checked Then
            If Radio準６３.Checked Then  'K.S
                MenZaiSeino(5, 0) = 23
                If Val(MenZaiSeino(1, 1)) > 0 And Val(MenZaiSeino(2, 1)) > 0 Then
                    MenZaiSeino(5, 1) = Val(MenZaiSeino(1, 1)) + Val(MenZaiSeino(2, 1))
                Else
                    MenZaiSeino(5, 1) = 0
                End If
            ElseIf Radio準６４.Checked Then  'K.W
                MenZaiSeino(5, 0) = 24
                If Val(MenZaiSeino(1, 1)) > 0 And Val(MenZaiSeino(3, 1)) > 0 Then
                    MenZaiSeino(5, 1) = Val(MenZaiSeino(1, 1)) + Val(MenZaiSeino(3, 1))
                Else
                    MenZaiSeino(5, 1) = 0
                End If
            ElseIf Radio準６５.Checked Then  'K,A
                MenZaiSeino(5, 0) = 25
                If Val(MenZaiSeino(1, 1)) > 0 And Val(MenZaiSeino(4, 1)) > 0 Then
                    MenZaiSeino(5, 1) = Val(MenZaiSeino(1, 1)) + Val(MenZaiSeino(4, 1))
                Else
                    MenZaiSeino(5, 1) = 0
                End If
            End If
        End If


        'F&S面の材質00２
        If Radio準７１.Checked Then
            ' Row 6 follows the same scheme with the 準７x radios and draws on the same rows 0 to 4,
            ' so the two combined rows can hold different pairings.
            If Radio準７３.Checked Then  'F,S
                MenZaiSeino(6, 0) = 13
                If Val(MenZaiSeino(0, 1)) > 0 And Val(MenZaiSeino(2, 1)) > 0 Then
                    MenZaiSeino(6, 1) = Val(MenZaiSeino(0, 1)) + Val(MenZaiSeino(2, 1))
                Else
                    MenZaiSeino(6, 1) = 0
                End If
            ElseIf Radio準７４.Checked Then  'F,W
                MenZaiSeino(6, 0) = 14
                If Val(MenZaiSeino(0, 1)) > 0 And Val(MenZaiSeino(3, 1)) > 0 Then
                    MenZaiSeino(6, 1) = Val(MenZaiSeino(0, 1)) + Val(MenZaiSeino(3, 1))
                Else
                    MenZaiSeino(6, 1) = 0
                End If
            ElseIf Radio準７５.Checked Then  'F,A
                MenZaiSeino(6, 0) = 15
                If Val(MenZaiSeino(0, 1)) > 0 And Val(MenZaiSeino(4, 1)) > 0 Then
                    MenZaiSeino(6, 1) = Val(MenZaiSeino(0, 1)) + Val(MenZaiSeino(4, 1))
                Else
                    MenZaiSeino(6, 1) = 0
                End If
            End If
        ElseIf Radio準７２.Checked Then
            If Radio準７３.Checked Then  'K,S
                MenZaiSeino(6, 0) = 23
                If Val(MenZaiSeino(1, 1)) > 0 And Val(MenZaiSeino(2, 1)) > 0 Then
                    MenZaiSeino(6, 1) = Val(MenZaiSeino(1, 1)) + Val(MenZaiSeino(2, 1))
                Else
                    MenZaiSeino(6, 1) = 0
                End If
            ElseIf Radio準７４.Checked Then  'K.W
                MenZaiSeino(6, 0) = 24
                If Val(MenZaiSeino(1, 1)) > 0 And Val(MenZaiSeino(3, 1)) > 0 Then
                    MenZaiSeino(6, 1) = Val(MenZaiSeino(1, 1)) + Val(MenZaiSeino(3, 1))
                Else
                    MenZaiSeino(6, 1) = 0
                End If
            ElseIf Radio準７５.Checked Then  'K.A
                MenZaiSeino(6, 0) = 25
                If Val(MenZaiSeino(1, 1)) > 0 And Val(MenZaiSeino(4, 1)) > 0 Then
                    MenZaiSeino(6, 1) = Val(MenZaiSeino(1, 1)) + Val(MenZaiSeino(4, 1))
                Else
                    MenZaiSeino(6, 1) = 0
                End If
            End If
        End If
        '太陽光P面積係数
        If Radio太陽光Ｐ軽い建物.Checked Then
            ' When none of the four radios is checked, TaiyoPsentakuNo and TaiyoPmenseki keep
            ' their earlier values.
            TaiyoPsentakuNo = 1
            TaiyoPmenseki = Val(Text太陽Ｐ面積係数1.Text)
        ElseIf Radio太陽光Ｐ重い建物.Checked Then
            TaiyoPsentakuNo = 2
            TaiyoPmenseki = Val(Text太陽Ｐ面積係数2.Text)
        ElseIf Radio太陽光Ｐ非常に重い建物.Checked Then
            TaiyoPsentakuNo = 3
            TaiyoPmenseki = Val(Text太陽Ｐ面積係数3.Text)
        ElseIf Radio太陽光Ｐ無視.Checked Then
            TaiyoPsentakuNo = 4
            TaiyoPmenseki = 0
        End If

        '床倍率
        TokuYukaSiyo(0, 0) = Text床倍率仕様1.Text
        ' Rows 0 to 4 here are the rows that floor codes 22 to 26 select in the CadData loop
        ' below.
        TokuYukaSiyo(1, 0) = Text床倍率仕様2.Text
        TokuYukaSiyo(2, 0) = Text床倍率仕様3.Text
        TokuYukaSiyo(3, 0) = Text床倍率仕様4.Text
        TokuYukaSiyo(4, 0) = Text床倍率仕様5.Text
        '床倍率
        If Val(Text床倍率1.Text) > 0 Then
            ' Truncates to two decimals. The added 0.01 absorbs binary error, so 1.15 (114.99999…
            ' after multiplying by 100) still gives 1.15, while 2.567 gives 2.56, not 2.57.
            TokuYukaSiyo(0, 1) = Fix(Val(Text床倍率1.Text) * 100 + 0.01) / 100
        Else
            ' A zero, negative or non-numeric entry gives rating 0, which the CadData loop treats
            ' like a missing name.
            TokuYukaSiyo(0, 1) = 0
        End If
        If Val(Text床倍率2.Text) > 0 Then
            TokuYukaSiyo(1, 1) = Fix(Val(Text床倍率2.Text) * 100 + 0.01) / 100
        Else
            TokuYukaSiyo(1, 1) = 0
        End If
        If Val(Text床倍率3.Text) > 0 Then
            TokuYukaSiyo(2, 1) = Fix(Val(Text床倍率3.Text) * 100 + 0.01) / 100
        Else
            TokuYukaSiyo(2, 1) = 0
        End If
        If Val(Text床倍率4.Text) > 0 Then
            TokuYukaSiyo(3, 1) = Fix(Val(Text床倍率4.Text) * 100 + 0.01) / 100
        Else
            TokuYukaSiyo(3, 1) = 0
        End If
        If Val(Text床倍率5.Text) > 0 Then
            TokuYukaSiyo(4, 1) = Fix(Val(Text床倍率5.Text) * 100 + 0.01) / 100
        Else
            TokuYukaSiyo(4, 1) = 0
        End If
        ' Normalised ratings are written back only when positive, so a zero or blank entry keeps
        ' its text.
        If Val(TokuYukaSiyo(0, 1)) > 0 Then Text床倍率1.Text = Format(Val(TokuYukaSiyo(0, 1)), ml.kfa)
        If Val(TokuYukaSiyo(1, 1)) > 0 Then Text床倍率2.Text = Format(Val(TokuYukaSiyo(1, 1)), ml.kfa)
        If Val(TokuYukaSiyo(2, 1)) > 0 Then Text床倍率3.Text = Format(Val(TokuYukaSiyo(2, 1)), ml.kfa)
        If Val(TokuYukaSiyo(3, 1)) > 0 Then Text床倍率4.Text = Format(Val(TokuYukaSiyo(3, 1)), ml.kfa)
        If Val(TokuYukaSiyo(4, 1)) > 0 Then Text床倍率5.Text = Format(Val(TokuYukaSiyo(4, 1)), ml.kfa)
        ' ckc only records that at least one line was reset, so there is one warning however many
        ' lines change.
        Dim ckc As Integer = 0
        ' Type 13 lines with a column 10 code of 22 or more use row (code − 22), so codes 22 to 26
        ' map to rows 0 to 4. A row with no name or a zero rating sends the line back to code 21
        ' with rating 0, and one warning follows the loop.
        For i = 1 To LineCount
            ' Subtracting 1 and comparing with 21 is the same as testing for a code of 22 or more.
            ' For example, a type 13 line with code 24 reads row 2. If TokuYukaSiyo(2, 1) is 1.2
            ' and row 2 has a name, column 6 becomes 1.2.
            If CadData(i, 0) = 13 And (Val(CadData(i, 10)) - 1 >= 21) Then
                If TokuYukaSiyo(CInt(Val(CadData(i, 10)) - 22), 0) = "" Or Val(TokuYukaSiyo(CInt(Val(CadData(i, 10)) - 22), 1)) = 0 Then
                    CadData(i, 6) = 0
                    CadData(i, 10) = 21
                    ckc = 1
                Else
                    ' Valid lines get the current rating each time, so editing a rating above
                    ' updates every line that uses that code.
                    CadData(i, 6) = TokuYukaSiyo(CInt(Val(CadData(i, 10)) - 22), 1)
                End If
            End If
        Next
        ' The warning appears after all lines are processed, so every reset is already in CadData
        ' when the message shows.
        If ckc = 1 Then
            MessageBox.Show(ml.attent14, "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' These steps run even after the warnings above, since none of the warnings stops the
        ' calculation.
        床面積確認壁量()
        床面積確認柱負担()
        床面積確認簡易重量()
    End Sub

    ''' <summary>
    ''' Rewrites the seismic labels 地震１階/２階 from the quick-table factors in mh.JisinBairitu:
    ''' row 0 without snow, row 1 with snow, column WKaidate * 3 for the first storey and the next
    ''' column for the second. A ground factor WJibanBairitu and a region factor 早見地域係数 other
    ''' than 1 multiply the value, which is then rounded up by Fix(x + 0.9) as the quick table
    ''' does. Without the quick table (method 12) or a value in the row, the labels stay as they
    ''' are.
    ''' </summary>
    Private Sub UpdateJisinLabelsFromHayamiHyo()
        Dim r, c As Integer
        Dim k As Single
        ' Both conditions are needed. The method-12 radio must be checked and mh.HayamiHyoChk must
        ' be True, otherwise the labels are left untouched.
        If Radio計算方法12.Checked = False Or mh.HayamiHyoChk = False Then Exit Sub
        If Radio積雪無.Checked = True Then
            r = 0
        Else
            r = 1
        End If
        ' Each storey count takes three columns. WKaidate 1 gives c = 3, so the two storeys read
        ' columns 3 and 4.
        c = Val(mh.WKaidate) * 3
        ' A zero or blank first-storey entry exits before either label is touched, even if the
        ' second-storey column has a value.
        If Val(mh.JisinBairitu(r, c)) = 0 Then Exit Sub
        k = 1
        ' A ground factor of 0 or less is ignored just like 1, and the region factor is treated
        ' the same way. With 1.5 and 0.9 together, k becomes 1.35.
        If Val(mh.WJibanBairitu) > 0 And Val(mh.WJibanBairitu) <> 1 Then k = k * Val(mh.WJibanBairitu)
        If mh.早見地域係数 > 0 And mh.早見地域係数 <> 1 Then k = k * mh.早見地域係数
        ' With k exactly 1 the table values are copied as they are, so they are not rounded.
        If k = 1 Then
            Label地震１階.Text = mh.JisinBairitu(r, c)
            Label地震２階.Text = mh.JisinBairitu(r, c + 1)
        Else
            ' Fix(x + 0.9) rounds up only when the fraction exceeds 0.1. For example, k = 1.35
            ' with a table value of 15 gives 20.25 + 0.9 = 21.15, so the label shows 21. A product
            ' of 20.05 gives 20.95 and stays at 20.
            Label地震１階.Text = Fix(k * mh.JisinBairitu(r, c) + 0.9)
            Label地震２階.Text = Fix(k * mh.JisinBairitu(r, c + 1) + 0.9)
        End If
        ' The second-storey label is written before this test, so a single-storey building ends
        ' with that label blank whatever the table holds.
        If Val(mh.WKaidate) = 0 Then Label地震２階.Text = ""
    End Sub
End Class
