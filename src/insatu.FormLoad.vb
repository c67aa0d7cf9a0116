Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the print dialog each time it opens. It places the form next to maincad, resets the
    ''' shared print flags, and copies saved KankyoSettei entries into the check boxes. It builds
    ''' pass/fail and ratio summaries for each floor, turns options on or off depending on what
    ''' CadData and SinData hold, and fills the printer list. Any run-time error jumps to jin, which
    ''' shows one of two messages, chosen by syoriFlag, and then closes the form.
    ''' </summary>
    Private Sub insatu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Summary slots: 0 and 8 hold a verdict text, 3 and 9 a formatted ratio plus floor label,
        ' 1 a ratio-check verdict, and 4 the labels of the failing floors. The other slots used
        ' are blanked below.
        Dim txt材料表内容(103) As String
        Dim txt伏図内容(103) As String
        Dim txt壁量充足率(102) As String
        Dim txt充足率(102) As String
        Dim cc As Integer
        Dim attr12Ari As Integer = 0
        Dim attr13Ari As Integer = 0
        Dim attr14Ari As Integer = 0
        ' syoriFlag is 0 during setup, 1 while printers are listed and page setup runs, and 2 from
        ' the direct-below check onward. The jin handler reads it to choose its message.
        Dim syoriFlag As Integer = 0
        Dim tyokaFusoku As Integer
        ' These are typed Object because each holds a number while it is being compared and is
        ' then concatenated into a display string.
        Dim ritu As Object
        Dim hyojiRitu As Object
        Dim kaiMoji As Object

        ' From here on, any run-time error skips the rest of the setup, shows a message at jin and
        ' closes the form, so no later step runs after an error.
        On Error GoTo jin
        ' The dialog opens at a fixed offset from the main window's position and with a fixed
        ' size, whatever its size in the designer.
        Me.Left = maincad.Left + 110
        Me.Top = maincad.Top + 75
        Me.Width = 571
        Me.Height = 590

        性能室名表示Flg = 1 : btr = False
        maincad.Timer2.Enabled = False

        System.Windows.Forms.Cursor.Current = Cursors.Arrow

        PrintPreviewDialog1.Icon = Me.Icon

        mh.InsatuFormChk = True '印刷モード中に印刷画面開いた時、各処理を行わない為。

        Label7.Text = ml.get_syuturyoku()

        ' These shared flags are reset on every open, so each print session starts from the same
        ' state and not from the previous preview.
        bqd = False
        全頁印刷Flg = True
        bqf = False

        bst = False        '伏図2頁目の通し柱 
        bsu = False        '伏図2頁目の2階の通し柱
        bri = False        '立面図印刷済フラグ。１頁目印刷か２頁目印刷のとき
        brf = False        '立面図重複を防ぐフラグ 
        RunningPageNo = 1            'プレビューの件数
        btr = False 'プレビュー最終件数保存可否

        bpq = False  '材料表印刷される時、プレビュー中に伏図設定に切り替わらないようにする為 false'
        bpr = False '材料表印刷される時、プレビュー中に伏図設定に切り替わらないようにする為 false'

        btu = False '補強金物の数量を印刷するチェックボックスの印刷中フラグ

        bpf = JikuHyoji '終了時復帰時の印刷フラグ


        ' The seismic wall-factor check box gets a different caption when the framed-wall radio on
        ' maincad is selected.
        If maincad.Radio枠組壁工法.Checked = True Then
            Check壁量係数計算.Text = ml.get_kabeeyh()
        End If

        ' Kaidate is the storey count minus one: the floor loops below run cc from 0 to Kaidate
        ' over indices cc+1. For example, Kaidate = 1 covers floors 1 and 2.
        If Kaidate = 0 Then  '１階建てのみの時
            Check直下率.Enabled = False
        End If

        'マージン縮小印刷
        縮小印刷Flg = Val(KankyoSettei(402))
        ' Each saved option follows this pattern. Val of the KankyoSettei entry equal to 1 ticks
        ' the box, and anything else, including an empty or non-numeric entry (Val gives 0),
        ' leaves it clear.
        If 縮小印刷Flg = 1 Then
            Check縮小印刷.Checked = True
        Else
            Check縮小印刷.Checked = False
        End If
        '床倍率
        床倍率印刷Flg = Val(KankyoSettei(403))
        If 床倍率印刷Flg = 1 Then
            Check床倍率印刷.Checked = True
        Else
            Check床倍率印刷.Checked = False
        End If
        ' The colour scheme marks which floor-ratio print mode is active. Unticked gives white on
        ' teal, and ticked gives black on white. Check性能床倍率 turns teal only when either grade
        ' exceeds 1, but it is reset to white unconditionally.
        If Check床倍率印刷.Checked = False Then
            Label印刷方法.Text = ml.get_insatuho() '伏図壁側印刷
            Label印刷方法.ForeColor = Color.White
            Label印刷方法.BackColor = Color.Teal
            If TaiSinTokyu > 1 Or TaiHuTokyu > 1 Then Check性能床倍率.ForeColor = Color.White

            If TaiSinTokyu > 1 Or TaiHuTokyu > 1 Then Check性能床倍率.BackColor = Color.Teal
            Check床倍率印刷.ForeColor = Color.White
            Check床倍率印刷.BackColor = Color.Teal
        Else
            Label印刷方法.Text = ml.get_insatuhojika() '伏図床倍率両側印刷
            Label印刷方法.ForeColor = Color.Black
            Label印刷方法.BackColor = Color.White
            Check性能床倍率.ForeColor = Color.Black
            Check性能床倍率.BackColor = Color.White
            Check床倍率印刷.ForeColor = Color.Black
            Check床倍率印刷.BackColor = Color.White
        End If
        '筋かい表示　青
        筋かい表示Flg = Val(KankyoSettei(404))
        If 筋かい表示Flg = 1 Then
            Check筋かい表示.Checked = True
        Else
            Check筋かい表示.Checked = False
        End If
        'ＤＦ表示　原点のＤＦ表示
        原点表示位置 = Val(KankyoSettei(407))
        ' Values 0 to 4 each select one origin radio button. Any other saved value selects none
        ' here and leaves the designer default.
        If 原点表示位置 = 0 Then Radio原点ＤＦ.Checked = True
        If 原点表示位置 = 1 Then Radio原点左下.Checked = True
        If 原点表示位置 = 2 Then Radio原点左上.Checked = True
        If 原点表示位置 = 3 Then Radio原点右上.Checked = True
        If 原点表示位置 = 4 Then Radio原点右下.Checked = True
        '軸組柱負担面積図の分担
        If KankyoSettei(415) = ml.get_ichibu() Then
            Radio柱負担一部.Checked = True
        Else
            Radio柱負担全部.Checked = True
        End If

        If KankyoSettei(416) = ml.get_ichi() Then
            Check柱小径数式有.Checked = True
        Else
            Check柱小径数式有.Checked = False
        End If
        '隅角部　表示
        隅角部表示Flg = Val(KankyoSettei(405))
        If 隅角部表示Flg = 1 Then
            Check隅角部.Checked = True

        Else
            Check隅角部.Checked = False

        End If

        '壁直下率表示
        壁直下率表示Flg = Val(KankyoSettei(406))
        If 壁直下率表示Flg = 1 Then
            Check壁直下率.Checked = True

        Else
            Check壁直下率.Checked = False

        End If
        '建築士名印刷
        btp = Val(KankyoSettei(408))
        If btp = 1 Then
            Check建築士名印刷.Checked = True
        Else
            Check建築士名印刷.Checked = False
        End If

        'ズレ修正 
        If Val(KankyoSettei(414)) = 1 Then
            Checkズレ修正.Checked = True
        Else
            Checkズレ修正.Checked = False
        End If


        '金物数量表示
        金物数量表示Flg = Val(KankyoSettei(409))
        If 金物数量表示Flg = 1 Then
            Check金物数量.Checked = True
        Else
            Check金物数量.Checked = False
        End If
        '壁倍率表示
        If Val(KankyoSettei(410)) = 1 Then
            Check壁倍率表示.Checked = True
        Else
            Check壁倍率表示.Checked = False
        End If
        'Ｎ値表示
        If Val(KankyoSettei(411)) = 1 Then
            CheckＮ値表示.Checked = True
        Else
            CheckＮ値表示.Checked = False
        End If
        '室名表示
        If Val(KankyoSettei(412)) = 1 Then
            Check室名表示.Checked = True
        Else
            Check室名表示.Checked = False
        End If
        '鉛筆頁です
        If Val(KankyoSettei(413)) = 1 Then
            Check頁印刷中央下.Checked = True
        Else
            Check頁印刷中央下.Checked = False
        End If

        ' This must come after the saved 壁直下率 setting is applied: for a one-storey building it
        ' overrides that setting and forces the box off and disabled.
        If Kaidate = 0 Then  '１階建てのみの時
            Check壁直下率.Checked = False
            Check壁直下率.Enabled = False
        End If

        ' The special-wall list starts disabled. It is enabled by the first CadData row with type
        ' 4, column 10 equal to 30 and a positive numeric column 15, and the GoTo leaves the scan
        ' at that row. A second scan further down can also enable it.
        Check特殊壁仕様一覧.Enabled = False
        Check特殊壁仕様一覧.Checked = False

        For cc = 1 To LineCount
            If CadData(cc, 0) = 4 AndAlso
              CadData(cc, 10) = 30 _
              AndAlso Val(CadData(cc, 15)) > 0 Then
                Check特殊壁仕様一覧.Enabled = True
                GoTo ichiran1
            End If
        Next
ichiran1:

        ' KabeMaisuDataX(n) is used as a row count, and zero skips the scan. boo (and bop for the
        ' second set) is only ever set to True here and is not cleared when no row has column 17
        ' equal to 1.
        If KabeMaisuDataX(1) Then
            For cc = 1 To KabeMaisuDataX(1)
                If KabeSyuturyokuData1X(cc, 17) = 1 Then
                    boo = True
                    Exit For
                End If
            Next
        End If

        If KabeMaisuDataX(2) Then
            For cc = 1 To KabeMaisuDataX(2)
                If KabeSyuturyokuData2X(cc, 17) = 1 Then
                    bop = True
                    Exit For
                End If
            Next
        End If


        Check偏心率.Checked = True
        Checkカラー印刷.Checked = False

        If GRIDONCHK = True Then
            Checkグリッド印刷.Checked = True
        Else
            Checkグリッド印刷.Checked = False
        End If
        ' The axis-name boxes and copy count are blanked here. The copy count is filled in again
        ' later, once the option setup is finished.
        Text軸組Ｘ方向Ｙ名.Text = ""
        Text軸組Ｙ方向Ｘ名.Text = ""
        Text軸組斜め軸.Text = ""
        Text印刷部数.Text = ""
        bqb = 5
        bre = True
        bta = False

        If DATEinsatuCHK = 1 Then
            Check日付印刷.Checked = True
        Else
            Check日付印刷.Checked = False
        End If


        '全図合成図
        For cc = 1 To 100
            If KabeJusokuData1UX(cc, 1) = 0 Then
                bqr(1) = cc - 1 : Exit For
            End If
        Next
        For cc = 1 To 100
            If KabeJusokuData1DX(cc, 1) = 0 Then
                bqs(1) = cc - 1 : Exit For
            End If
        Next
        For cc = 1 To 100
            If KabeJusokuData1LY(cc, 1) = 0 Then
                bqt(1) = cc - 1 : Exit For
            End If
        Next
        For cc = 1 To 100
            If KabeJusokuData1RY(cc, 1) = 0 Then
                bqu(1) = cc - 1 : Exit For
            End If
        Next

        For cc = 1 To 100
            If KabeJusokuData2UX(cc, 1) = 0 Then
                bqr(2) = cc - 1 : Exit For
            End If
        Next
        For cc = 1 To 100
            If KabeJusokuData2DX(cc, 1) = 0 Then
                bqs(2) = cc - 1 : Exit For
            End If
        Next
        For cc = 1 To 100
            If KabeJusokuData2LY(cc, 1) = 0 Then
                bqt(2) = cc - 1 : Exit For
            End If
        Next
        For cc = 1 To 100
            If KabeJusokuData2RY(cc, 1) = 0 Then
                bqu(2) = cc - 1 : Exit For
            End If
        Next

        For cc = 1 To 100
            If KabeJusokuData3UX(cc, 1) = 0 Then
                bqr(3) = cc - 1 : Exit For
            End If
        Next
        For cc = 1 To 100
            If KabeJusokuData3DX(cc, 1) = 0 Then
                bqs(3) = cc - 1 : Exit For
            End If
        Next
        For cc = 1 To 100
            If KabeJusokuData3LY(cc, 1) = 0 Then
                bqt(3) = cc - 1 : Exit For
            End If
        Next
        For cc = 1 To 100
            If KabeJusokuData3RY(cc, 1) = 0 Then
                bqu(3) = cc - 1 : Exit For
            End If
        Next
        ''txt材料表内容,txt伏図内容
        For cc = 0 To 2

            txt材料表内容(cc) = ml.get_nasi()
            txt伏図内容(cc) = ml.get_nasi()
            txt材料表内容(cc + 3) = ""
            txt伏図内容(cc + 3) = ""
        Next cc

        txt材料表内容(6) = ml.get_nasi()
        txt伏図内容(6) = ml.get_nasi()
        txt材料表内容(7) = ""
        txt伏図内容(7) = ""
        txt材料表内容(8) = ml.get_nasi()
        txt伏図内容(8) = ml.get_nasi()
        txt材料表内容(9) = ""
        txt伏図内容(9) = ""

        ' If any floor has a zero required wall amount in X or Y, all four ordinary summaries are
        ' skipped. This also means the ratio divisions below never see a zero divisor.
        For cc = 0 To Kaidate
            If HituyoKabeRyoX(cc + 1) = 0 Or HituyoKabeRyoY(cc + 1) = 0 Then  '無し用
                GoTo muy
            End If
        Next

        ' X wall amount: the verdict starts as the get_sinndan() text and switches to get_mada()
        ' if any floor's required amount exceeds its provided amount. Starting the minimum at 10
        ' means the smallest ratio below 10 is kept, together with its floor label.
        txt材料表内容(8) = ml.get_sinndan()

        hyojiRitu = 10
        kaiMoji = ""
        For cc = 0 To Kaidate
            If HituyoKabeRyoX(cc + 1) > SumKabeRyoX1(cc + 1) Then
                txt材料表内容(8) = ml.get_mada()
            End If
            ' The ratio is truncated, not rounded, to two decimals. For example, provided 23.456
            ' and required 20 give Fix(117.28)/100 = 1.17. On a tie the strict comparison keeps
            ' the lower floor. If every ratio is 10 or more, the label stays empty.
            ritu = Fix(SumKabeRyoX1(cc + 1) * 100 / HituyoKabeRyoX(cc + 1)) / 100
            If hyojiRitu > ritu Then
                hyojiRitu = ritu
                If cc = 0 Then kaiMoji = ml.get_1()
                If cc = 1 Then kaiMoji = ml.get_2()
                If cc = 2 Then kaiMoji = ml.get_3()
            End If
        Next
        txt材料表内容(9) = Format(hyojiRitu, ml.get_fomat()) & kaiMoji


        '-------------------------------------

        txt材料表内容(0) = ml.get_sinndan()
        ' X eccentricity: the largest value across floors is kept, starting from -1 so the first
        ' floor always replaces it. Each floor is also checked against KyoyoHensinRitu after
        ' rounding up to hundredths.
        hyojiRitu = -1
        kaiMoji = ""
        For cc = 0 To Kaidate
            ' Adding 0.9 before Fix moves a value up a hundredth when its remainder is at least
            ' 0.1 of a hundredth. For example, 0.301 gives Fix(31.0)/100 = 0.31, while 0.30 stays
            ' 0.30 and 0.3005 gives 0.30.
            If Fix(HensinRituX(cc + 1) * 100 + 0.9) / 100 > KyoyoHensinRitu Then
                txt材料表内容(0) = ml.get_mada()
            End If
            If hyojiRitu < HensinRituX(cc + 1) Then

                hyojiRitu = HensinRituX(cc + 1)
                If cc = 0 Then kaiMoji = ml.get_1()
                If cc = 1 Then kaiMoji = ml.get_2()
                If cc = 2 Then kaiMoji = ml.get_3()
            End If
        Next
        hyojiRitu = Fix(hyojiRitu * 100 + 0.9) / 100
        txt材料表内容(3) = Format(hyojiRitu, ml.get_fomat()) & kaiMoji

        ' The ratio check runs only when the eccentricity check failed. When eccentricity passes,
        ' slots 1 and 4 keep their defaults.
        If txt材料表内容(0) = ml.get_sinndan() Then

        Else
            txt材料表内容(1) = ml.get_sinndan()


            hyojiRitu = 2
            kaiMoji = ""
            For cc = 0 To Kaidate
                ' The stored ratio is always the smaller of the two JusokuRituX values divided by
                ' the larger, truncated to two decimals. It goes into column 1 of JusokuKabeRitu
                ' for X, while Y uses column 0. A larger value of 0 or less stores 0, which avoids
                ' dividing by it.
                If JusokuRituX(cc + 1, 0) <= JusokuRituX(cc + 1, 1) Then
                    If JusokuRituX(cc + 1, 1) <= 0 Then

                        JusokuKabeRitu(cc + 1, 1) = 0
                    Else

                        JusokuKabeRitu(cc + 1, 1) = Fix(JusokuRituX(cc + 1, 0) / JusokuRituX(cc + 1, 1) * 100) / 100


                    End If

                ElseIf JusokuRituX(cc + 1, 0) > JusokuRituX(cc + 1, 1) Then
                    If JusokuRituX(cc + 1, 0) <= 0 Then


                        JusokuKabeRitu(cc + 1, 1) = 0

                    Else

                        JusokuKabeRitu(cc + 1, 1) = Fix(JusokuRituX(cc + 1, 1) / JusokuRituX(cc + 1, 0) * 100) / 100


                    End If
                End If
                ' A floor fails only when its ratio is below 0.5 and at least one of the two
                ' values is below 1. For example, 0.6 and 1.5 give 0.4, and 0.6 < 1, so the floor
                ' fails. A floor with 1.2 and 3.0 (ratio 0.4) passes because neither is below 1.
                If JusokuKabeRitu(cc + 1, 1) < 0.5 And (JusokuRituX(cc + 1, 0) < 1 _
                     Or JusokuRituX(cc + 1, 1) < 1) Then
                    txt材料表内容(1) = ml.get_mada()
                    ' Floor 1 assigns the label, and floors 2 and 3 append to it. Slot 4 was
                    ' blanked earlier, so a failure only on floor 2 still yields just the floor-2
                    ' label.
                    If cc = 0 Then txt材料表内容(4) = ml.get_1()
                    If cc = 1 Then txt材料表内容(4) = txt材料表内容(4) & ml.get_2()
                    If cc = 2 Then txt材料表内容(4) = txt材料表内容(4) & ml.get_3()
                End If
            Next cc
        End If


        '------------------------------------
        txt伏図内容(8) = ml.get_sinndan()
        hyojiRitu = 10
        kaiMoji = ""
        For cc = 0 To Kaidate

            If HituyoKabeRyoY(cc + 1) > SumKabeRyoY1(cc + 1) Then
                txt伏図内容(8) = ml.get_mada()
            End If
            ritu = Fix(SumKabeRyoY1(cc + 1) * 100 / HituyoKabeRyoY(cc + 1)) / 100
            If hyojiRitu > ritu Then
                hyojiRitu = ritu
                If cc = 0 Then kaiMoji = ml.get_1()
                If cc = 1 Then kaiMoji = ml.get_2()
                If cc = 2 Then kaiMoji = ml.get_3()
            End If
        Next
        txt伏図内容(9) = Format(hyojiRitu, ml.get_fomat()) & kaiMoji

        '-------


        txt伏図内容(0) = ml.get_sinndan()
        hyojiRitu = -1
        kaiMoji = ""
        For cc = 0 To Kaidate
            If Fix(HensinRituY(cc + 1) * 100 + 0.9) / 100 > KyoyoHensinRitu Then
                txt伏図内容(0) = ml.get_mada()
            End If
            If hyojiRitu < HensinRituY(cc + 1) Then

                hyojiRitu = HensinRituY(cc + 1)
                If cc = 0 Then kaiMoji = ml.get_1()
                If cc = 1 Then kaiMoji = ml.get_2()
                If cc = 2 Then kaiMoji = ml.get_3()
            End If
        Next
        hyojiRitu = Fix(hyojiRitu * 100 + 0.9) / 100
        txt伏図内容(3) = Format(hyojiRitu, ml.get_fomat()) & kaiMoji

        ' The wall-ratio print option is turned off only when both directions pass the
        ' eccentricity check. The inverse condition near the end of Load turns it back on.
        If (txt材料表内容(0) = ml.get_sinndan() And txt伏図内容(0) = ml.get_sinndan()) Then

            Check壁率比.Checked = False
        End If

        If txt伏図内容(0) = ml.get_sinndan() Then

        Else
            txt伏図内容(1) = ml.get_sinndan()
            hyojiRitu = 2
            kaiMoji = ""

            For cc = 0 To Kaidate
                If JusokuRituY(cc + 1, 0) <= JusokuRituY(cc + 1, 1) Then

                    If JusokuRituY(cc + 1, 1) <= 0 Then
                        JusokuKabeRitu(cc + 1, 0) = 0
                    Else
                        JusokuKabeRitu(cc + 1, 0) = Fix(JusokuRituY(cc + 1, 0) / JusokuRituY(cc + 1, 1) * 100) / 100

                    End If

                ElseIf JusokuRituY(cc + 1, 0) > JusokuRituY(cc + 1, 1) Then
                    If JusokuRituY(cc + 1, 0) <= 0 Then
                        JusokuKabeRitu(cc + 1, 0) = 0
                    Else
                        JusokuKabeRitu(cc + 1, 0) = Fix(JusokuRituY(cc + 1, 1) / JusokuRituY(cc + 1, 0) * 100) / 100
                    End If

                End If

                If JusokuKabeRitu(cc + 1, 0) < 0.5 And (JusokuRituY(cc + 1, 0) < 1 _
              Or JusokuRituY(cc + 1, 1) < 1) Then
                    txt伏図内容(1) = ml.get_mada()

                    If cc = 0 Then txt伏図内容(4) = ml.get_1()
                    If cc = 1 Then txt伏図内容(4) = txt伏図内容(4) & ml.get_2()
                    If cc = 2 Then txt伏図内容(4) = txt伏図内容(4) & ml.get_3()


                End If

            Next cc

        End If

' Execution continues here both after the summaries and after the zero-guard jump, so everything
' below always runs.
muy:

        ' Any print font other than the two accepted ones is replaced by the mincho value, and the
        ' replacement is also written back to KankyoSettei(67).
        If InsatuFont <> ml.get_mincho() And InsatuFont <> ml.get_topgothic() Then InsatuFont = ml.get_mincho() : KankyoSettei(67) = ml.get_mincho()


        ' The first matching SinData row (column 0 = 2, column 7 = 2) seeds YTori from column 9,
        ' and later rows only lower it. For example, 5, 3, 7 gives 5, then 3, then 3. It stays 0
        ' when no row matches.
        YTori = 0
        If SinCount > 0 Then

            For cc = 1 To SinCount

                If SinData(cc, 0) = 2 And SinData(cc, 7) = 2 Then

                    If YTori = 0 Then
                        YTori = SinData(cc, 9)
                    ElseIf YTori > SinData(cc, 9) Then

                        YTori = SinData(cc, 9)
                    End If
                End If
            Next

        End If

        ' With no such row, the X-direction frame drawing and the N-value list are disabled. The
        ' XTori check below does the same for Y, so the N-value list needs rows in both
        ' directions.
        If YTori = 0 Then
            Check軸組Ｘ方向.Enabled = False
            Check軸組Ｘ方向.Checked = False
            CheckＮ値一覧.Enabled = False
            CheckＮ値一覧.Checked = False
        End If


        XTori = 0
        If SinCount > 0 Then

            For cc = 1 To SinCount

                If SinData(cc, 0) = 1 And SinData(cc, 7) = 2 Then


                    If XTori = 0 Then
                        XTori = SinData(cc, 9)
                    ElseIf XTori > SinData(cc, 9) Then

                        XTori = SinData(cc, 9)
                    End If
                End If
            Next

        End If

        If XTori = 0 Then
            Check軸組Ｙ方向.Enabled = False
            Check軸組Ｙ方向.Checked = False
            CheckＮ値一覧.Enabled = False
            CheckＮ値一覧.Checked = False
        End If


        ' KeisanHoho 12 turns off and greys out the whole performance group and its floor preview.
        ' In that case the performance summaries in the Else branch are not built, and control
        ' falls through to seinoNasi.
        If KeisanHoho = 12 Then

            Check性能水平構面.Checked = False
            Check性能床区画.Checked = False
            Check性能水平構面仕様.Checked = False
            Check性能耐力壁線.Checked = False
            Check性能火打構面.Checked = False
            Check性能胴差通し柱.Checked = False

            Check性能床倍率.Checked = False


            GroupBox2.Enabled = False
            GroupBox2有効Flg = False
            Buttonプレビュー床.Enabled = False

            Check床倍率印刷.Visible = False
            Label印刷方法.Visible = False


            Check性能階高表示.Checked = False
            Check性能階高表示.Enabled = False

            Check性能表示印刷.Checked = False
            Check性能表示印刷.Enabled = False
            '--------------

            Check性能水平構面.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Check性能床区画.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Check性能水平構面仕様.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Check性能耐力壁線.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Check性能火打構面.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Check性能胴差通し柱.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)


            Check性能床倍率.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Check床倍率印刷.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)


        Else
            ' With no merged floor data, the performance group is disabled even though the
            ' performance summaries below are still computed.
            If YukaGoseiCount = 0 Then
                GroupBox2.Enabled = False
                Check性能表示印刷.Checked = False
                Check性能表示印刷.Enabled = False
            End If

            ' Performance slots: 0 and 1 default to get_nasi(), and 2 and 3 to empty. txt壁量充足率
            ' holds X and txt充足率 holds Y, each with the wall verdict in 0, the eccentricity
            ' verdict in 1, the minimum ratio in 2 and the maximum eccentricity in 3.
            For cc = 0 To 1
                txt壁量充足率(cc) = ml.get_nasi()
                txt充足率(cc) = ml.get_nasi()
                txt壁量充足率(cc + 2) = ""
                txt充足率(cc + 2) = ""
            Next cc

            ' This is the same zero guard for the performance figures: it skips only the
            ' performance summary, and the rest of Load still runs.
            For cc = 0 To Kaidate
                If Seino_HituyoKabeRyoX(cc + 1) = 0 Or Seino_HituyoKabeRyoY(cc + 1) = 0 Then  '無し用
                    GoTo seinoNasi
                End If
            Next

            ' These four blocks use the same truncation, round-up and min/max rules as the
            ' ordinary summaries, but with the Seino_ arrays and the get_水1..3 floor labels.
            txt壁量充足率(0) = ml.get_sinndan()

            hyojiRitu = 10
            kaiMoji = ""
            For cc = 0 To Kaidate
                If Seino_HituyoKabeRyoX(cc + 1) > Seino_SumKabeRyoX(cc + 1) Then
                    txt壁量充足率(0) = ml.get_mada()
                End If
                ritu = Fix(Seino_SumKabeRyoX(cc + 1) * 100 / Seino_HituyoKabeRyoX(cc + 1)) / 100
                If hyojiRitu > ritu Then
                    hyojiRitu = ritu
                    If cc = 0 Then kaiMoji = ml.get_水1()
                    If cc = 1 Then kaiMoji = ml.get_水2()
                    If cc = 2 Then kaiMoji = ml.get_水3()
                End If
            Next
            txt壁量充足率(2) = Format(hyojiRitu, ml.get_fomat()) & kaiMoji


            '-------------------------------------

            txt壁量充足率(1) = ml.get_sinndan()
            hyojiRitu = -1
            kaiMoji = ""
            For cc = 0 To Kaidate
                If Fix(Seino_HensinRituX(cc + 1) * 100 + 0.9) / 100 > KyoyoHensinRitu Then
                    txt壁量充足率(1) = ml.get_mada()
                End If
                If hyojiRitu < Seino_HensinRituX(cc + 1) Then

                    hyojiRitu = Seino_HensinRituX(cc + 1)
                    If cc = 0 Then kaiMoji = ml.get_水1()
                    If cc = 1 Then kaiMoji = ml.get_水2()
                    If cc = 2 Then kaiMoji = ml.get_水3()
                End If
            Next
            hyojiRitu = Fix(hyojiRitu * 100 + 0.9) / 100
            txt壁量充足率(3) = Format(hyojiRitu, ml.get_fomat()) & kaiMoji

            '------------------------------------
            txt充足率(0) = ml.get_sinndan()
            hyojiRitu = 10
            kaiMoji = ""
            For cc = 0 To Kaidate
                If Seino_HituyoKabeRyoY(cc + 1) > Seino_SumKabeRyoY(cc + 1) Then
                    txt充足率(0) = ml.get_mada()
                End If
                ritu = Fix(Seino_SumKabeRyoY(cc + 1) * 100 / Seino_HituyoKabeRyoY(cc + 1)) / 100
                If hyojiRitu > ritu Then
                    hyojiRitu = ritu
                    If cc = 0 Then kaiMoji = ml.get_水1()
                    If cc = 1 Then kaiMoji = ml.get_水2()
                    If cc = 2 Then kaiMoji = ml.get_水3()
                End If
            Next
            txt充足率(2) = Format(hyojiRitu, ml.get_fomat()) & kaiMoji


            '-------
            txt充足率(1) = ml.get_sinndan()
            hyojiRitu = -1
            kaiMoji = ""
            For cc = 0 To Kaidate
                If Fix(Seino_HensinRituY(cc + 1) * 100 + 0.9) / 100 > KyoyoHensinRitu Then
                    txt充足率(1) = ml.get_mada()
                End If
                If hyojiRitu < Seino_HensinRituY(cc + 1) Then

                    hyojiRitu = Seino_HensinRituY(cc + 1)
                    If cc = 0 Then kaiMoji = ml.get_水1()
                    If cc = 1 Then kaiMoji = ml.get_水2()
                    If cc = 2 Then kaiMoji = ml.get_水3()
                End If
            Next
            hyojiRitu = Fix(hyojiRitu * 100 + 0.9) / 100
            txt充足率(3) = Format(hyojiRitu, ml.get_fomat()) & kaiMoji


        End If

seinoNasi:
        ' A CadData row of type 41 sets 準耐力壁有Flg and skips past the disabling. Only when no such
        ' row exists is the flag cleared and the specification check box greyed out.
        For cc = 1 To LineCount '軸組準耐力壁
            If CadData(cc, 0) = 41 Then
                準耐力壁有Flg = True
                GoTo junn
            End If
        Next
        準耐力壁有Flg = False
        Check準耐力壁等仕様.Enabled = False
        Check準耐力壁等仕様.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

junn:

        ' KeisanHoho 11 always disables the wall-factor option. The column-diameter option then
        ' stays usable only if maincad has its 柱負担4 or 柱負担5 print box ticked.
        If KeisanHoho = 11 Then
            Check壁量係数計算.Enabled = False

            Check壁量係数計算.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)


            If maincad.Check柱負担4印刷.Checked = False And maincad.Check柱負担5印刷.Checked = False Then
                Check柱の小径.Enabled = False
                Check柱の小径.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                Check柱小径数式有.Enabled = False
            Else
                Check柱の小径.Enabled = True
            End If


        ElseIf KeisanHoho = 12 Then
            Check柱の小径.Enabled = False
            Check柱の小径.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            If 建物重量選択3Chk = 2 Then
                Check壁量係数計算.Enabled = False
                Check壁量係数計算.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                Check柱小径数式有.Enabled = False
            ElseIf 建物重量選択3Chk = 1 Then
                Check壁量係数計算.Enabled = True
            ElseIf 建物重量選択3Chk = 3 Then
                Check壁量係数計算.Enabled = False
                Check壁量係数計算.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                Check柱小径数式有.Enabled = False
            End If
        End If


        ' The seismic wall-factor and area/length line options are pre-ticked only for KeisanHoho
        ' 11 with a positive Hoho1Kaberyo(0). Every other case disables and unticks them.
        If KeisanHoho = 11 And Hoho1Kaberyo(0) > 0 Then
            Check地震時壁量係数.Checked = True

            Check面積壁長ライン図.Checked = True


        Else
            Check地震時壁量係数.Enabled = False

            Check地震時壁量係数.Checked = False

            Check面積壁長ライン図.Enabled = False

            Check面積壁長ライン図.Checked = False

        End If
        If KeisanHoho = 11 And 建物重量選択Chk = True Then

            Check地震時壁量係数.Text = ml.get_khoka4()

        Else
            Check地震時壁量係数.Text = ml.get_kkho4()

        End If

        '''　RC壁強度印刷チェック

        If SinCount <> 0 Then

            For cc = 1 To SinCount

                If SinData(cc, 0) = 2 And SinData(cc, 7) = 2 Then
                    GoTo LX
                End If
            Next
            GoTo msh
LX:
            For cc = 1 To SinCount

                If SinData(cc, 0) = 1 And SinData(cc, 7) = 2 Then
                    GoTo LY
                End If
            Next
            GoTo msh

LY:
            CalcSetugoKekkaAllLines()
        End If

msh:

        ' This finishes the main window's progress display and restores the cursor before any
        ' warning dialogs appear.
        maincad.ProgressBar進捗.Value = 100
        maincad.Panel進捗.Visible = False
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' For multi-storey buildings floor 2 is checked first, and floor 1 is always checked. Each
        ' failing axis and floor shows its own modal box, so up to four boxes can appear in a row.
        ' Floors above 2 are not checked here.
        If Kaidate = 0 Then
        Else
            If HituyoKabeRyoX(2 + 0) > Seino_SumKabeRyoX(2) Then

                '２階の壁量が不足です。
                MessageBox.Show(ml.get_Ｘ2階耐力壁量不足します(), ml.get_info(), MessageBoxButtons.OK _
                , MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If

            If HituyoKabeRyoY(2 + 0) > Seino_SumKabeRyoY(2) Then
                '２階の壁量が不足です
                MessageBox.Show(ml.get_Ｙ2階耐力壁量不足します(), ml.get_info(), MessageBoxButtons.OK _
                , MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)


            End If
        End If

        If HituyoKabeRyoX(1) > Seino_SumKabeRyoX(1) Then
            MessageBox.Show(ml.get_Ｘ1階耐力壁量不足します(), ml.get_info(), MessageBoxButtons.OK _
               , MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If
        If HituyoKabeRyoY(1) > Seino_SumKabeRyoY(1) Then
            '１階の壁量が不足です。
            MessageBox.Show(ml.get_Ｙ1階耐力壁量不足します(), ml.get_info(), MessageBoxButtons.OK _
            , MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

        ' A zero first-floor area disables and unticks the floor-area breakdown.
        If TyokuYukaMenseki(1) = 0 Then Check床面積内訳.Checked = False : Check床面積内訳.Enabled = False

        ' This second pass can only enable lists. A type-4 row whose column 10 matches the
        ' get_tokusyukabe() text with a positive column 15 enables the special-wall list. Any
        ' other type-4 row enables the bearing-wall list only when the 軸組工法 radio on maincad is
        ' selected. btv ends holding the last row's column 10.
        For cc = 1 To LineCount
            btv = CadData(cc, 10)
            If CadData(cc, 0) = 4 And btv = ml.get_tokusyukabe() _
             And Val(CadData(cc, 15)) > 0 Then
                Check特殊壁仕様一覧.Enabled = True
            ElseIf CadData(cc, 0) = 4 And btv <> ml.get_tokusyukabe() AndAlso maincad.Radio軸組工法.Checked = True Then
                Check耐力壁仕様一覧.Enabled = True

            End If

        Next cc
        Text印刷部数.Text = ml.get_ichi()


        ' Reduced printing marks its affected options in blue. Enabled is read at this point, so
        ' 性能水平構面 may turn blue here and then be disabled further down by the attribute 13/14
        ' check.
        If Check縮小印刷.Checked = True Then
            If Check14床面積.Enabled = True Then Check14床面積.ForeColor = System.Drawing.Color.Blue
            If Check軸組Ｘ方向.Enabled = True Then Check軸組Ｘ方向.ForeColor = System.Drawing.Color.Blue
            If Check軸組Ｙ方向.Enabled = True Then Check軸組Ｙ方向.ForeColor = System.Drawing.Color.Blue
            If Check軸組斜め方向.Enabled = True Then Check軸組斜め方向.ForeColor = System.Drawing.Color.Blue

            If Check性能水平構面.Enabled = True Then Check性能水平構面.ForeColor = System.Drawing.Color.Blue
            Check縮小印刷.ForeColor = System.Drawing.Color.Blue
        End If

        ' bpr is set back to True only once setup reaches this point. An error earlier leaves it
        ' False.
        bpr = True


        'プリンターチェック
        syoriFlag = 1
        Dim myPrinterName As String
        プリンター列挙List.Items.Clear()
        ' Installed printers are listed into a helper list box, copied into the combo, and the
        ' helper is cleared again. The combo is only appended to here.
        For Each myPrinterName In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            プリンター列挙List.Items.Add(myPrinterName)
        Next
        For cc = 0 To プリンター列挙List.Items.Count - 1
            Dim printerStr5 = プリンター列挙List.Items.Item(cc).ToString()
            Comboプリンター.Items.Add(printerStr5)
        Next
        プリンター列挙List.Items.Clear()
        ' A fresh PrintDocument supplies the system default printer name. A saved printer in
        ' KankyoSettei(60) takes precedence. If both are empty, the combo text is left as it is.
        Dim temp33 As New System.Drawing.Printing.PrintDocument()
        Dim temp As String = temp33.PrinterSettings.PrinterName

        Pinsatu = KankyoSettei(60)
        If Pinsatu = "" Then
            If temp <> "" Then
                Comboプリンター.Text = temp
            End If
        Else
            Comboプリンター.Text = Pinsatu
        End If

        ' Unlike the 1-means-on options above, any nonzero Val here ticks the paper-feed box. When
        ' it is unticked, the tray combo is blanked and disabled. When it is ticked, the combo
        ' shows the saved tray from KankyoSettei(401).
        If Val(KankyoSettei(400)) = 0 Then
            Check給紙方法.Checked = False

        Else
            Check給紙方法.Checked = True
        End If
        Combo給紙.Text = ""
        If Check給紙方法.Checked = False Then
            Combo給紙.Enabled = False

        Else

            Combo給紙.Text = KankyoSettei(401)
        End If

        ' Entries 0 to 30 of SectionStartPage are zeroed so page numbering starts fresh for this
        ' session.
        For cc = 0 To 30
            SectionStartPage(cc) = 0
        Next cc


        '据え置き
        Dim ts10 As ToolStrip = TryCast(PrintPreviewDialog1.Controls(ml.get_toolstripname()), ToolStrip)
        If Not ts10 Is Nothing Then

            ts10.Items(ml.get_toolstripitem()).Enabled = False
        End If
        Dim ts11 As ToolStrip = TryCast(PrintPreviewDialog1.Controls(ml.get_toolstripname()), ToolStrip)
        If Not ts11 Is Nothing Then

            ts11.Items(ml.get_toolstripitem()).Enabled = False


        End If
        ' From here on, an error selects the second message in jin.
        syoriFlag = 2
        tyokaFusoku = 0

        ' Direct-below ratios are checked at indices 1 to Kaidate, one fewer than the floors
        ' covered by the wall loops. Any X or Y wall ratio below 0.5, or a column ratio below 0.5
        ' under 軸組工法, sets the flag. The note is only shown for 軸組工法.
        If Kaidate > 0 Then
            For cc = 1 To Kaidate
                If TyokaKabeRituX(cc) < 0.5 Then tyokaFusoku = 1
                If TyokaKabeRituY(cc) < 0.5 Then tyokaFusoku = 1

                If maincad.Radio軸組工法.Checked = True Then
                    If TyokaHasiraRitu(cc) < 0.5 Then tyokaFusoku = 1
                End If
            Next cc
            If tyokaFusoku = 1 AndAlso maincad.Radio軸組工法.Checked = True Then

                MessageBox.Show(ml.get_直下率説明(), ml.get_note(), _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If


        '水平火打なし
        For cc = 1 To LineCount
            If CadData(cc, 0) = 12 Then attr12Ari = 1
            If CadData(cc, 0) = 13 Then attr13Ari = 1
            If CadData(cc, 0) = 14 Then attr14Ari = 1
        Next cc
        If attr12Ari = 0 Then
            Check性能火打構面.Enabled = False

            Check性能火打構面.Checked = False
            Check性能火打構面.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        End If

        If attr13Ari = 0 Or attr14Ari = 0 Then

            Check性能水平構面.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Check性能床区画.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Check性能水平構面仕様.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Check性能耐力壁線.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Check性能火打構面.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Check性能胴差通し柱.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)


            Check性能床倍率.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Check床倍率印刷.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

            Check性能水平構面.Enabled = False
            Check性能床区画.Enabled = False
            Check性能水平構面仕様.Enabled = False
            Check性能耐力壁線.Enabled = False
            Check性能火打構面.Enabled = False
            Check性能胴差通し柱.Enabled = False


            Check性能床倍率.Enabled = False
            Check床倍率印刷.Enabled = False

            Check性能水平構面.Checked = False
            Check性能床区画.Checked = False
            Check性能水平構面仕様.Checked = False
            Check性能耐力壁線.Checked = False
            Check性能火打構面.Checked = False
            Check性能胴差通し柱.Checked = False


            Check性能床倍率.Checked = False
            Check床倍率印刷.Checked = False
            Label印刷方法.Text = ""
            Label印刷方法.Visible = False
            Buttonプレビュー床.Enabled = False
        End If

        ButtonプレビューＡ３.Enabled = False


        ' With one storey, the through-column option is always off. With two storeys it stays only
        ' when TaiSinTokyu is 2 or more. Larger Kaidate values leave it as it is.
        If Kaidate = 0 Then


            Check性能胴差通し柱.Enabled = False


            Check性能胴差通し柱.Checked = False
            Check性能胴差通し柱.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        ElseIf Kaidate = 1 Then
            If TaiSinTokyu >= 2 Then
            Else


                Check性能胴差通し柱.Enabled = False


                Check性能胴差通し柱.Checked = False
                Check性能胴差通し柱.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            End If
        End If
        ' This is the inverse of the earlier test: if either direction's eccentricity verdict is
        ' not the get_sinndan() text, the wall-ratio option is ticked.
        If Not (txt材料表内容(0) = ml.get_sinndan() And txt伏図内容(0) = ml.get_sinndan()) Then Check壁率比.Checked = True
        Check14床面積.Checked = True

        ' The column-burden drawing is kept only for KeisanHoho 11 with at least one burden entry
        ' and maincad's 柱負担5 box ticked. Otherwise it is disabled, and the 全部 radio chosen from
        ' the saved setting is also unticked.
        If KeisanHoho = 11 And HasiraHutanCount > 0 And maincad.Check柱負担5印刷.Checked = True Then
        Else

            Check柱負担面積図.Enabled = False

            Check柱負担面積図.Checked = False
            GroupBox8.Enabled = False
            Radio柱負担全部.Checked = False
            Radio柱負担全部.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Radio柱負担一部.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        End If

        ' Printing defaults to all pages, and the start-page input is disabled and reset to 1
        ' until the user picks partial printing.
        Radio全頁印刷有.Checked = True
        Label11.Enabled = False
        Text印刷開始番号.Enabled = False
        Text印刷開始番号.Text = 1

        ' If performance printing is off, including the cases where it was disabled above, every
        ' performance sub-option is unticked so none can be printed by itself.
        If Check性能表示印刷.Checked = False Then
            Check性能水平構面.Checked = False
            Check性能床区画.Checked = False
            Check性能水平構面仕様.Checked = False
            Check性能耐力壁線.Checked = False
            Check性能火打構面.Checked = False
            Check性能胴差通し柱.Checked = False

            Check性能床倍率.Checked = False


        End If


        ' Each type-4 row with Val(column 5) above 3.2 sets bom. Otherwise, a row whose column 13
        ' exceeds column 9 sets bol. Both flags are only ever set to True here.
        For cc = 1 To LineCount '準耐土台直下4m以上基礎高1.2
            If CadData(cc, 0) = 4 Then
                If Val(CadData(cc, 5)) > 3.2 Then
                    bom = True
                ElseIf (Val(CadData(cc, 13)) > Val(CadData(cc, 9))) Then
                    bol = True
                End If
            End If
        Next cc

        ToolTip1.ShowAlways = True

        ' The normal path must leave here so it does not fall through into the error handler.
        Exit Sub
jin:

        ' syoriFlag 1 means the error happened during the printer and page setup steps. Errors
        ' before or after those steps show the other message.
        If syoriFlag = 1 Then '印刷中プレビュー時は表示しない
            MessageBox.Show(ml.get_Ｋ2_印刷データがありません(), ml.get_info(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            '準備中データ　印刷エラーが異常中かも
            MessageBox.Show(ml.get_Ｋ2_印刷が異常中かもしれません(), ml.get_info(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If
        ' Closing the form after an error keeps a half-prepared dialog from staying open.
        Me.Close()
        Exit Sub

    End Sub


End Class
