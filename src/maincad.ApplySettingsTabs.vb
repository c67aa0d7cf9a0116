Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Applies the settings tabs to shared state in mh, shows a warning box for each inconsistency
    ''' found, sets which tools and menus are enabled, then redraws the plan. Warnings never stop
    ''' the method; only a zero grid returns early, and it does so before any setting is copied into
    ''' mh.
    ''' </summary>
    Private Sub ApplySettingsTabs()
        ' syoB receives the expected wall amount for one storey, which is the base value read from
        ' a weight label multiplied by syoA and rounded up. It is then compared with the wall
        ' amount the form shows for that storey.
        Dim syoB As Single
        ' syoA is the seismic-grade multiplier: 1.25 for grade 2 and 1.5 for grade 3. It is set
        ' only inside the KeisanHoho 11 branch, where the branch condition guarantees that one of
        ' the two grade radios is checked.
        Dim syoA As Single
        ' Nloop serves the fixed loops and the scans of CadData and SinData. Nloop2 serves only
        ' the first scan for type-41 records.
        Dim Nloop As Integer
        Dim Nloop2 As Integer
        ' NN1 and NN2 hold two-character slices of the storey weight labels. They are kept as
        ' strings because they are compared as text against the required-wall coefficient boxes.
        Dim NN1 As String
        Dim NN2 As String
        ' HEIGH holds the same kind of two-character slice as NN1, but it goes through Val so it
        ' can be multiplied by the grade factor.
        Dim HEIGH As String

START_RTN:
        ' Every working variable is reset here, so nothing carries over into the checks that
        ' follow.
        Nloop = 0
        Nloop2 = 0
        NN1 = ""
        NN2 = ""
        HEIGH = ""

        syoB = 0
        syoA = 0
        ' From here to the end of the method, a run-time error does not stop the method. The
        ' failing statement is abandoned and execution goes on with the next one, so an assignment
        ' that fails leaves its target holding its old value.
        On Error Resume Next
        ToolStripＲ階.Enabled = False
        ' The correction runs only while iil is 0, and iil is set to 1 right after. Later calls
        ' never recompute the value, even if the heights change.
        If iil = 0 Then
            ' Only heights strictly above 3200 qualify. Because the box must also read as 1
            ' through Val ("1" or "1.00"), a coefficient the user has typed is kept. Example: 3201
            ' gives 3201*100/2700 = 118.55, Fix 118, so 1.18. Exactly 3200 gives no correction.
            If Val(Text階高平家.Text) > 3200 Then
                If Val(TextＮ補平家.Text) = 1 Then
                    ' The N-value correction is height / 2700, truncated to two decimals. It is
                    ' applied only while the box still holds 1, so a value typed by the user is
                    ' kept. Example: 3500 gives 3500*100/2700 = 129.6, Fix 129, so 1.29.
                    mh.NchiHosei(0) = Fix(Val(Text階高平家.Text) * 100 / 2700) / 100
                    ' The corrected value is written back to the box through the ml.kfa format.
                    ' From then on the box no longer reads as 1, so the correction cannot apply to
                    ' it again even without the iil guard.
                    TextＮ補平家.Text = Format(Val(mh.NchiHosei(0)), ml.kfa)
                End If
            End If
            ' The first-storey height and coefficient follow the same rule as the single-storey
            ' pair, and the result goes to element 1.
            If Val(Text階高１階.Text) > 3200 Then
                If Val(TextＮ補１階.Text) = 1 Then
                    mh.NchiHosei(1) = Fix(Val(Text階高１階.Text) * 100 / 2700) / 100
                    TextＮ補１階.Text = Format(Val(mh.NchiHosei(1)), ml.kfa)
                End If
            End If
            ' The second-storey pair follows the same rule, and the result goes to element 2.
            If Val(Text階高２階.Text) > 3200 Then
                If Val(TextＮ補２階.Text) = 1 Then
                    mh.NchiHosei(2) = Fix(Val(Text階高２階.Text) * 100 / 2700) / 100
                    TextＮ補２階.Text = Format(Val(mh.NchiHosei(2)), ml.kfa)
                End If
            End If
            ' iil is set whether or not any height qualified. A house first saved with low heights
            ' therefore never gets the automatic correction in this method, even if the heights
            ' are raised later.
            iil = 1
        End If

        ' The parentheses make the grade test a single condition. The block runs only for
        ' calculation method 11 with grade 2 or grade 3 selected. A grade-1 or method-11 house
        ' without a higher grade falls to the method 12 test instead.
        If mh.KeisanHoho = 11 And (Radio耐震等級２.Checked = True Or Radio耐震等級３.Checked = True) Then
            ' For a single storey, only the first-storey label matters, and its slice is compared
            ' with the R層 box.
            If mh.Kaidate = 0 Then
                If Label性能表示元重量１階.Text = "" Then
                    NN1 = ""
                Else
                    ' Takes the two characters from position 2 and compares them as text, not as
                    ' numbers. "28" and "28.0" therefore count as different and raise the warning.
                    NN1 = Mid(Label性能表示元重量１階.Text, 2, 2)
                End If
                ' An empty label makes NN1 an empty string. The warning then appears unless the R層
                ' box is empty too. Example: a label "A28" gives "28", which matches a box holding
                ' "28".
                If NN1 <> Text必要壁量係数性能R層.Text Then
                    MessageBox.Show(ml.pbj, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            ElseIf mh.Kaidate = 1 Then
                If Label性能表示元重量１階.Text = "" Then
                    NN1 = ""
                Else
                    NN1 = Mid(Label性能表示元重量１階.Text, 2, 2)
                End If
                If Label性能表示元重量２階.Text = "" Then
                    NN2 = ""
                Else
                    NN2 = Mid(Label性能表示元重量２階.Text, 2, 2)
                End If
                ' In the two-storey case the first-storey label is checked against the 2層 box and
                ' the second-storey label against the R層 box.
                If NN1 <> Text必要壁量係数性能2層.Text Or NN2 <> Text必要壁量係数性能R層.Text Then
                    MessageBox.Show(ml.pbj, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            End If

            ' The two radios are tested in the same order as in the branch condition, so grade 2
            ' takes precedence if both were checked.
            If Radio耐震等級２.Checked = True Then
                syoA = 1.25
            ElseIf Radio耐震等級３.Checked = True Then
                syoA = 1.5
            End If

            '一階
            If Label性能表示元重量１階.Text = "" Then

            ElseIf Label性能表示元重量１階.Text <> "" Then
                ' Mid starting at position 2 skips the label's first character. A label of only
                ' one character gives an empty string, and Val of that is 0, so syoB becomes
                ' Fix(0.9), which is 0.
                HEIGH = Mid(Label性能表示元重量１階.Text, 2, 2)
                ' Fix(x + 0.9) rounds up unless the fraction is 0.1 or less. Example with grade 2:
                ' base 29 gives 36.25 + 0.9 = 37.15, so 37. Base 28 gives 35.0 + 0.9, so 35.
                syoB = Fix(Val(HEIGH) * syoA + 0.9)
                ' Unlike the NN1 test, this compares numbers. A label reading "37.0" therefore
                ' matches an expected 37.
                If Val(Label性能屋根壁量１階.Text) <> syoB Then
                    MessageBox.Show(ml.pbl, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    ' A first-storey mismatch jumps past the second-storey check, so at most one
                    ' pbl warning is shown.
                    GoTo pipi4
                End If
            End If
            ' A single storey ends the grade checks here. Any nonzero Kaidate goes on to the
            ' second-storey check.
            If mh.Kaidate = 0 Then
                '正常終了
            Else
                If Label性能表示元重量２階.Text = "" Then
                    '二階
                ElseIf Label性能表示元重量２階.Text <> "" Then
                    ' The second-storey label is turned into an expected amount in the same way
                    ' and compared with the second-storey wall label. A mismatch shows pbl but has
                    ' no jump, because the next code is pipi4 anyway.
                    HEIGH = Mid(Label性能表示元重量２階.Text, 2, 2)
                    syoB = Fix(Val(HEIGH) * syoA + 0.9)
                    If Val(Label性能屋根壁量２階.Text) <> syoB Then
                        MessageBox.Show(ml.pbl, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End If
        ElseIf mh.KeisanHoho = 12 Then
            ' For method 12, only weight selection 1 is checked. Selections 2 and 3 show no pbm
            ' warning.
            If mh.建物重量選択3Chk = 1 Then
                If mh.Kaidate = 0 Then
                    ' pbm means a column-load wall amount was entered while the matching weight
                    ' label is still empty.
                    If Label一般元重量１階.Text = "" And Val(Text柱負担１階壁量.Text) > 0 Then
                        MessageBox.Show(ml.pbm, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                ElseIf mh.Kaidate = 1 Then
                    ' And binds tighter than Or, so this reads (storey 1 empty and wall > 0) or
                    ' (storey 2 empty and wall > 0).
                    If Label一般元重量１階.Text = "" And Val(Text柱負担１階壁量.Text) > 0 Or _
                        Label一般元重量２階.Text = "" And Val(Text柱負担２階壁量.Text) > 0 Then
                        MessageBox.Show(ml.pbm, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End If
        End If
pipi4:
        ' Every slenderness and height warning in this block applies only to the timber-frame
        ' method. Any other method goes straight to pipi5.
        If Radio軸組工法.Checked = True Then
            If mh.KeisanHoho = 11 Then
                '２２／１２／５追加
                If Val(Label小計重量R層.Text) > 0 Then
                    ' The subtotal check runs only when the R-storey subtotal label holds a
                    ' positive number. An empty or zero label skips it.
                    CheckSyokeiJuryoLabels()
                End If
                If Val(Label詳細柱負担Ｒ階屋根重量.Text) > 0 Then
                    ' The detailed column-load check is likewise skipped when the R-storey roof
                    ' weight label is empty or zero.
                    CheckSyosaiHasiraHutanJuryo()
                End If
                ' This check runs on every method 11 pass through the timber-frame branch, with no
                ' guard.
                CheckHasiraHutanMensekiLabels()

                ' Both heights zero means nothing was entered, so the slenderness warning is
                ' skipped.
                If Val(Text詳細柱負担１階横架.Text) = 0 And Val(Text詳細柱負担２階横架.Text) = 0 Then
                    GoTo pipi5
                End If
                ' Reached only when at least one height is nonzero. pbn appears when both storeys'
                ' slenderness labels read 0. A nonzero value in either label suppresses it.
                If Val(Label詳細柱負担１階有効細.Text) = 0 And Val(Label詳細柱負担２階有効細.Text) = 0 Then
                    MessageBox.Show(ml.pbn, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            ElseIf mh.KeisanHoho = 12 Then
                If mh.建物重量選択3Chk = 1 Then
                    ' Weight selection 1 uses the column-load storey heights as its "nothing
                    ' entered" test, in place of the detailed horizontal-member heights used by
                    ' method 11.
                    If Val(Text柱負担１階階高.Text) = 0 And Val(Text柱負担２階階高.Text) = 0 Then
                        GoTo pipi5
                    End If
                    If Val(Label柱負担１階有効細.Text) = 0 And Val(Label柱負担２階有効細.Text) = 0 Then
                        MessageBox.Show(ml.pbn, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                ElseIf mh.建物重量選択3Chk = 2 Then
                    If mh.Kaidate = 0 Then
                        ' In the quick-table selection (2), a storey height over 3200 raises nif.
                        ' Unlike the iil correction, this happens on every call.
                        If Val(Text階高平家.Text) > 3200 Then
                            MessageBox.Show(ml.nif, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End If
                    ElseIf mh.Kaidate = 1 Then
                        ' For two storeys, either storey over 3200 is enough to raise nif once.
                        If Val(Text階高１階.Text) > 3200 Or Val(Text階高２階.Text) > 3200 Then
                            MessageBox.Show(ml.nif, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End If
                    End If
                    ' The parentheses make the diameter test a single term. pbn appears only if
                    ' some column diameter was entered and both quick-table slenderness labels are
                    ' 0.
                    If (Val(Text早見２階柱小径.Text) > 0 Or Val(Text早見１階柱小径.Text) > 0) And Val(Label早見１階有効細.Text) = 0 And Val(Label早見２階有効細.Text) = 0 Then
                        MessageBox.Show(ml.pbn, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                ElseIf mh.建物重量選択3Chk = 3 Then
                    '何もしない
                End If
            End If
        End If
pipi5:
        ' These floor-area checks apply only to a two-storey house with a positive first-storey
        ' seismic amount. In all other cases control falls straight to pipi6.
        If mh.Kaidate = 1 And Val(Label地震１階.Text) > 0 Then
            If mh.KeisanHoho = 11 Then
                ' A required-wall coefficient of 0 or less for layer 2 is a warning only when a
                ' roof weight is present. Example: coefficient 0 with roof weight 120 shows pbo,
                ' while coefficient 0 with roof weight 0 shows nothing.
                If Val(Label必要壁量係数2層2.Text) <= 0 Then
                    If Val(Label屋根重量2層.Text) > 0 Then
                        MessageBox.Show(ml.pbo, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                    GoTo pipi6
                End If
            ElseIf mh.KeisanHoho = 12 Then
                If mh.建物重量選択3Chk = 1 Then
                    If Val(Label柱負担１階壁量2.Text) <= 0 Then
                        ' pbp appears only when the floor-area ratio label reads below 1. Example:
                        ' 0.85 warns and 1.00 does not.
                        If Val(Label柱負担床面積比.Text) < 1 Then
                            MessageBox.Show(ml.pbp, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End If
                        GoTo pipi6
                    End If
                ElseIf mh.建物重量選択3Chk = 2 Then
                    ' The Af2/Af1 ratio is checked only while that quick-table element label is
                    ' empty. Example: Af2 40 and Af1 50 give 0.8, which raises pbq.
                    If Label早見表要素12.Text = "" Then
                        ' If Af1 is 0, the division gives Infinity or NaN instead of an error.
                        ' Neither is < 1, so no warning is shown.
                        If Val(Text内訳Af2.Text) / Val(Text内訳Af1.Text) < 1 Then
                            MessageBox.Show(ml.pbq, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End If
                    End If
                ElseIf mh.建物重量選択3Chk = 3 Then
                    '何もしない
                End If
            End If
        End If

pipi6:
        ' All three zero means no baseline has been stored yet, so the current heights become the
        ' baseline. The baseline is not updated after a warning, so the pbr warning repeats on
        ' every call until the heights match it again.
        If mh.Def階高(0) = 0 And mh.Def階高(1) = 0 And mh.Def階高(2) = 0 Then
            ' If all three boxes read 0, the baseline stays at zero. The next call then takes this
            ' branch again and stores whatever heights are present at that point.
            mh.Def階高(0) = Val(Text階高平家.Text)
            mh.Def階高(1) = Val(Text階高１階.Text)
            mh.Def階高(2) = Val(Text階高２階.Text)
        Else
            If mh.Kaidate = 0 Then
                ' A single storey compares only element 0. Unchanged height or a zero seismic
                ' amount both skip to pipi8 without a warning.
                If mh.Def階高(0) <> Val(Text階高平家.Text) And Val(Label地震１階.Text) > 0 Then
                    MessageBox.Show(ml.pbr, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Else
                    GoTo pipi8
                End If

            ElseIf mh.Kaidate = 1 Then
                ' For two storeys, only elements 1 and 2 are compared. A change in the
                ' single-storey box is ignored here. Either storey differing from its baseline is
                ' enough to warn.
                If (mh.Def階高(1) <> Val(Text階高１階.Text) Or mh.Def階高(2) <> Val(Text階高２階.Text)) And Val(Label地震１階.Text) > 0 Then
                    MessageBox.Show(ml.pbr, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Else
                    GoTo pipi8
                End If
            Else
                ' Any other storey count, such as 2, skips the height comparison entirely.
                GoTo pipi8
            End If
            ' Reached only after pbr was shown; every other branch has already jumped to pipi8.
            If mh.KeisanHoho = 12 And mh.建物重量選択3Chk = 2 And Val(Label地震１階.Text) > 0 Then
                ' pbs is an extra warning for the quick-table weight selection. It appears right
                ' after pbr, under the same positive seismic condition.
                MessageBox.Show(ml.pbs, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        End If
pipi8:
        ' This is called before the zero-grid check, so it also runs on calls that return early.
        ' It also runs before the seismic labels are copied into JisinRyoku further down.
        UpdateJisinLabelsFromHayamiHyo()

        ' Val gives 0 for empty or non-numeric text too. The old grid is put back into the box and
        ' the method returns before any setting below is saved or redrawn.
        If Val(Text単位グリッド.Text) = 0 Then
            ' This message uses the Question icon and the ml.kfm caption, unlike the other
            ' warnings in the method, which use the Exclamation icon and ml.ª.
            MessageBox.Show(ml.oho, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Question)
            ' Putting the stored grid back into the box means a later call reads a valid grid
            ' again instead of returning at the same point.
            Text単位グリッド.Text = mh.GRID
            Exit Sub
        Else
            ' The grid is truncated to one decimal. Example: 12.34 gives 123.4, Fix 123, so 12.3.
            mh.GRID = Fix(Val(Text単位グリッド.Text) * 10) / 10
        End If

        'ファイル略称、補正未チェック
        mh.GaiyoSetteiCHK = False
        ' The second address line and second firm name go to indices 10 and 11, after the
        ' submission date at 9, rather than next to their first lines at 2 and 3. Any code reading
        ' Komoku depends on these fixed indices.
        mh.Komoku(0) = Text工事名称.Text
        mh.Komoku(1) = Text設計郵便.Text
        mh.Komoku(2) = Text設計住所１.Text
        mh.Komoku(3) = Text設計事名１.Text
        mh.Komoku(4) = Text設計氏名.Text
        mh.Komoku(5) = Text設計電話.Text
        mh.Komoku(6) = Text設計事登録.Text
        mh.Komoku(7) = Text設計資格.Text
        mh.Komoku(8) = Text工事場所.Text
        mh.Komoku(9) = Text提出年月日.Text
        mh.Komoku(10) = Text設計住所２.Text
        mh.Komoku(11) = Text設計事名２.Text
        ' The window title is ml.nps followed by either the project name just stored or the file
        ' name, depending on FormNameChk.
        If mh.FormNameChk = False Then
            Me.Text = ml.nps & mh.Komoku(0)
        Else
            Me.Text = ml.nps & mh.FileName
        End If


        '地震力、風圧力、の一部
        mh.JisinRyoku(1) = Val(Label地震１階.Text)
        ' Only elements 1 to 3 are written, one per storey. Element 0 is left as it was.
        mh.JisinRyoku(2) = Val(Label地震２階.Text)
        mh.JisinRyoku(3) = Val(Label地震３階.Text)
        ' TaiHuKabeRyo is set again at 385–392, so this assignment lasts only until then.
        mh.HuatuRyoku = Val(List風圧.SelectedItem.ToString)
        mh.TaiHuKabeRyo = Val(List風圧.SelectedItem.ToString)

        'タブメニュー　ＷtoＭ


        mh.YaneSyurui = mh.WYaneSyurui
        ' Roof type, ground, seismic and grade values are edited in W-prefixed working fields and
        ' become effective only when this method copies them over.
        mh.Seino_YaneSyurui = mh.WYaneSyurui

        ' Kaidate is replaced by the working value only here. All checks above this line use the
        ' storey count from the previous call, and everything below uses the new one. Moving this
        ' line changes which storey checks run.
        mh.Kaidate = mh.WKaidate


        mh.JibanSyurui = mh.WJibanSyurui
        ' The ground type and its multiplier are committed together from their working copies.
        mh.JibanBairitu = mh.WJibanBairitu


        ' These two committed values drive the enable states and the box texts set just below.
        mh.JisinTiikiKeisu = mh.WJisinTiikiKeisu
        mh.TaisinSeinoBaratuki = mh.WTaisinSeinoBaratuki

        '項目非表示にする、地域係数、ばらつき係数
        If mh.JisinTiikiKeisu = 1 Then
            mh.JisinTiikiChk = 0
            If mh.DefJisinTiikiChk = 1 Then
                Text地震地域係数.Enabled = True
                GroupBox9.ForeColor = Drawing.Color.Black
            Else
                Text地震地域係数.Enabled = False
                GroupBox9.ForeColor = Drawing.Color.Gray
            End If
        Else
            mh.JisinTiikiChk = 1
            Text地震地域係数.Enabled = True
            GroupBox9.ForeColor = Drawing.Color.Black
        End If
        ' The scatter coefficient follows the same rule: 1 is the default, and its box is enabled
        ' only when DefTaisinBaratukiChk is 1.
        If mh.TaisinSeinoBaratuki = 1 Then
            mh.TaisinBaratukiChk = 0
            If mh.DefTaisinBaratukiChk = 1 Then
                Textばらつき.Enabled = True
                GroupBox10.ForeColor = Drawing.Color.Black
            Else
                Textばらつき.Enabled = False
                GroupBox10.ForeColor = Drawing.Color.Gray
            End If
        Else
            mh.TaisinBaratukiChk = 1
            Textばらつき.Enabled = True
            GroupBox10.ForeColor = Drawing.Color.Black
        End If


        ' The committed values are written back through ml.kfa after the enable states are set. A
        ' disabled box therefore still shows the value in use.
        Text地震地域係数.Text = Format(mh.JisinTiikiKeisu, ml.kfa)
        Textばらつき.Text = Format(mh.TaisinSeinoBaratuki, ml.kfa)

        mh.Koya3kaiChk = Check小屋裏利用.Checked
        '隅角部の寸法、留付寸法、筋かい形状
        mh.KakuSunpo(0, 0) = Val(Text100.Text)
        mh.KakuSunpo(0, 1) = Val(Text101.Text)
        mh.KakuSunpo(0, 2) = Val(Text102.Text)
        mh.KakuSunpo(0, 3) = Val(Text103.Text)
        mh.KakuSunpo(1, 0) = Val(Text200.Text)
        mh.KakuSunpo(1, 1) = Val(Text201.Text)
        mh.KakuSunpo(1, 2) = Val(Text202.Text)
        mh.KakuSunpo(1, 3) = Val(Text203.Text)
        mh.KakuSunpo(2, 0) = Val(Text300.Text)
        mh.KakuSunpo(2, 1) = Val(Text301.Text)
        mh.KakuSunpo(2, 2) = Val(Text302.Text)
        mh.KakuSunpo(2, 3) = Val(Text303.Text)
        ' The bracing face values use indices 1 to 3, and index 0 is not written.
        mh.MitukeMensekiX(1) = Val(Text筋かい面Ｘ１.Text)
        mh.MitukeMensekiX(2) = Val(Text筋かい面Ｘ２.Text)
        mh.MitukeMensekiX(3) = Val(Text筋かい面Ｘ３.Text)
        mh.MitukeMensekiY(1) = Val(Text筋かい面Ｙ１.Text)
        mh.MitukeMensekiY(2) = Val(Text筋かい面Ｙ２.Text)
        mh.MitukeMensekiY(3) = Val(Text筋かい面Ｙ３.Text)
        ' If neither radio is checked, MensekiCHK keeps its previous value. The same holds for
        ' KyoyoHensinRitu below.
        If Radio簡易計算.Checked Then
            mh.MensekiCHK = 0
        ElseIf Radio精算面積.Checked Then
            mh.MensekiCHK = 1
        End If
        If Radio偏心３０.Checked Then
            mh.KyoyoHensinRitu = 0.3
        ElseIf Radio偏心１５.Checked Then
            mh.KyoyoHensinRitu = 0.15
        End If

        ' Unlike the radio pairs above, this checkbox always sets Miman900Chk one way or the
        ' other.
        If Check９００未満算定.Checked Then
            mh.Miman900Chk = True
        Else
            mh.Miman900Chk = False
        End If

        '制震装置
        If Check制震使用.Checked = True Then
            ' Only the first damper amount decides whether dampers count. Example: amount 1 of 0
            ' with amount 2 of 1.5 leaves no damper and both multipliers at 0. When the box is
            ' unchecked, the name and multipliers keep their previous values.
            mh.DanperUMUchk = True
            mh.DanperName = Text制震金具名.Text
            If Val(Text制震壁量１.Text) = 0 Then
                mh.DanperUMUchk = False
                mh.DanperBairitu = 0
                mh.DanperBairitu1 = 0
            Else
                mh.DanperUMUchk = True
                mh.DanperBairitu = Val(Text制震壁量１.Text)
                mh.DanperBairitu1 = Val(Text制震壁量２.Text)
            End If

        Else
            mh.DanperUMUchk = False
        End If

        ' The grade is committed before the branch below, so the new grade decides which source
        ' fills TaiSinKabeRyo.
        mh.TaiSinTokyu = mh.WTaiSinTokyu

        ' Grade 1 takes the computed seismic amounts. Higher grades take the performance labels
        ' instead. Element 1 is not written here, and element 2 is 0 for a single storey.
        If mh.TaiSinTokyu = 1 Then

            For Nloop = 0 To 3
                If mh.Kaidate = 0 Then
                    mh.TaiSinKabeRyo(0) = mh.JisinRyoku(1)
                    mh.TaiSinKabeRyo(2) = 0
                ElseIf mh.Kaidate = 1 Then
                    mh.TaiSinKabeRyo(0) = mh.JisinRyoku(1)
                    mh.TaiSinKabeRyo(2) = mh.JisinRyoku(2)
                End If
            Next Nloop
        Else
            ' These are the same performance labels that were checked against the computed
            ' expected amounts near the top of the method.
            mh.TaiSinKabeRyo(0) = Val(Label性能屋根壁量１階.Text)
            mh.TaiSinKabeRyo(2) = Val(Label性能屋根壁量２階.Text)

        End If

        ' The wind grade and the standard-shortfall flag are committed from their working copies
        ' in the same way as the seismic values.
        mh.TaiHuTokyu = mh.WTaiHuTokyu
        mh.KijunHusoku = mh.WKijunHusoku
        ' An empty coefficient label falls back to the wind-list value, with both storey
        ' coefficients set to 0.
        If Label耐風壁量係数.Text = "" Then
            mh.TaiHuKabeRyo = mh.HuatuRyoku
            mh.TaiHuatuKeisu1 = 0
            mh.TaiHuatuKeisu2 = 0
        Else
            mh.TaiHuKabeRyo = Val(Label耐風壁量係数.Text)
            mh.TaiHuatuKeisu1 = Val(Label風圧力係数１階.Text)
            mh.TaiHuatuKeisu2 = Val(Label風圧力係数２階.Text)
        End If


        ' The checkbox is stored as 1 or 0, not as a Boolean.
        If Check性能耐震地盤種別.Checked = True Then
            mh.JibanSyubetuKeisuChk = 1
        Else
            mh.JibanSyubetuKeisuChk = 0
        End If

        '仕様の高さ関係
        If Val(Text階高平家.Text) > 100 Then
            mh.KaiTakasa(0) = Val(Text階高平家.Text)
        End If
        If Val(Text階高１階.Text) > 100 Then
            mh.KaiTakasa(1) = Val(Text階高１階.Text)
        End If
        If Val(Text階高２階.Text) > 100 Then
            mh.KaiTakasa(2) = Val(Text階高２階.Text)
        End If
        If Val(Text横架平家.Text) > 100 Then
            mh.UtinoriTakasa(0) = Val(Text横架平家.Text)
        End If
        If Val(Text横架１階.Text) > 100 Then
            mh.UtinoriTakasa(1) = Val(Text横架１階.Text)
        End If
        If Val(Text横架２階.Text) > 100 Then
            mh.UtinoriTakasa(2) = Val(Text横架２階.Text)
        End If
        If Val(Text天井平家.Text) > 100 Then
            mh.JUNTAITakasa(0) = Val(Text天井平家.Text)
        End If
        If Val(Text天井１階.Text) > 100 Then
            mh.JUNTAITakasa(1) = Val(Text天井１階.Text)
        End If
        If Val(Text天井２階.Text) > 100 Then
            mh.JUNTAITakasa(2) = Val(Text天井２階.Text)
        End If
        If Val(Text掃出高.Text) > 100 Then
            mh.JUNTAITakasa(3) = Val(Text掃出高.Text)
        End If
        If Val(Text腰窓大.Text) > 100 Then
            mh.JUNTAITakasa(4) = Val(Text腰窓大.Text)
        End If
        If Val(Text腰窓中.Text) > 100 Then
            mh.JUNTAITakasa(5) = Val(Text腰窓中.Text)
        End If
        If Val(Text小窓高.Text) > 100 Then
            mh.JUNTAITakasa(6) = Val(Text小窓高.Text)
        End If

        ' Column 0 holds the material name as text and column 1 holds the multiplier, which is why
        ' reads below go through Val.
        mh.MenZaiSeino(0, 0) = Text準１材質.Text
        mh.MenZaiSeino(0, 1) = Val(Text準１倍率.Text)
        mh.MenZaiSeino(1, 0) = Text準２材質.Text
        mh.MenZaiSeino(1, 1) = Val(Text準２倍率.Text)
        mh.MenZaiSeino(2, 0) = Text準３材質.Text
        mh.MenZaiSeino(2, 1) = Val(Text準３倍率.Text)
        mh.MenZaiSeino(3, 0) = Text準４材質.Text
        mh.MenZaiSeino(3, 1) = Val(Text準４倍率.Text)
        mh.MenZaiSeino(4, 0) = Text準５材質.Text
        mh.MenZaiSeino(4, 1) = Val(Text準５倍率.Text)

        ' Example: multiplier 2.5 enables the radio, while an empty or zero multiplier disables
        ' it. An empty name disables it again below.
        If Val(mh.MenZaiSeino(0, 1)) > 0 Then
            RadioButton準壁1.Enabled = True
        Else
            RadioButton準壁1.Enabled = False
        End If

        If Val(mh.MenZaiSeino(1, 1)) > 0 Then
            RadioButton準壁2.Enabled = True
        Else
            RadioButton準壁2.Enabled = False
        End If

        If Val(mh.MenZaiSeino(2, 1)) > 0 Then
            RadioButton準壁3.Enabled = True
        Else
            RadioButton準壁3.Enabled = False
        End If

        If Val(mh.MenZaiSeino(3, 1)) > 0 Then
            RadioButton準壁4.Enabled = True
        Else
            RadioButton準壁4.Enabled = False
        End If
        If Val(mh.MenZaiSeino(4, 1)) > 0 Then
            RadioButton準壁5.Enabled = True
        Else
            RadioButton準壁5.Enabled = False
        End If


        ' Walls 6 and 7 combine two of the walls above. The code's tens digit is wall 1 or 2 and
        ' its units digit is wall 3, 4 or 5, so 13 means walls 1 and 3. The multiplier is the sum,
        ' e.g. 2.0 + 1.5 = 3.5, and it is 0 with the radio disabled if either part is 0. If no
        ' first-part radio is checked, the row and the radio keep their previous state.
        If Radio準６１.Checked = True Then
            If Radio準６３.Checked = True Then
                mh.MenZaiSeino(5, 0) = 13
                If Val(mh.MenZaiSeino(0, 1)) > 0 And Val(mh.MenZaiSeino(2, 1)) > 0 Then
                    RadioButton準壁6.Enabled = True
                    mh.MenZaiSeino(5, 1) = Val(mh.MenZaiSeino(0, 1)) + Val(mh.MenZaiSeino(2, 1))
                Else
                    RadioButton準壁6.Enabled = False
                    mh.MenZaiSeino(5, 1) = 0
                End If

            ElseIf Radio準６４.Checked = True Then
                mh.MenZaiSeino(5, 0) = 14
                If Val(mh.MenZaiSeino(0, 1)) > 0 And Val(mh.MenZaiSeino(3, 1)) > 0 Then
                    RadioButton準壁6.Enabled = True
                    mh.MenZaiSeino(5, 1) = Val(mh.MenZaiSeino(0, 1)) + Val(mh.MenZaiSeino(3, 1))
                Else
                    RadioButton準壁6.Enabled = False
                    mh.MenZaiSeino(5, 1) = 0
                End If

            ElseIf Radio準６５.Checked = True Then
                mh.MenZaiSeino(5, 0) = 15
                If Val(mh.MenZaiSeino(0, 1)) > 0 And Val(mh.MenZaiSeino(4, 1)) > 0 Then
                    RadioButton準壁6.Enabled = True
                    mh.MenZaiSeino(5, 1) = Val(mh.MenZaiSeino(0, 1)) + Val(mh.MenZaiSeino(4, 1))
                Else
                    RadioButton準壁6.Enabled = False
                    mh.MenZaiSeino(5, 1) = 0
                End If

            End If

        ElseIf Radio準６２.Checked = True Then
            If Radio準６３.Checked = True Then
                mh.MenZaiSeino(5, 0) = 23
                mh.MenZaiSeino(5, 1) = Val(mh.MenZaiSeino(1, 1)) + Val(mh.MenZaiSeino(2, 1))
                If Val(mh.MenZaiSeino(1, 1)) > 0 And Val(mh.MenZaiSeino(2, 1)) > 0 Then
                    RadioButton準壁6.Enabled = True
                    mh.MenZaiSeino(5, 1) = Val(mh.MenZaiSeino(1, 1)) + Val(mh.MenZaiSeino(2, 1))
                Else
                    RadioButton準壁6.Enabled = False
                    mh.MenZaiSeino(5, 1) = 0
                End If

            ElseIf Radio準６４.Checked = True Then
                mh.MenZaiSeino(5, 0) = 24
                If Val(mh.MenZaiSeino(1, 1)) > 0 And Val(mh.MenZaiSeino(3, 1)) > 0 Then
                    RadioButton準壁6.Enabled = True
                    mh.MenZaiSeino(5, 1) = Val(mh.MenZaiSeino(1, 1)) + Val(mh.MenZaiSeino(3, 1))
                Else
                    RadioButton準壁6.Enabled = False
                    mh.MenZaiSeino(5, 1) = 0
                End If

            ElseIf Radio準６５.Checked = True Then
                mh.MenZaiSeino(5, 0) = 25
                If Val(mh.MenZaiSeino(1, 1)) > 0 And Val(mh.MenZaiSeino(4, 1)) > 0 Then
                    RadioButton準壁6.Enabled = True
                    mh.MenZaiSeino(5, 1) = Val(mh.MenZaiSeino(1, 1)) + Val(mh.MenZaiSeino(4, 1))
                Else
                    RadioButton準壁6.Enabled = False
                    mh.MenZaiSeino(5, 1) = 0
                End If

            End If

        End If

        ' Wall 7 is chosen by its own radio group. It follows the same code and sum rule as wall
        ' 6, so both can hold the same combination.
        If Radio準７１.Checked = True Then
            If Radio準７３.Checked = True Then
                mh.MenZaiSeino(6, 0) = 13
                If Val(mh.MenZaiSeino(0, 1)) > 0 And Val(mh.MenZaiSeino(2, 1)) > 0 Then
                    RadioButton準壁7.Enabled = True
                    mh.MenZaiSeino(6, 1) = Val(mh.MenZaiSeino(0, 1)) + Val(mh.MenZaiSeino(2, 1))
                Else
                    RadioButton準壁7.Enabled = False
                    mh.MenZaiSeino(6, 1) = 0
                End If

            ElseIf Radio準７４.Checked = True Then
                mh.MenZaiSeino(6, 0) = 14
                If Val(mh.MenZaiSeino(0, 1)) > 0 And Val(mh.MenZaiSeino(3, 1)) > 0 Then
                    RadioButton準壁7.Enabled = True
                    mh.MenZaiSeino(6, 1) = Val(mh.MenZaiSeino(0, 1)) + Val(mh.MenZaiSeino(3, 1))
                Else
                    RadioButton準壁7.Enabled = False
                    mh.MenZaiSeino(6, 1) = 0
                End If

            ElseIf Radio準７５.Checked = True Then
                mh.MenZaiSeino(6, 0) = 15
                If Val(mh.MenZaiSeino(0, 1)) > 0 And Val(mh.MenZaiSeino(4, 1)) > 0 Then
                    RadioButton準壁7.Enabled = True
                    mh.MenZaiSeino(6, 1) = Val(mh.MenZaiSeino(0, 1)) + Val(mh.MenZaiSeino(4, 1))
                Else
                    RadioButton準壁7.Enabled = False
                    mh.MenZaiSeino(6, 1) = 0
                End If

            End If

        ElseIf Radio準７２.Checked = True Then
            If Radio準７３.Checked = True Then
                mh.MenZaiSeino(6, 0) = 23
                If Val(mh.MenZaiSeino(1, 1)) > 0 And Val(mh.MenZaiSeino(2, 1)) > 0 Then
                    RadioButton準壁7.Enabled = True
                    mh.MenZaiSeino(6, 1) = Val(mh.MenZaiSeino(1, 1)) + Val(mh.MenZaiSeino(2, 1))
                Else
                    RadioButton準壁7.Enabled = False
                    mh.MenZaiSeino(6, 1) = 0
                End If

            ElseIf Radio準７４.Checked = True Then
                mh.MenZaiSeino(6, 0) = 24
                If Val(mh.MenZaiSeino(1, 1)) > 0 And Val(mh.MenZaiSeino(3, 1)) > 0 Then
                    RadioButton準壁7.Enabled = True
                    mh.MenZaiSeino(6, 1) = Val(mh.MenZaiSeino(1, 1)) + Val(mh.MenZaiSeino(3, 1))
                Else
                    RadioButton準壁7.Enabled = False
                    mh.MenZaiSeino(6, 1) = 0
                End If

            ElseIf Radio準７５.Checked = True Then
                mh.MenZaiSeino(6, 0) = 25
                If Val(mh.MenZaiSeino(1, 1)) > 0 And Val(mh.MenZaiSeino(4, 1)) > 0 Then
                    RadioButton準壁7.Enabled = True
                    mh.MenZaiSeino(6, 1) = Val(mh.MenZaiSeino(1, 1)) + Val(mh.MenZaiSeino(4, 1))
                Else
                    RadioButton準壁7.Enabled = False
                    mh.MenZaiSeino(6, 1) = 0
                End If

            End If
        End If

        ' An empty name clears both tooltips and disables the radio even when its multiplier is
        ' positive.
        If mh.MenZaiSeino(0, 0) = "" Then
            ToolTip1.SetToolTip(RadioButton準壁1, "")
            ToolTip2.SetToolTip(RadioButton準壁1, "")
            RadioButton準壁1.Enabled = False
        Else
            ToolTip1.SetToolTip(RadioButton準壁1, mh.MenZaiSeino(0, 0))
            ToolTip2.SetToolTip(RadioButton準壁1, mh.MenZaiSeino(0, 0))
        End If
        If mh.MenZaiSeino(1, 0) = "" Then
            ToolTip1.SetToolTip(RadioButton準壁2, "")
            ToolTip2.SetToolTip(RadioButton準壁2, "")
            RadioButton準壁2.Enabled = False
        Else
            ToolTip1.SetToolTip(RadioButton準壁2, mh.MenZaiSeino(1, 0))
            ToolTip2.SetToolTip(RadioButton準壁2, mh.MenZaiSeino(1, 0))
        End If
        If mh.MenZaiSeino(2, 0) = "" Then
            ToolTip1.SetToolTip(RadioButton準壁3, "")
            ToolTip2.SetToolTip(RadioButton準壁3, "")
            RadioButton準壁3.Enabled = False
        Else
            ToolTip1.SetToolTip(RadioButton準壁3, mh.MenZaiSeino(2, 0))
            ToolTip2.SetToolTip(RadioButton準壁3, mh.MenZaiSeino(2, 0))
        End If
        If mh.MenZaiSeino(3, 0) = "" Then
            ToolTip1.SetToolTip(RadioButton準壁4, "")
            ToolTip2.SetToolTip(RadioButton準壁4, "")
            RadioButton準壁4.Enabled = False
        Else
            ToolTip1.SetToolTip(RadioButton準壁4, mh.MenZaiSeino(3, 0))
            ToolTip2.SetToolTip(RadioButton準壁4, mh.MenZaiSeino(3, 0))
        End If
        If mh.MenZaiSeino(4, 0) = "" Then
            ToolTip1.SetToolTip(RadioButton準壁5, "")
            ToolTip2.SetToolTip(RadioButton準壁5, "")
            RadioButton準壁5.Enabled = False
        Else
            ToolTip1.SetToolTip(RadioButton準壁5, mh.MenZaiSeino(4, 0))
            ToolTip2.SetToolTip(RadioButton準壁5, mh.MenZaiSeino(4, 0))
        End If
        ' The tooltip is chosen by matching the combination code. If nothing matches, the previous
        ' tooltip stays.
        If mh.MenZaiSeino(5, 0) = ml.з Then
            ToolTip1.SetToolTip(RadioButton準壁6, ml.kju)
            ToolTip2.SetToolTip(RadioButton準壁6, ml.kju)
        ElseIf mh.MenZaiSeino(5, 0) = ml.и Then
            ToolTip1.SetToolTip(RadioButton準壁6, ml.kjv)
            ToolTip2.SetToolTip(RadioButton準壁6, ml.kjv)
        ElseIf mh.MenZaiSeino(5, 0) = ml.й Then
            ToolTip1.SetToolTip(RadioButton準壁6, ml.kjw)
            ToolTip2.SetToolTip(RadioButton準壁6, ml.kjw)
        ElseIf mh.MenZaiSeino(5, 0) = ml.Ќ Then
            ToolTip1.SetToolTip(RadioButton準壁6, ml.kjx)
            ToolTip2.SetToolTip(RadioButton準壁6, ml.kjx)
        ElseIf mh.MenZaiSeino(5, 0) = ml.Њ Then
            ToolTip1.SetToolTip(RadioButton準壁6, ml.kjy)
            ToolTip2.SetToolTip(RadioButton準壁6, ml.kjy)
        ElseIf mh.MenZaiSeino(5, 0) = ml.Ј Then
            ToolTip1.SetToolTip(RadioButton準壁6, ml.kjz)
            ToolTip2.SetToolTip(RadioButton準壁6, ml.kjz)
        End If
        If mh.MenZaiSeino(6, 0) = ml.з Then
            ToolTip1.SetToolTip(RadioButton準壁7, ml.kju)
            ToolTip2.SetToolTip(RadioButton準壁7, ml.kju)
        ElseIf mh.MenZaiSeino(6, 0) = ml.и Then
            ToolTip1.SetToolTip(RadioButton準壁7, ml.kjv)
            ToolTip2.SetToolTip(RadioButton準壁7, ml.kjv)
        ElseIf mh.MenZaiSeino(6, 0) = ml.й Then
            ToolTip1.SetToolTip(RadioButton準壁7, ml.kjw)
            ToolTip2.SetToolTip(RadioButton準壁7, ml.kjw)
        ElseIf mh.MenZaiSeino(6, 0) = ml.Ќ Then
            ToolTip1.SetToolTip(RadioButton準壁7, ml.kjx)
            ToolTip2.SetToolTip(RadioButton準壁7, ml.kjx)
        ElseIf mh.MenZaiSeino(6, 0) = ml.Њ Then
            ToolTip1.SetToolTip(RadioButton準壁7, ml.kjy)
            ToolTip2.SetToolTip(RadioButton準壁7, ml.kjy)
        ElseIf mh.MenZaiSeino(6, 0) = ml.Ј Then
            ToolTip1.SetToolTip(RadioButton準壁7, ml.kjz)
            ToolTip2.SetToolTip(RadioButton準壁7, ml.kjz)
        End If

        ' The first loop only checks whether any record of type 41 exists. If none does, the
        ' recalculation loop is skipped.
        If mh.LineCount <> 0 Then
            For Nloop2 = 0 To mh.LineCount
                If mh.CadData(Nloop2, 0) = 41 Then
                    GoTo pipi9
                End If
            Next Nloop2
            GoTo pipi10
pipi9:
            For Nloop = 0 To mh.LineCount
                If mh.CadData(Nloop, 0) = 41 Then
                    '耐力壁線再計算
                    mh.Kaiko = mh.CadData(Nloop, 9) '階層タイプ
                    ' Kaiko, MenZai and MMM must be set before JUNKabeBairituKeisan2 runs, because
                    ' its result in KabeBairitu is written back to column 5 of this record.
                    mh.MenZai = mh.CadData(Nloop, 10) '面材タイプ
                    mh.MMM = mh.CadData(Nloop, 8) '工法タイプ
                    mh.JUNKabeBairituKeisan2()    '上の条件により耐力壁線毎の壁倍率、幅等を計算。
                    ' Column 5 of each type-41 record is overwritten on every call. The stored
                    ' multipliers therefore always follow the current material settings.
                    mh.CadData(Nloop, 5) = mh.KabeBairitu
                End If
            Next Nloop
        End If
pipi10:
        ' The wall-setting flag is cleared after the recalculation, even when no type-41 record
        ' existed.
        mh.JUNKabeSetteiCHK = False



        ' Selections 1 to 3 each read their own area-coefficient box, and 4 stores 0. If no radio
        ' is checked, both fields keep their previous values.
        If Radio太陽光Ｐ軽い建物.Checked = True Then
            mh.TaiyoPsentakuNo = 1
            mh.TaiyoPmenseki = Val(Text太陽Ｐ面積係数1.Text)
        ElseIf Radio太陽光Ｐ重い建物.Checked = True Then
            mh.TaiyoPsentakuNo = 2
            mh.TaiyoPmenseki = Val(Text太陽Ｐ面積係数2.Text)
        ElseIf Radio太陽光Ｐ非常に重い建物.Checked = True Then
            mh.TaiyoPsentakuNo = 3
            mh.TaiyoPmenseki = Val(Text太陽Ｐ面積係数3.Text)
        ElseIf Radio太陽光Ｐ無視.Checked = True Then
            mh.TaiyoPsentakuNo = 4
            mh.TaiyoPmenseki = 0
        End If

        '特殊床入力
        mh.TokuYukaSiyo(0, 0) = Text床倍率仕様1.Text
        mh.TokuYukaSiyo(1, 0) = Text床倍率仕様2.Text
        mh.TokuYukaSiyo(2, 0) = Text床倍率仕様3.Text
        mh.TokuYukaSiyo(3, 0) = Text床倍率仕様4.Text
        mh.TokuYukaSiyo(4, 0) = Text床倍率仕様5.Text
        If Val(Text床倍率1.Text) > 0 Then
            ' Truncates to two decimals. The + 0.01 absorbs binary error: 1.15*100 may come out as
            ' 114.99999, and adding 0.01 makes it 115.00999, so Fix gives 115 and the result is
            ' 1.15. Zero or negative values are stored as 0 and the box is cleared.
            mh.TokuYukaSiyo(0, 1) = Fix(Val(Text床倍率1.Text) * 100 + 0.01) / 100
        Else
            mh.TokuYukaSiyo(0, 1) = 0
        End If
        If Val(Text床倍率2.Text) > 0 Then
            mh.TokuYukaSiyo(1, 1) = Fix(Val(Text床倍率2.Text) * 100 + 0.01) / 100
        Else
            mh.TokuYukaSiyo(1, 1) = 0
        End If
        If Val(Text床倍率3.Text) > 0 Then
            mh.TokuYukaSiyo(2, 1) = Fix(Val(Text床倍率3.Text) * 100 + 0.01) / 100
        Else
            mh.TokuYukaSiyo(2, 1) = 0
        End If
        If Val(Text床倍率4.Text) > 0 Then
            mh.TokuYukaSiyo(3, 1) = Fix(Val(Text床倍率4.Text) * 100 + 0.01) / 100
        Else
            mh.TokuYukaSiyo(3, 1) = 0
        End If
        If Val(Text床倍率5.Text) > 0 Then
            mh.TokuYukaSiyo(4, 1) = Fix(Val(Text床倍率5.Text) * 100 + 0.01) / 100
        Else
            mh.TokuYukaSiyo(4, 1) = 0
        End If
        ' The box is rewritten from the stored value, so it shows the truncated multiplier through
        ' ml.kfa. A zero or negative entry leaves the box empty.
        If Val(mh.TokuYukaSiyo(0, 1)) > 0 Then
            Text床倍率1.Text = Format(Val(mh.TokuYukaSiyo(0, 1)), ml.kfa)
        Else
            Text床倍率1.Text = ""
        End If
        If Val(mh.TokuYukaSiyo(1, 1)) > 0 Then
            Text床倍率2.Text = Format(Val(mh.TokuYukaSiyo(1, 1)), ml.kfa)
        Else
            Text床倍率2.Text = ""
        End If
        If Val(mh.TokuYukaSiyo(2, 1)) > 0 Then
            Text床倍率3.Text = Format(Val(mh.TokuYukaSiyo(2, 1)), ml.kfa)
        Else
            Text床倍率3.Text = ""
        End If
        If Val(mh.TokuYukaSiyo(3, 1)) > 0 Then
            Text床倍率4.Text = Format(Val(mh.TokuYukaSiyo(3, 1)), ml.kfa)
        Else
            Text床倍率4.Text = ""
        End If
        If Val(mh.TokuYukaSiyo(4, 1)) > 0 Then
            Text床倍率5.Text = Format(Val(mh.TokuYukaSiyo(4, 1)), ml.kfa)
        Else
            Text床倍率5.Text = ""
        End If
        '特殊床使用箇所の消去
        Dim BAITEXT As Integer
        ' BAITEXT records whether any floor record was reset, so that one warning can cover all of
        ' them.
        BAITEXT = 0
        ' Type-13 records with column 10 of 22 or more point to special floor spec number (column
        ' 10 − 22), so 22 maps to row 0 and 26 to row 4. A spec with no name or a zero multiplier
        ' resets the record to 21 with multiplier 0. The pbk warning is shown once, however many
        ' records were reset.
        For Nloop = 1 To mh.LineCount
            ' Subtracting 1 and testing against 21 is the same as requiring column 10 to be 22 or
            ' more. Records at 21 or below are never touched.
            If mh.CadData(Nloop, 0) = 13 And _
                Val(mh.CadData(Nloop, 10)) - 1 >= 21 Then
                If mh.TokuYukaSiyo(Val(mh.CadData(Nloop, 10)) - 22, 0) = "" Or _
                        Val(mh.TokuYukaSiyo(Val(mh.CadData(Nloop, 10)) - 22, 1)) = 0 Then
                    mh.CadData(Nloop, 6) = 0
                    ' Setting column 10 to 21 takes the record out of the special-floor range. On
                    ' the next call it is not checked again, so the warning does not repeat for
                    ' it.
                    mh.CadData(Nloop, 10) = 21
                    BAITEXT = 1
                Else
                    ' A record that points to a valid spec has its multiplier refreshed. Changing
                    ' a spec's multiplier therefore updates every floor that uses it.
                    mh.CadData(Nloop, 6) = mh.TokuYukaSiyo(Val(mh.CadData(Nloop, 10)) - 22, 1)
                End If
            End If
        Next Nloop
        If BAITEXT = 1 Then
            MessageBox.Show(ml.pbk, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Select Case mh.WKaidate
            Case 0
                RadioButton準耐力壁.Enabled = True
            Case 1
                RadioButton準耐力壁.Enabled = True
            Case 2
        End Select
        ' FocusCHK stays False while controls are switched and the radios are restored, and it is
        ' set back to True near the end.
        mh.FocusCHK = False
        RadioButton準耐力壁.Enabled = True

        If Radio軸組工法.Checked = True Then
            ' Only method 11 of the timber frame enables the column-load tool. Other methods
            ' disable it together with the R-storey button.
            If Radio計算方法11.Checked = True Then
                '做りが１の時
                RadioButton負担.Enabled = True
                ' The floor-rigidity and wall-line tools are enabled only above grade 1, and they
                ' are never disabled in this branch.
                If mh.TaiSinTokyu > 1 Or mh.TaiHuTokyu > 1 Then
                    RadioButton床剛性.Enabled = True
                    RadioButton耐力壁線.Enabled = True
                End If
                RadioButton壁長ライン.Enabled = True

                ' The area-line tool depends on the building-weight flag, and without it the
                ' R-storey button stays off.
                If mh.建物重量選択Chk = True Then
                    RadioButton面積ライン.Enabled = True
                Else
                    ' ToolStripＲ階 was disabled at the start and is never re-enabled in this
                    ' method.
                    ToolStripＲ階.Enabled = False
                    RadioButton面積ライン.Enabled = False
                End If
            Else
                RadioButton負担.Enabled = False
                ToolStripＲ階.Enabled = False
            End If
        Else
            RadioButton負担.Enabled = False
            RadioButton床剛性.Enabled = False
            RadioButton耐力壁線.Enabled = False
            ToolStripＲ階.Enabled = False

        End If

        ' The defaults are applied only on the first call. Later calls restore point style, work
        ' selection and work style in that order, and DoEvents handles queued messages between the
        ' groups.
        If mh.SaisyoChk = False Then
            '開いて最初の一回のみ通る
            RadioButtonグリッド.Checked = True
            RadioButton床入力.Checked = True
            RadioButton四角床.Checked = True
            mh.SaisyoChk = True
        Else
            System.Windows.Forms.Application.DoEvents()

            ' Each point style selects one radio. A value outside 0 to 6 leaves the current radio
            ' checked.
            If mh.PointStyle = 0 Then
                RadioButtonフリー.Checked = True
            End If
            If mh.PointStyle = 1 Then
                RadioButton端点.Checked = True
            End If
            If mh.PointStyle = 2 Then
                RadioButton交点.Checked = True
            End If
            If mh.PointStyle = 3 Then
                RadioButtonグリッド.Checked = True
            End If
            If mh.PointStyle = 4 Then
                RadioButton中点.Checked = True
            End If
            If mh.PointStyle = 5 Then
                RadioButton線上点.Checked = True
            End If
            If mh.PointStyle = 6 Then
                RadioButton直角点.Checked = True
            End If

            System.Windows.Forms.Application.DoEvents()

            ' Work selections 0 to 9 and 11 each select one radio. Any other value, including 10,
            ' leaves the current choice.
            If mh.WorkSentakuSyile = 0 Then
                RadioButton床入力.Checked = True
            End If
            If mh.WorkSentakuSyile = 1 Then
                RadioButton壁入力.Checked = True
            End If
            If mh.WorkSentakuSyile = 2 Then
                RadioButton通り芯入力.Checked = True
            End If
            If mh.WorkSentakuSyile = 3 Then
                RadioButton柱入力.Checked = True
            End If
            If mh.WorkSentakuSyile = 4 Then
                RadioButton梁入力.Checked = True
            End If
            If mh.WorkSentakuSyile = 5 Then
                RadioButton床面積入力.Checked = True
            End If
            If mh.WorkSentakuSyile = 6 Then
                RadioButton小屋裏物置.Checked = True
            End If
            If mh.WorkSentakuSyile = 7 Then
                RadioButton部屋線消去.Checked = True
            End If
            If mh.WorkSentakuSyile = 8 Then
                RadioButton耐力壁線.Checked = True
            End If
            If mh.WorkSentakuSyile = 9 Then
                RadioButton準耐力壁.Checked = True
            End If
            If mh.WorkSentakuSyile = 11 Then
                RadioButton床剛性.Checked = True
            End If
            System.Windows.Forms.Application.DoEvents()

            ' Codes 0 to 36, 40 to 59, 78 and 200 each select one radio. Any other value leaves
            ' the current selection.
            If mh.WorkStyle = 0 Then
                RadioButton補助線.Checked = True
            End If
            If mh.WorkStyle = 1 Then
                RadioButton単線削除.Checked = True
            End If
            If mh.WorkStyle = 2 Then
                RadioButtonエリア削除.Checked = True
            End If
            If mh.WorkStyle = 3 Then
                RadioButton四角床.Checked = True
            End If
            If mh.WorkStyle = 4 Then
                RadioButton移動.Checked = True
            End If
            If mh.WorkStyle = 5 Then
                RadioButton複写.Checked = True
            End If
            If mh.WorkStyle = 6 Then
                RadioButton選択.Checked = True
            End If
            If mh.WorkStyle = 7 Then
                RadioButton三角床.Checked = True
            End If
            If mh.WorkStyle = 8 Then
                RadioButton壁05.Checked = True
            End If
            If mh.WorkStyle = 9 Then
                RadioButton壁10.Checked = True
            End If
            If mh.WorkStyle = 10 Then
                RadioButton壁15.Checked = True
            End If
            If mh.WorkStyle = 11 Then
                RadioButton壁20.Checked = True
            End If
            If mh.WorkStyle = 12 Then
                RadioButton壁25.Checked = True
            End If
            If mh.WorkStyle = 13 Then
                RadioButton壁30.Checked = True
            End If
            If mh.WorkStyle = 14 Then
                RadioButton壁35.Checked = True
            End If
            If mh.WorkStyle = 15 Then
                RadioButton壁40.Checked = True
            End If
            If mh.WorkStyle = 16 Then
                RadioButton壁45.Checked = True
            End If
            If mh.WorkStyle = 17 Then
                RadioButton壁50.Checked = True
            End If
            If mh.WorkStyle = 18 Then
                RadioButton平行複写.Checked = True
            End If
            If mh.WorkStyle = 19 Then
                RadioButton単柱.Checked = True
            End If
            If mh.WorkStyle = 20 Then
                RadioButton梁配置.Checked = True
            End If
            If mh.WorkStyle = 21 Then
                RadioButtonＸ方向.Checked = True
            End If
            If mh.WorkStyle = 22 Then
                RadioButtonＹ方向.Checked = True
            End If
            If mh.WorkStyle = 23 Then
                RadioButton通し柱.Checked = True
            End If
            If mh.WorkStyle = 24 Then
                RadioButton出隅柱.Checked = True
            End If
            If mh.WorkStyle = 25 Then
                RadioButton準壁1.Checked = True
            End If
            If mh.WorkStyle = 26 Then
                RadioButton準壁2.Checked = True
            End If
            If mh.WorkStyle = 27 Then
                RadioButton準壁3.Checked = True
            End If
            If mh.WorkStyle = 28 Then
                RadioButton準壁4.Checked = True
            End If
            If mh.WorkStyle = 29 Then
                RadioButton準壁5.Checked = True
            End If
            If mh.WorkStyle = 30 Then
                RadioButton準壁6.Checked = True
            End If
            ' 準壁7 uses code 78, because 31 already belongs to 多角入力.
            If mh.WorkStyle = 78 Then
                RadioButton準壁7.Checked = True
            End If
            If mh.WorkStyle = 31 Then
                RadioButton多角入力.Checked = True
            End If
            If mh.WorkStyle = 32 Then
                RadioButton火打.Checked = True
            End If
            If mh.WorkStyle = 33 Then
                RadioButton耐壁線.Checked = True
            End If
            If mh.WorkStyle = 34 Then
                RadioButton特殊壁.Checked = True
            End If
            If mh.WorkStyle = 35 Then
                RadioButton数値入力.Checked = True
            End If
            If mh.WorkStyle = 36 Then
                RadioButton制震金具.Checked = True
            End If
            If mh.WorkStyle = 40 Then
                RadioButton特殊A.Checked = True
            End If
            If mh.WorkStyle = 41 Then
                RadioButton特殊B.Checked = True
            End If
            If mh.WorkStyle = 42 Then
                RadioButton特殊C.Checked = True
            End If
            If mh.WorkStyle = 43 Then
                RadioButton特殊D.Checked = True
            End If
            If mh.WorkStyle = 44 Then
                RadioButton特殊E.Checked = True
            End If
            If mh.WorkStyle = 45 Then
                RadioButton特殊F.Checked = True
            End If
            If mh.WorkStyle = 46 Then
                RadioButton特殊G.Checked = True
            End If
            If mh.WorkStyle = 47 Then
                RadioButton特殊H.Checked = True
            End If
            If mh.WorkStyle = 48 Then
                RadioButton特殊I.Checked = True
            End If
            If mh.WorkStyle = 49 Then
                RadioButton特殊J.Checked = True
            End If
            If mh.WorkStyle = 50 Then
                RadioButton特殊K.Checked = True
            End If

            If mh.WorkStyle = 51 Then
                RadioButton特殊L.Checked = True
            End If
            If mh.WorkStyle = 52 Then
                RadioButton特殊M.Checked = True
            End If
            If mh.WorkStyle = 53 Then
                RadioButton特殊N.Checked = True
            End If
            If mh.WorkStyle = 54 Then
                RadioButton特殊O.Checked = True
            End If
            If mh.WorkStyle = 55 Then
                RadioButton特殊P.Checked = True
            End If
            If mh.WorkStyle = 56 Then
                RadioButton特殊Q.Checked = True
            End If
            If mh.WorkStyle = 57 Then
                RadioButton特殊R.Checked = True
            End If
            If mh.WorkStyle = 58 Then
                RadioButton特殊S.Checked = True
            End If
            If mh.WorkStyle = 59 Then
                RadioButton特殊T.Checked = True
            End If
            ' Code 200 restores the connector placement tool.
            If mh.WorkStyle = 200 Then
                RadioButton入接金物.Checked = True
            End If




        End If

        ' A single storey leaves the storey radios as they were. Otherwise the lower-storey choice
        ' is disabled and the current storey is selected.
        If mh.Kaidate = 0 Then

        Else
            ' Kaidate now holds the newly committed storey count. For two storeys or more, the
            ' current storey is selected and the lower-storey choice is blocked.
            RadioButton下階.Enabled = False
            RadioButton当階.Enabled = True
            RadioButton上階.Enabled = True
            RadioButton当階.Checked = True
        End If

        GroupBox1.Visible = True
        Me.GroupBox2.Visible = True
        System.Windows.Forms.Application.DoEvents()
        Panel入力状態.Enabled = True
        System.Windows.Forms.Application.DoEvents()

        ' The connector list button is shown only for timber frame when some SinData row has 2 in
        ' column 7. With no rows, or when Kaidate is 2 or more, its visibility is left unchanged.
        If mh.Kaidate < 2 And mh.SinCount > 0 Then
            For Nloop = 1 To mh.SinCount
                If mh.SinData(Nloop, 7) = 2 Then
                    GoTo pipi
                End If
            Next Nloop
            ' The button is hidden when no SinData row has 2 in column 7. When a row matches but
            ' the house is not timber frame, the button keeps whatever visibility it had.
            Button接合金物一覧.Visible = False
            GoTo pipi7
pipi:
            If Radio軸組工法.Checked Then
                Button接合金物一覧.Visible = True
            End If
        End If
pipi7:

        Panel座標面積.Visible = True
        System.Windows.Forms.Application.DoEvents()

        If RadioButtonグリッド.Checked = True Then
            ' The grid-division panel is only ever enabled here, never disabled.
            Panelグリッド分割.Enabled = True
        End If

        If RadioButton壁入力.Checked = True Then
            ' The upper and lower storey frame panel likewise is only enabled, and only for wall
            ' input.
            Panel上下階枠.Enabled = True
        End If
        Me.StatusStrip1.Visible = True


        ' With the room tools active, the room list is shown only for floor input. The selected
        ' room name is read only when something is selected, otherwise it is cleared.
        If RadioButton三角床.Checked = True Or RadioButton四角床.Checked = True Then
            ' The list is shown only for work selection 0 and hidden otherwise. The room name is
            ' updated in either case.
            If mh.WorkSentakuSyile = 0 Then
                List室名一覧.Visible = True
            Else
                List室名一覧.Visible = False
            End If

            If List室名一覧.SelectedItems.Count > 0 Then
                mh.Situmei1 = List室名一覧.SelectedItem.ToString
            Else
                mh.Situmei1 = ""
            End If

        End If

        ' Undo is switched off after every apply, while the view and print buttons are switched
        ' on.
        ToolStrip戻る.Enabled = False
        戻るToolStripMenuItem.Enabled = False
        ToolStrip再表示.Enabled = True
        ToolStrip標準.Enabled = True
        ToolStrip拡大１.Enabled = True
        ToolStrip縮小.Enabled = True
        ToolStrip拡大２.Enabled = True
        ToolStrip上移動.Enabled = True
        ToolStrip下移動.Enabled = True
        ToolStrip左移動.Enabled = True
        ToolStrip右移動.Enabled = True
        ToolStrip印刷.Enabled = True
        ' In area-line or wall-length-line mode, the result and frame buttons keep their previous
        ' state.
        If RadioButton面積ライン.Checked = True Or RadioButton壁長ライン.Checked = True Then
            '何もしない
        Else
            ' The result button is enabled outside the two line modes.
            ToolStrip計算結果.Enabled = True
            ' Frame views stay off when the work selection is wall lines (8) or when Kaidate is 2.
            If mh.WorkSentakuSyile = 8 Or mh.Kaidate = 2 Then
                ' In these cases the three frame views are switched off even for a timber frame.
                ToolStripＸ方向軸組.Enabled = False
                ToolStripＹ方向軸組.Enabled = False
                ToolStrip斜め軸組.Enabled = False

            Else
                If Radio軸組工法.Checked Then
                    ' Outside those cases, only a timber frame enables the frame views. Other
                    ' methods leave them in their previous state.
                    ToolStripＸ方向軸組.Enabled = True
                    ToolStripＹ方向軸組.Enabled = True
                    ToolStrip斜め軸組.Enabled = True
                End If
            End If
        End If

        編集ToolStripMenuItem.Enabled = True
        通り芯編集ToolStripMenuItem.Enabled = True
        表示ToolStripMenuItem.Enabled = True
        印刷ToolStripMenuItem.Enabled = True
        バックＤＡＴＡ読込ToolStripMenuItem.Enabled = True

        接合金物再計算ToolStripMenuItem.Enabled = True
        壁重複整理ToolStripMenuItem.Enabled = True
        部屋整理ToolStripMenuItem.Enabled = True
        ToolStrip保存.Enabled = True
        上書き保存ToolStripMenuItem.Enabled = True
        名前を付けて保存ToolStripMenuItem.Enabled = True
        If Radio計算方法21.Checked = False Then
            ＤＸＦ出力ToolStripMenuItem.Enabled = True
        End If
        ＤＸＦ出力ToolStripMenuItem.Enabled = True
        ' The collapse-analysis menu is enabled for methods 11 and 12 and disabled for 21. With
        ' none of the three checked, it keeps its state.
        If Radio計算方法11.Checked = True Then
            倒壊解析用ToolStripMenuItem.Enabled = True
        ElseIf Radio計算方法12.Checked = True Then
            倒壊解析用ToolStripMenuItem.Enabled = True
        ElseIf Radio計算方法21.Checked = True Then
            倒壊解析用ToolStripMenuItem.Enabled = False
        End If
        読込バックデータ保存ToolStripMenuItem.Enabled = True
        読込バックデータ破棄ToolStripMenuItem.Enabled = True
        ' The settings tabs are hidden here, so the plan view takes their place.
        TabControl1.Visible = False

        mh.FocusCHK = True
        mh.DXF_HyojiChk = False
        ' This must come after the connector button's visibility is set above. The list stops 2
        ' pixels above the button, or otherwise reaches the bottom of main_bord.
        If List室名一覧.Visible = True Then
            If Button接合金物一覧.Visible = True Then
                ' Example: a button at top 600 and a list at top 100 give a height of 498.
                List室名一覧.Height = Button接合金物一覧.Top - List室名一覧.Top - 2
            Else
                ' Example: main_bord with top 50 and height 700, and a list at top 100, gives a
                ' height of 650.
                List室名一覧.Height = main_bord.Top + main_bord.Height - List室名一覧.Top
            End If
        End If
        ' main_bord is made visible only after the list height is fixed and just before the
        ' redraw.
        main_bord.Visible = True

        ' The redraw runs only after every setting above has been copied into mh.
        GamenSaihyoji()
        ' The print-selection flag is cleared after the redraw and before the three floor-area
        ' checks run.
        mh.PrintSentakuChk = False
        床面積確認壁量()
        床面積確認柱負担()
        床面積確認簡易重量()
        ' Giving focus back to main_bord sends the next keyboard input to the plan instead of the
        ' hidden tabs.
        main_bord.Focus()
    End Sub

End Class
