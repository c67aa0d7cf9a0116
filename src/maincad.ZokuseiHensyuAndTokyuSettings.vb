' Opens the attribute-editing form zokuseihensyu from the main form and drives the seismic and
' wind grade panels. The selection path copies picked coordinates and row values from mh into the
' shared inn array, locks the main menus, tool strip and group boxes, and then shows the editor;
' it returns without showing when mh.ZokuseiHensyuFormChk is already True. The seismic setters
' store the grade in mh.WTaiSinTokyu and mh.TaiSinTokyu and switch the performance controls on or
' off. For grades 2 and 3 they derive wall amounts from each floor's earthquake label with the
' same formula the recalculate button uses. Grades 2 and 3 share the counter iiv, so their refresh
' runs only on alternate calls, while the wind setters store the grade in mh.WTaiHuTokyu and
' restore the base wind speed choice from mh.KijunHusoku.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form


    Private Sub OpenZokuseiHensyuForSelection()
        ' When mh.WorkStyle is 35, every selection check and all inn loading are skipped, and the
        ' editor opens with inn as it was. Otherwise an unlisted mh.WorkSentakuSyile value exits
        ' without opening anything.
        If mh.WorkStyle <> 35 Then
            ' Each branch below checks that something is picked, exits if not, and fills only some
            ' slots of inn. Slots a branch does not write keep whatever earlier calls left there,
            ' because inn is not cleared here.
            If mh.WorkSentakuSyile = 1 Then  '耐力壁
                If mh.WWorkLine = 0 Then
                    Exit Sub
                End If
                inn(0) = mh.WWxx1  '選択座標
                inn(1) = mh.WWxx2  '選択座標
                inn(2) = mh.WWyy1  '選択座標
                inn(3) = mh.WWyy2  '選択座標
                ' Slots 4 to 7 come from columns 9, 10, 11 and 5 of the picked row mh.WWorkLine,
                ' in that order.
                inn(4) = mh.CadData(mh.WWorkLine, 9)  '耐力壁種類
                inn(5) = mh.CadData(mh.WWorkLine, 10)  '壁倍率
                inn(6) = mh.CadData(mh.WWorkLine, 11)  '耐力壁幅
                inn(7) = mh.CadData(mh.WWorkLine, 5)  '角度
                mh.壁倍表示Chk = False
                mh.表示Count = 0
            ElseIf mh.WorkSentakuSyile = 0 Then '選択
                ' A picked row whose column 0 is 1 is accepted as it is. Any other row, row 0
                ' included, needs at least one of the three selection counts to be nonzero.
                If mh.CadData(mh.WWorkLine, 0) = 1 Then
                ElseIf (mh.SentakuKaku4Count = 0) And (mh.SentakuKaku3Count = 0) And (mh.SentakuTakakuYukaCount = 0) Then
                    Exit Sub
                End If
                inn(0) = mh.WWxx1  '選択座標
                inn(1) = mh.WWxx2  '選択座標
                inn(2) = mh.WWyy1  '選択座標
                inn(3) = mh.WWyy2  '選択座標
                ' Unlike the other branches, slots 4 to 6 come from mh fields rather than from a
                ' row of mh.CadData.
                inn(4) = mh.Situmei    '室名
                inn(5) = mh.YukaZokuSei  '床属性
                inn(6) = mh.SitumeiHyoji  '表示
            ElseIf mh.WorkSentakuSyile = 6 Then '高さ床編集 
                ' Only the two polygon counts are tested here, so a nonzero
                ' mh.SentakuTakakuYukaCount alone does not let the editor open in this mode.
                If mh.SentakuKaku4Count = 0 And mh.SentakuKaku3Count = 0 Then
                    Exit Sub
                End If
                inn(0) = mh.WWxx1  '選択座標
                inn(1) = mh.WWxx2  '選択座標
                inn(2) = mh.WWyy1  '選択座標
                inn(3) = mh.WWyy2  '選択座標
                inn(4) = mh.KoyaTakasa
                inn(5) = mh.TaiyoPanel

            ElseIf mh.WorkSentakuSyile = 3 Then  '寸法線
                If mh.WWorkLine = 0 Then
                    Exit Sub
                End If
                ' Only the first corner (slots 0 and 2) is passed, and slots 1 and 3 are left
                ' untouched.
                inn(0) = mh.WWxx1  '選択座標
                inn(2) = mh.WWyy1  '選択座標
                ' Slot 4 is loaded only for rows of type 400; for other types it keeps its
                ' previous value.
                If mh.CadData(mh.WWorkLine, 0) = 400 Then
                    inn(4) = mh.CadData(mh.WWorkLine, 11)    '障子溝幅
                End If
            ElseIf mh.WorkSentakuSyile = 4 Then  '開口補強筋
                If mh.WWorkLine = 0 Then
                    Exit Sub
                End If
                inn(0) = mh.WWxx1  '選択座標
                inn(1) = mh.WWxx2  '選択座標
                inn(2) = mh.WWyy1  '選択座標
                inn(3) = mh.WWyy2  '選択座標
            ElseIf mh.WorkSentakuSyile = 8 Then  '共通耐力壁
                If mh.WWorkLine = 0 Then
                    Exit Sub
                End If
                ' No coordinates are copied for this type; only column 5 of the row goes into slot
                ' 4.
                inn(4) = mh.CadData(mh.WWorkLine, 5)
            ElseIf mh.WorkSentakuSyile = 9 Then  '電気図記号
                If mh.WWorkLine = 0 Then
                    Exit Sub
                End If
                inn(0) = mh.WWxx1  '選択座標
                inn(1) = mh.WWxx2  '選択座標
                inn(2) = mh.WWyy1  '選択座標
                inn(3) = mh.WWyy2  '選択座標
                inn(4) = mh.CadData(mh.WWorkLine, 5)
                inn(5) = mh.CadData(mh.WWorkLine, 9)
                inn(6) = mh.CadData(mh.WWorkLine, 10)
            ElseIf mh.WorkSentakuSyile = 11 Then  '上枠
                If mh.WWorkLine = 0 Then
                    Exit Sub
                End If
                ' Type 12 passes coordinates and column 9, and type 13 passes only column 10. Any
                ' other row type still reaches the editor with inn unchanged.
                If mh.CadData(mh.WWorkLine, 0) = 12 Then
                    inn(0) = mh.WWxx1  '選択座標
                    inn(1) = mh.WWxx2  '選択座標
                    inn(2) = mh.WWyy1  '選択座標
                    inn(3) = mh.WWyy2  '選択座標
                    inn(4) = mh.CadData(mh.WWorkLine, 9)
                ElseIf mh.CadData(mh.WWorkLine, 0) = 13 Then

                    inn(4) = mh.CadData(mh.WWorkLine, 10)
                End If
            ElseIf mh.WorkSentakuSyile = 12 Then  '耐震パネル
                If mh.WWorkLine = 0 Then
                    Exit Sub
                End If
                inn(0) = mh.WWxx1  '選択座標
                inn(1) = mh.WWxx2  '選択座標
                inn(2) = mh.WWyy1  '選択座標
                inn(3) = mh.WWyy2  '選択座標
            ElseIf mh.WorkSentakuSyile = 13 Then  'その他の工事
                ' This branch and the next open the editor even when mh.WWorkLine is 0. Slot 4
                ' here is read from mh.KabetyoData, not mh.CadData.
                inn(0) = mh.WWxx1  '選択座標
                inn(1) = mh.WWxx2  '選択座標
                inn(2) = mh.WWyy1  '選択座標
                inn(3) = mh.WWyy2  '選択座標
                inn(4) = mh.KabetyoData(mh.WWorkLine, 6)
            ElseIf mh.WorkSentakuSyile = 20 Then  'シンボル
                inn(0) = mh.WWxx1  '選択座標
                inn(1) = mh.WWxx2  '選択座標
                inn(2) = mh.WWyy1  '選択座標
                inn(3) = mh.WWyy2  '選択座標
            Else
                Exit Sub
            End If
        End If

        ' The flag is cleared before the open-form check, so it is reset even when the editor is
        ' already showing and nothing else happens.
        mh.ZokuseiHensyuChk = 0
        If mh.ZokuseiHensyuFormChk = True Then
            Exit Sub
        End If
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        GroupBox1.Enabled = False

        ' For type 8, GroupBox2 stays enabled and only these seven radio buttons are switched off.
        ' Every other type disables GroupBox2 as a whole.
        If mh.WorkSentakuSyile = 8 Then
            RadioButton選択.Enabled = False
            RadioButtonエリア削除.Enabled = False
            RadioButton単線削除.Enabled = False
            RadioButton耐壁線.Enabled = False
            RadioButtonＸ方向.Enabled = False
            RadioButtonＹ方向.Enabled = False
            RadioButton三角編集.Enabled = False
        Else
            GroupBox2.Enabled = False
        End If
        ToolStrip1.Enabled = False
        If mh.WorkStyle <> 35 Then
            Timer1.Enabled = True
            Timer1.Interval = 500
        Else
            mh.drawFlag = False
        End If
        zokuseihensyu.Show()

    End Sub
    Private Sub 属性編集ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 属性編集ToolStripMenuItem.Click
        OpenZokuseiHensyu()
    End Sub
    ''' <summary>
    ''' This opens the attribute editor with no selection checks. Unlike OpenZokuseiHensyuForSelection, it always disables
    ''' GroupBox2 and clears the spec-load checkbox first.
    ''' </summary>
    Private Sub OpenZokuseiHensyu()
        mh.ZokuseiHensyuChk = 0
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        ToolStrip1.Enabled = False
        ' Timer1 is not started on this path in any work style; only style 35 clears mh.drawFlag.
        If mh.WorkStyle = 35 Then
            mh.drawFlag = False
        End If

        ' mh.SiyoYomikomiChk is cleared together with the checkbox state and its background, so
        ' the flag and the control agree when the editor appears.
        mh.SiyoYomikomiChk = False
        zokuseihensyu.Check仕様読込.BackColor = Color.FromKnownColor(KnownColor.Control)
        zokuseihensyu.Check仕様読込.Checked = False

        zokuseihensyu.Show()

    End Sub
    Private Sub SetTaiSinTokyu1()
        ' Grade 1 blanks every derived label and hides the grade 2 and 3 inputs. It does not touch
        ' iiv, so the alternate-refresh parity of grades 2 and 3 carries across a switch to grade
        ' 1.
        mh.WTaiSinTokyu = 1
        mh.TaiSinTokyu = 1
        Radio耐震等級１.BackColor = Color.FromArgb(192, 255, 255)
        Radio耐震等級２.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio耐震等級３.BackColor = Color.FromKnownColor(KnownColor.Control)
        Group耐震壁量係数.Enabled = False
        Check性能準耐力壁割合.Enabled = False
        Label耐震等級補正係数.Text = ""
        Label性能屋根壁量２階.Text = ""
        Label性能屋根壁量１階.Text = ""
        Label性能表示元重量２階.Text = ""
        Label性能表示元重量１階.Text = ""
        ' Second-floor labels are shown only when mh.Kaidate is nonzero, and the same test recurs
        ' in the other two seismic setters.
        If mh.Kaidate = 0 Then
            Label性能耐震２階.Visible = False
            Label性能屋根壁量２階.Visible = False
        Else
            Label性能耐震２階.Visible = True
            Label性能屋根壁量２階.Visible = True
        End If
        Label性能900.Visible = False
        Label性能901.Visible = False
        Text必要壁量係数性能R層.Visible = False
        Text必要壁量係数性能2層.Visible = False
        Label地震地域係数性能.Visible = False
        Text建物地震地域係数性能.Visible = False
        Label必要壁量係数性能R層元.Visible = False
        Label必要壁量係数性能2層元.Visible = False
    End Sub
    Private Sub SetTaiSinTokyu2()
        ' hekiryo is Single and is assigned straight to Text, so a whole-number result such as 13
        ' is shown without decimals.
        Dim hekiryo As Single = 0
        mh.WTaiSinTokyu = 2
        mh.TaiSinTokyu = 2
        Radio耐震等級１.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio耐震等級２.BackColor = Color.FromArgb(192, 255, 255)
        Radio耐震等級３.BackColor = Color.FromKnownColor(KnownColor.Control)
        If mh.Kaidate = 0 Then
            Label性能耐震２階.Visible = False
            Label性能屋根壁量２階.Visible = False
        Else
            Label性能耐震２階.Visible = True
            Label性能屋根壁量２階.Visible = True
        End If
        Label性能900.Visible = True
        Label性能901.Visible = True
        Text必要壁量係数性能R層.Visible = True
        Text必要壁量係数性能2層.Visible = True
        Label地震地域係数性能.Visible = True
        Text建物地震地域係数性能.Visible = True
        Label必要壁量係数性能R層元.Visible = True
        Label必要壁量係数性能2層元.Visible = True
        ' iiv is shared with SetTaiSinTokyu3 and counts calls to either. Every second call resets it to 0 and
        ' skips the enabling and recalculation below, so only odd-numbered calls refresh the
        ' labels.
        iiv += 1
        If iiv = 2 Then
            iiv = 0
        Else
            ' Enabling the coefficient group and the checkbox happens only on refreshing calls. On
            ' a skipped call they keep whatever state they had.
            Group耐震壁量係数.Enabled = True
            Check性能準耐力壁割合.Enabled = True

            Label耐震等級補正係数.Text = ml.opu()
            ' The floors are treated differently: a zero second-floor value just blanks its two
            ' labels, while a zero first-floor value also shows a warning box. Val returns 0 for
            ' empty or non-numeric text, so those cases take the same path.
            If Val(Label地震２階.Text) = 0 Then
                Label性能屋根壁量２階.Text = ""
                Label性能表示元重量２階.Text = ""
            Else
                ' Adding 0.9 before Fix truncates rounds up unless the fraction is below 0.1. For
                ' example, 10 gives 12.5 + 0.9 = 13.4, so 13, while 9.6 gives 12.0 + 0.9 = 12.9
                ' and stays 12.
                hekiryo = Fix(Val(Label地震２階.Text) * 1.25 + 0.9)
                Label性能屋根壁量２階.Text = hekiryo
                Label性能表示元重量２階.Text = ml.lpv() & Label地震２階.Text & ml.lpw()
            End If

            If Val(Label地震１階.Text) = 0 Then
                Label性能屋根壁量１階.Text = ""
                Label性能表示元重量１階.Text = ""
                MessageBox.Show(ml.opt(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
                hekiryo = Fix(Val(Label地震１階.Text) * 1.25 + 0.9)
                Label性能屋根壁量１階.Text = hekiryo
                Label性能表示元重量１階.Text = ml.lpv() & Label地震１階.Text & ml.lpw()
            End If
        End If
    End Sub

    Private Sub SetTaiSinTokyu3()
        Dim hekiryo As Single = 0
        mh.WTaiSinTokyu = 3
        mh.TaiSinTokyu = 3
        Radio耐震等級１.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio耐震等級２.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio耐震等級３.BackColor = Color.FromArgb(192, 255, 255)
        If mh.Kaidate = 0 Then
            Label性能耐震２階.Visible = False
            Label性能屋根壁量２階.Visible = False
        Else
            Label性能耐震２階.Visible = True
            Label性能屋根壁量２階.Visible = True
        End If
        Label性能900.Visible = True
        Label性能901.Visible = True
        Text必要壁量係数性能R層.Visible = True
        Text必要壁量係数性能2層.Visible = True
        Label地震地域係数性能.Visible = True
        Text建物地震地域係数性能.Visible = True
        Label必要壁量係数性能R層元.Visible = True
        Label必要壁量係数性能2層元.Visible = True
        ' Same shared counter as SetTaiSinTokyu2, so alternating between grades 2 and 3 also skips every
        ' second refresh.
        iiv += 1
        If iiv = 2 Then
            iiv = 0
        Else
            Group耐震壁量係数.Enabled = True
            Check性能準耐力壁割合.Enabled = True
            ' Grade 3 differs from grade 2 only in this label source and in the factor 1.5 below.
            Label耐震等級補正係数.Text = ml.mwe()
            If Val(Label地震２階.Text) = 0 Then
                Label性能屋根壁量２階.Text = ""
                Label性能表示元重量２階.Text = ""
            Else
                ' For example, 10 gives 15 + 0.9 = 15.9, so 15, and 10.1 gives 15.15 + 0.9 =
                ' 16.05, so 16.
                hekiryo = Fix(Val(Label地震２階.Text) * 1.5 + 0.9)
                Label性能屋根壁量２階.Text = hekiryo
                Label性能表示元重量２階.Text = ml.lpv() & Label地震２階.Text & ml.lpw()
            End If
            If Val(Label地震１階.Text) = 0 Then
                Label性能屋根壁量１階.Text = ""
                Label性能表示元重量１階.Text = ""
                MessageBox.Show(ml.opt(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
                hekiryo = Fix(Val(Label地震１階.Text) * 1.5 + 0.9)
                Label性能屋根壁量１階.Text = hekiryo
                Label性能表示元重量１階.Text = ml.lpv() & Label地震１階.Text & ml.lpw()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike the grade setters, this runs on every click regardless of iiv. It takes the factor
    ''' from the radio buttons rather than from mh.TaiSinTokyu, and it leaves the coefficient label
    ''' and enabled states alone.
    ''' </summary>
    Private Sub Button性能表示壁量再計算_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button性能表示壁量再計算.Click
        Dim keisu As Single = 0
        Dim hekiryo As Single = 0
        ' keisu stays 0 when neither grade 2 nor grade 3 is checked. In that case any nonzero
        ' earthquake value yields Fix(0 + 0.9) = 0 rather than a blank label.
        If Radio耐震等級２.Checked = True Then
            keisu = 1.25
        ElseIf Radio耐震等級３.Checked = True Then
            keisu = 1.5
        End If

        If Val(Label地震２階.Text) = 0 Then
            Label性能屋根壁量２階.Text = ""
            Label性能表示元重量２階.Text = ""
        Else
            hekiryo = Fix(Val(Label地震２階.Text) * keisu + 0.9)
            Label性能屋根壁量２階.Text = hekiryo
            Label性能表示元重量２階.Text = ml.lpv() & Label地震２階.Text & ml.lpw()
        End If

        If Val(Label地震１階.Text) = 0 Then
            Label性能屋根壁量１階.Text = ""
            Label性能表示元重量１階.Text = ""
            MessageBox.Show(ml.opt(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            hekiryo = Fix(Val(Label地震１階.Text) * keisu + 0.9)
            Label性能屋根壁量１階.Text = hekiryo
            Label性能表示元重量１階.Text = ml.lpv() & Label地震１階.Text & ml.lpw()
        End If
    End Sub


    ''' <summary>
    ''' Wind grade 1 clears both wind pressure coefficients to 0 and unchecks every base wind speed.
    ''' It also resets their backgrounds, which SetTaiHuTokyu2 never does.
    ''' </summary>
    Private Sub SetTaiHuTokyu1()
        ' Only mh.WTaiHuTokyu is written; unlike the seismic setters, no second grade field is
        ' set.
        mh.WTaiHuTokyu = 1
        Label耐風壁量係数.Text = ""
        Label風圧力係数２階.Text = ""
        Label風圧力係数１階.Text = ""
        ' Both pressure coefficients are zeroed along with their labels, so any later reader of
        ' them sees 0 under grade 1.
        mh.TaiHuatuKeisu1 = 0
        mh.TaiHuatuKeisu2 = 0
        Radio耐風等級１.BackColor = Color.FromArgb(192, 255, 255)
        Radio耐風等級２.BackColor = Color.FromKnownColor(KnownColor.Control)
        Group耐風基準風速.Enabled = False
        Group耐風壁量係数.Enabled = False
        Group風圧力係数.Enabled = False
        Radio耐風基準30.Checked = False
        Radio耐風基準32.Checked = False
        Radio耐風基準34.Checked = False
        Radio耐風基準36.Checked = False
        Radio耐風基準38.Checked = False
        Radio耐風基準40.Checked = False
        Radio耐風基準42.Checked = False
        Radio耐風基準44.Checked = False
        Radio耐風基準46.Checked = False
        Radio耐風基準30.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio耐風基準32.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio耐風基準34.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio耐風基準36.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio耐風基準38.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio耐風基準40.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio耐風基準42.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio耐風基準44.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio耐風基準46.BackColor = Color.FromKnownColor(KnownColor.Control)
    End Sub
    Private Sub SetTaiHuTokyu2()
        mh.WTaiHuTokyu = 2
        Radio耐風等級１.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio耐風等級２.BackColor = Color.FromArgb(192, 255, 255)
        Group耐風基準風速.Enabled = True
        Group耐風壁量係数.Enabled = True
        Group風圧力係数.Enabled = True
        ' Only the even speeds 30 to 46 have buttons. Any other mh.KijunHusoku value checks none
        ' of them, and a button that is already checked stays checked.
        If mh.KijunHusoku = 30 Then
            Radio耐風基準30.Checked = True
        End If
        If mh.KijunHusoku = 32 Then
            Radio耐風基準32.Checked = True
        End If
        If mh.KijunHusoku = 34 Then
            Radio耐風基準34.Checked = True
        End If
        If mh.KijunHusoku = 36 Then
            Radio耐風基準36.Checked = True
        End If
        If mh.KijunHusoku = 38 Then
            Radio耐風基準38.Checked = True
        End If
        If mh.KijunHusoku = 40 Then
            Radio耐風基準40.Checked = True
        End If
        If mh.KijunHusoku = 42 Then
            Radio耐風基準42.Checked = True
        End If
        If mh.KijunHusoku = 44 Then
            Radio耐風基準44.Checked = True
        End If
        If mh.KijunHusoku = 46 Then
            Radio耐風基準46.Checked = True
        End If
        ' Highlighting follows each button's Checked state, not mh.KijunHusoku, so a button that
        ' stayed checked from earlier is highlighted as well.
        If Radio耐風基準30.Checked = True Then
            Radio耐風基準30.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If Radio耐風基準32.Checked = True Then
            Radio耐風基準32.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If Radio耐風基準34.Checked = True Then
            Radio耐風基準34.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If Radio耐風基準36.Checked = True Then
            Radio耐風基準36.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If Radio耐風基準38.Checked = True Then
            Radio耐風基準38.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If Radio耐風基準40.Checked = True Then
            Radio耐風基準40.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If Radio耐風基準42.Checked = True Then
            Radio耐風基準42.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If Radio耐風基準44.Checked = True Then
            Radio耐風基準44.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If Radio耐風基準46.Checked = True Then
            Radio耐風基準46.BackColor = Color.FromArgb(192, 255, 255)
        End If
        ' These two groups are made visible here, while SetTaiHuTokyu1 leaves their visibility
        ' unchanged.
        Group準耐力壁等.Visible = True
        Group特殊床倍率.Visible = True
    End Sub
End Class
