' Resets the wind-pressure, seismic and ground-pressure sections of the form, saves or deletes the
' adopted horizontal load, switches the short-term parts of the ground-pressure, slab and
' foundation-beam checks on and off, and validates and prepares a slab-section calculation.
' Deleting clears Beta水平荷重 and then the wind and seismic display, which empties Label水平採用Wh;
' saving is then refused until that label holds a value again. The fields スラ and MsgCancel decide
' which moment-coefficient boxes the slab button requires, and Bt and 梁 pick the rows of Betaスラブ
' and Beta基礎梁 that the short-term toggles empty. The slab handler validates first, then truncates
' the thickness, derives d and j, copies the inputs to display labels and only then calls
' Settejia2L.
Option Explicit On

Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    Dim Bt As Integer
    ''' <summary>
    ''' Compared with 4 and 5 in the slab button handler to decide which of the four
    ''' moment-coefficient boxes must be filled; any other value requires all four.
    ''' </summary>
    Dim スラ As Integer
    ''' <summary>
    ''' When True, the slab handler skips the whole moment-coefficient check.
    ''' </summary>
    Dim MsgCancel As Boolean
    ''' <summary>
    ''' Row of Beta基礎梁 that receives the emptied short-term Wh text when the beam short-term check
    ''' is turned off.
    ''' </summary>
    Dim 梁 As Integer

    ''' <summary>
    ''' Empties every wind and seismic input and result, including the adopted Whw, Whe and Wh
    ''' labels, then puts the eight height and width boxes back into editable mode with the green
    ''' input colour and locks the four area boxes as white read-only fields.
    ''' </summary>
    Private Sub 風圧地震クリア()

        Check風圧見付面積入替.Checked = False

        Label風圧速Gf.Text = ""
        Label風圧速Er.Text = ""
        Label風圧速E.Text = ""
        Label風圧速q.Text = ""
        Label風圧軒位置高1.Text = ""
        Label風圧軒位置高2.Text = ""
        Label地震軒位置高.Text = ""
        Label風圧軒kz.Text = ""
        Label風圧軒CpeU.Text = ""
        ' Unlike its neighbours, this label is reset to an ml value rather than to an empty string,
        ' as is the matching 2F label.
        Label風圧軒CpeD.Text = ml.ΥΦ
        Label風圧軒Cf.Text = ""
        Label風圧2F位置高1.Text = ""
        Label風圧2F位置高2.Text = ""
        Label地震2F位置高.Text = ""
        Label風圧2Fkz.Text = ""
        Label風圧2FCpeU.Text = ""
        Label風圧2FCpeD.Text = ml.ΥΦ
        Label風圧2FCf.Text = ""
        Text風圧軒張見付縦.Text = ""
        Text風圧軒張見付巾.Text = ""
        Text風圧軒張見付面積.Text = ""
        Label風圧軒張Pw.Text = ""
        Label風圧軒張M.Text = ""
        Text風圧2F張見付縦.Text = ""
        Text風圧2F張見付巾.Text = ""
        Text風圧2F張見付面積.Text = ""
        Label風圧2F張Pw.Text = ""
        Label風圧2F張M.Text = ""
        Label風圧張ΣM.Text = ""
        Label風圧張Whw1.Text = ""
        Label水平採用Whw1.Text = ""
        Text風圧軒桁見付縦.Text = ""
        Text風圧軒桁見付巾.Text = ""
        Text風圧軒桁見付面積.Text = ""
        Label風圧軒桁Pw.Text = ""
        Label風圧軒桁M.Text = ""
        Text風圧2F桁見付縦.Text = ""
        Text風圧2F桁見付巾.Text = ""
        Text風圧2F桁見付面積.Text = ""
        Label風圧2F桁Pw.Text = ""
        Label風圧2F桁M.Text = ""
        Label風圧桁ΣM.Text = ""
        Label風圧桁Whw2.Text = ""
        Label水平採用Whw2.Text = ""

        Label水平採用Whw11.Text = ""
        Label水平採用Whw21.Text = ""

        Text地震軒Qe.Text = ""
        Label地震軒M.Text = ""
        Text地震2FQe.Text = ""
        Label地震2FM.Text = ""
        Label地震ΣM.Text = ""
        Label地震張Whe1.Text = ""
        Label地震桁Whe2.Text = ""
        Label水平採用Whe1.Text = ""
        Label水平採用Whe2.Text = ""
        Label水平採用Whe11.Text = ""
        Label水平採用Whe21.Text = ""
        Label水平採用Wh.Text = ""
        Label風圧軒風圧力.Text = ""
        Label風圧2F風圧力.Text = ""

        ' The height and width boxes are reopened even if an earlier step had locked them, so
        ' after a clear the user can always type new dimensions.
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

        ' The area boxes stay read-only because only the height and width are meant to be typed
        ' here.
        Text風圧軒張見付面積.ReadOnly = True
        Text風圧2F張見付面積.ReadOnly = True
        Text風圧軒桁見付面積.ReadOnly = True
        Text風圧2F桁見付面積.ReadOnly = True

        Text風圧軒張見付面積.BackColor = Color.White
        Text風圧2F張見付面積.BackColor = Color.White
        Text風圧軒桁見付面積.BackColor = Color.White
        Text風圧2F桁見付面積.BackColor = Color.White

    End Sub

    ''' <summary>
    ''' Resets the ground-pressure section to its first radio option and empties its inputs and
    ''' long- and short-term results.
    ''' </summary>
    Private Sub 接地圧クリア()

        Radio接地圧1.Checked = True
        Text接地圧スラブ符号.Text = ""
        ' The allowable bearing capacity goes back to an ml value, not to empty.
        Text許容支持力度.Text = ml.kzp

        ' If the box was checked, this raises its CheckedChanged handler, which also disables,
        ' hides and empties the second-column short-term labels that this method does not touch.
        Check短期接地圧検討.Checked = False

        Text接地圧上屋重量1.Text = ""
        Label接地圧基礎重量.Text = ""
        Text接地圧スラブ厚.Text = ""
        Label接地圧重量合計1.Text = ""

        Label接地圧Whe.Text = ""
        Label接地圧Whw.Text = ""
        Label接地圧Wh.Text = ""

        Label接地圧長期σ1.Text = ""
        Label接地圧短期σ1.Text = ""
        Label長期接地圧検討1.Text = ""
        Label短期接地圧検討1.Text = ""

    End Sub

    ''' <summary>
    ''' Shared by both save buttons; the load is registered only when the building-type and
    ''' roof-type pair is accepted, an adopted Wh exists and the user confirms.
    ''' </summary>
    Private Sub 水平採用登録(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button水平採用保存.Click, Button水平採用保存2.Click

        'メッセージ
        If Radio水平建物形式1.Checked = True And Label屋根タイプ.Text = ml.ΣΫ Then
            ' Building type 1 together with this roof type is refused with a warning and nothing
            ' is saved.
            MessageBox.Show(ml.ΥΣ, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return
        ElseIf Radio水平建物形式2.Checked = True And Label屋根タイプ.Text = ml.ΣΪ Then
            ' Building type 2 together with this other roof type is refused in the same way.
            MessageBox.Show(ml.ΥΤ, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return
        End If

        ' An empty Wh label means no horizontal load has been adopted, for example right after a
        ' delete, which empties it through 風圧地震クリア.
        If Label水平採用Wh.Text = "" Then
            MessageBox.Show(ml.ΥΥ, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return
        End If

        ' The Yes button is the default, so pressing Enter confirms the save.
        Dim result As DialogResult = MessageBox.Show(ml.ΣΛ, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

        If result = DialogResult.Yes Then
            ベタ基礎登録Chk = True

            ' Runs only after a Yes, once the registration flag has been set.
            Call tab()



        End If

    End Sub

    ''' <summary>
    ''' Shared by both delete buttons; nothing is removed unless the user answers Yes.
    ''' </summary>
    Private Sub 水平採用削除(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button水平採用削除.Click, Button水平採用削除2.Click

        Dim Ba As Integer = 0
        Dim Bb As Integer = 0

        Dim result As DialogResult = MessageBox.Show(ml.ΣΙ, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

        If result = DialogResult.Yes Then
            ベタ基礎登録Chk = True

            ' Runs after the registration flag has been set, so the deletion is flagged in the
            ' same way as a save.
            Call 水平採用削除処理()


        End If

    End Sub

    ''' <summary>
    ''' Deletes the adopted horizontal load: every slot of Beta水平荷重 is emptied and the wind and
    ''' seismic results on screen are cleared.
    ''' </summary>
    Private Sub 水平採用削除処理()
        Dim Ba As Integer
        ' Walks every slot up to the upper bound; an array with no elements gives an upper bound
        ' of -1, so the loop body never runs.
        For Ba = 0 To UBound(Beta水平荷重)
            Beta水平荷重(Ba) = ""
        Next
        ' The screen is cleared after the stored data, which leaves the adopted Wh label empty and
        ' blocks saving until a new value is adopted.
        Call 風圧地震クリア()
    End Sub

    '-----------------------------------------------------------------------------------
    ' 機能      : 短期接地圧検討チェック時の処理
    '           : Check短期接地圧検討.CheckedChanged
    ' 返り値    : なし
    '-----------------------------------------------------------------------------------
    Private Sub Check短期接地圧検討_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check短期接地圧検討.CheckedChanged

        ' Checking only enables and shows the short-term labels of both columns; values cleared by
        ' an earlier uncheck are not restored and must be computed again.
        If Check短期接地圧検討.Checked = True Then
            GroupBox21.Enabled = True
            Label222.Enabled = True
            Label接地圧短期σ1.Enabled = True
            Label226.Enabled = True
            Label短期接地圧検討1.Enabled = True

            Label104.Enabled = True
            Label接地圧短期σ2.Enabled = True
            Label63.Enabled = True
            Label短期接地圧検討2.Enabled = True

            GroupBox21.Enabled = True
            Label222.Visible = True
            Label226.Visible = True
            Label接地圧短期σ1.Visible = True
            Label短期接地圧検討1.Visible = True
            Label104.Visible = True
            Label63.Visible = True
            Label接地圧短期σ2.Visible = True
            Label短期接地圧検討2.Visible = True
        Else
            ' Unchecking also clears the Whe, Whw and Wh labels of this section, not only the
            ' short-term stress and judgement labels.
            GroupBox21.Enabled = False
            Label222.Enabled = False
            Label接地圧短期σ1.Enabled = False
            Label226.Enabled = False
            Label短期接地圧検討1.Enabled = False
            Label接地圧短期σ1.Text = ""
            Label短期接地圧検討1.Text = ""

            Label104.Enabled = False
            Label接地圧短期σ2.Enabled = False
            Label63.Enabled = False
            Label短期接地圧検討2.Enabled = False
            Label接地圧短期σ2.Text = ""
            Label短期接地圧検討2.Text = ""

            Label接地圧Whe.Text = ""
            Label接地圧Whw.Text = ""
            Label接地圧Wh.Text = ""
            GroupBox21.Enabled = False
            Label222.Visible = False
            Label226.Visible = False
            Label接地圧短期σ1.Visible = False
            Label短期接地圧検討1.Visible = False
            Label104.Visible = False
            Label63.Visible = False
            Label接地圧短期σ2.Visible = False
            Label短期接地圧検討2.Visible = False

        End If

    End Sub

    '-----------------------------------------------------------------------------------
    ' 機能      : スラブ断面短期計算チェック時の処理
    '           : Checkスラブ断面短期計算.CheckedChanged
    ' 返り値    : なし
    '-----------------------------------------------------------------------------------
    Private Sub Checkスラブ断面短期計算_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Checkスラブ断面短期計算.CheckedChanged

        ' Checking enables the short-term Wh input and its copy button and shows the short-term
        ' result labels; unchecking reverses this and wipes both the displayed values and the
        ' stored Wh.
        If Checkスラブ断面短期計算.Checked = True Then
            Label201.Enabled = True
            Label203.Enabled = True
            Label204.Enabled = True
            Label205.Enabled = True
            Textスラブ断面Wh.Enabled = True               '短期応力計算用入力欄表示
            Labelスラブ断面WWS.Enabled = True               '短期応力計算用入力欄表示
            Buttonスラブ断面水平複写.Enabled = True         '短期応力計算用入力欄表示

            Label340.Visible = True                             '短期応力計算用表示有効
            Label338.Visible = True                             '短期応力計算用表示有効
            Labelスラブ断面WS.Visible = True                    '短期応力計算用表示有効
            Label325.Visible = True                             '短期応力計算用表示有効
            Labelスラブ断面Wh.Visible = True                    '短期応力計算用表示有効
            Label341.Visible = True                                '短期応力計算用表示有効
            Labelスラブ断面短Wx.Visible = True                  '短期応力計算用表示有効
            Label342.Visible = True                             '短期応力計算用表示有効
            Labelスラブ断面短M1.Visible = True                  '短期応力計算用表示有効
            Labelスラブ断面短M2.Visible = True                  '短期応力計算用表示有効
            Labelスラブ断面短M3.Visible = True                  '短期応力計算用表示有効
            Labelスラブ断面短M4.Visible = True                  '短期応力計算用表示有効
        Else
            Label201.Enabled = False
            Label203.Enabled = False
            Label204.Enabled = False
            Label205.Enabled = False
            Textスラブ断面Wh.Enabled = False               '入力欄表示
            Labelスラブ断面WWS.Enabled = False               '入力欄表示

            ' The box is emptied first so that the next line writes an empty string into column 10
            ' of row Bt, and the stored slab record loses its short-term Wh as well.
            Textスラブ断面Wh.Text = ""                          '短期応力計算用表示クリア
            Betaスラブ(Bt, 10) = (Textスラブ断面Wh.Text)
            Labelスラブ断面WWS.Text = ""                        '短期応力計算用表示クリア

            Buttonスラブ断面水平複写.Enabled = False            '水平複写ボタン無効
            Label340.Visible = False                            '短期特有表示無効
            Label338.Visible = False                            '短期特有表示無効
            Labelスラブ断面WS.Visible = False                   '短期特有表示無効
            Label325.Visible = False                            '短期特有表示無効
            Labelスラブ断面Wh.Visible = False                   '短期特有表示無効
            Label341.Visible = False                            '短期特有表示無効
            Labelスラブ断面短Wx.Visible = False                  '短期特有表示無効
            Label342.Visible = False                            '短期特有表示無効
            Labelスラブ断面短M1.Visible = False                  '短期特有表示無効
            Labelスラブ断面短M2.Visible = False                  '短期特有表示無効
            Labelスラブ断面短M3.Visible = False                  '短期特有表示無効
            Labelスラブ断面短M4.Visible = False                  '短期特有表示無効
            Labelスラブ断面WS.Text = ""                         '短期特有表示クリア
            Labelスラブ断面Wh.Text = ""                         '短期特有表示クリア
            Labelスラブ断面短Wx.Text = ""                        '短期特有表示クリア
            Labelスラブ断面短M1.Text = ""                        '短期特有表示クリア
            Labelスラブ断面短M2.Text = ""                        '短期特有表示クリア
            Labelスラブ断面短M3.Text = ""                        '短期特有表示クリア
            Labelスラブ断面短M4.Text = ""                        '短期特有表示クリア

        End If

    End Sub

    '-----------------------------------------------------------------------------------
    ' 機能      : 基礎梁短期計算チェック時の処理
    '           : Check基礎梁短期計算.CheckedChanged
    ' 返り値    : なし
    '-----------------------------------------------------------------------------------
    Private Sub Check基礎梁短期計算_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check基礎梁短期計算.CheckedChanged

        ' Checking enables the short-term inputs, preselects the second radio option and colours
        ' the Wh and a3 boxes green; unchecking clears both radios, empties the short-term results
        ' and greys the boxes with the Control colour.
        If Check基礎梁短期計算.Checked = True Then
            Label243.Enabled = True                             '短期応力計算用入力欄表示
            Radio基礎梁短期計算1.Enabled = True                  '短期応力計算用入力欄表示
            Radio基礎梁短期計算2.Enabled = True                  '短期応力計算用入力欄表示
            Radio基礎梁短期計算2.Checked = True                  '初期状態は梁備考欄表記
            Text基礎梁短期計算Wh.Enabled = True                 '短期応力計算用入力欄表示
            Text基礎梁短期計算Wh.BackColor = Color.FromArgb(192, 255, 192)
            Text基礎梁Mha.Visible = True                        '短期応力計算用表示有効
            Text基礎梁Mhc.Visible = True                        '短期応力計算用表示有効
            Text基礎梁Mhb.Visible = True                        '短期応力計算用表示有効
            Label基礎梁MSa.Visible = True                       '短期応力計算用表示有効
            Label基礎梁MSc.Visible = True                       '短期応力計算用表示有効
            Label基礎梁MSb.Visible = True                       '短期応力計算用表示有効
            Text基礎梁Qha.Visible = True                        '短期応力計算用表示有効
            Text基礎梁Qhb.Visible = True                        '短期応力計算用表示有効
            Label基礎梁QSa.Visible = True                       '短期応力計算用表示有効
            Label基礎梁QSb.Visible = True                       '短期応力計算用表示有効
            Label238.Enabled = True                             '短期応力計算用入力欄表示
            Text基礎梁寸法a3.Enabled = True                     '短期応力計算用入力欄表示
            Text基礎梁寸法a3.BackColor = Color.FromArgb(192, 255, 192)
        Else

            Label243.Enabled = False                            '入力欄表示
            Radio基礎梁短期計算1.Enabled = False                 '入力欄表示
            Radio基礎梁短期計算2.Enabled = False                 '入力欄表示
            Radio基礎梁短期計算1.Checked = False                 '初期状態は梁備考欄表記
            Radio基礎梁短期計算2.Checked = False                 '初期状態は梁備考欄表記
            Label242.Enabled = False                            '入力欄表示
            Text基礎梁短期計算Wh.Enabled = False                 '入力欄表示
            Text基礎梁短期計算Wh.Text = ""                       '短期応力計算用表示クリア
            ' Because the box was emptied on the line before, column 14 of row 梁 is set to an
            ' empty string.
            Beta基礎梁(梁, 14) = Text基礎梁短期計算Wh.Text
            Text基礎梁短期計算Wh.BackColor = Color.FromKnownColor(KnownColor.Control)
            Text基礎梁Mha.Visible = False                       '短期応力計算用表示無効
            Text基礎梁Mhc.Visible = False                       '短期応力計算用表示無効
            Text基礎梁Mhb.Visible = False                       '短期応力計算用表示無効
            Label基礎梁MSa.Visible = False                      '短期応力計算用表示無効
            Label基礎梁MSc.Visible = False                      '短期応力計算用表示無効
            Label基礎梁MSb.Visible = False                      '短期応力計算用表示無効
            Text基礎梁Qha.Visible = False                       '短期応力計算用表示無効
            Text基礎梁Qhb.Visible = False                       '短期応力計算用表示無効
            Label基礎梁QSa.Visible = False                      '短期応力計算用表示無効
            Label基礎梁QSb.Visible = False                      '短期応力計算用表示無効
            Text基礎梁Mha.Text = ""                       '短期応力計算用表示クリア
            Text基礎梁Mhc.Text = ""                       '短期応力計算用表示クリア
            Text基礎梁Mhb.Text = ""                       '短期応力計算用表示クリア
            Label基礎梁MSa.Text = ""                      '短期応力計算用表示クリア
            Label基礎梁MSc.Text = ""                      '短期応力計算用表示クリア
            Label基礎梁MSb.Text = ""                      '短期応力計算用表示クリア
            Text基礎梁Qha.Text = ""                       '短期応力計算用表示クリア
            Text基礎梁Qhb.Text = ""                       '短期応力計算用表示クリア
            Label基礎梁QSa.Text = ""                      '短期応力計算用表示クリア
            Label基礎梁QSb.Text = ""                      '短期応力計算用表示クリア
            Label238.Enabled = False                            '入力欄表示
            Text基礎梁寸法a3.Enabled = False                    '入力欄表示
            Text基礎梁寸法a3.BackColor = Color.FromKnownColor(KnownColor.Control)
            Button基礎梁水平荷重複写.Enabled = False             '水平複写ボタン無効

        End If

    End Sub

    ''' <summary>
    ''' Each check stops at the first failure with a warning, so later fields are not examined until
    ''' earlier ones pass.
    ''' </summary>
    Private Sub スラブ(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonスラブ断面計算1.Click

        'メッセージ
        '符号
        If Textスラブ断面符号.Text = "" Then
            MessageBox.Show(ml.sso, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return
        End If

        '辺長
        If Textスラブ断面短辺長.Text = "" Or Textスラブ断面長辺長.Text = "" Then
            MessageBox.Show(ml.Σµ, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return
        ElseIf Val(Textスラブ断面短辺長.Text) < 10 Or Val(Textスラブ断面長辺長.Text) < 10 Then
            MessageBox.Show(ml.ssp, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return
        End If

        'スラブ厚
        If Textスラブ断面厚.Text = "" Then
            MessageBox.Show(ml.ssq, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return
        ElseIf Labelスラブ厚判定1.Text = "" Then
            MessageBox.Show(ml.ΥΌ, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return
        End If

        If Textスラブ断面WL.Text = "" Then
            MessageBox.Show(ml.ΥΎ, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return
        ElseIf Textスラブ断面Wh.Text = "" And Checkスラブ断面短期計算.Checked = True Then
            MessageBox.Show(ml.ΥΏ, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return
        End If

        If MsgCancel = False Then
            If スラ = 4 Then

                ' With スラ = 4, Mx1 is not required; with スラ = 5, My1 is not required; any other
                ' value requires all four coefficients.
                If Text係数Mx2.Text = "" Or Text係数My1.Text = "" Or Text係数My2.Text = "" Then
                    MessageBox.Show(ml.Υΐ, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Return
                End If

            ElseIf スラ = 5 Then

                If Text係数Mx1.Text = "" Or Text係数Mx2.Text = "" Or Text係数My2.Text = "" Then
                    MessageBox.Show(ml.Υΐ, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Return
                End If

            Else

                If Text係数Mx1.Text = "" Or Text係数Mx2.Text = "" Or Text係数My1.Text = "" Or Text係数My2.Text = "" Then
                    MessageBox.Show(ml.Υΐ, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Return
                End If

            End If
        End If

        'スラブ厚切り捨て
        Dim Ba As Integer
        ' Fix truncates toward zero, so "18.7" becomes 18 and the box is rewritten as "18" before
        ' any later check, even one that then rejects it.
        Ba = Fix(Val(Textスラブ断面厚.Text))
        Textスラブ断面厚.Text = Ba

        '支持状況
        If Radioスラブ条件1.Checked = True Then
            ' Only the first checked condition radio sets the support label; if none is checked
            ' the label keeps its old text.
            Labelスラブ断面支持.Text = ml.ΥΑ
        ElseIf Radioスラブ条件2.Checked = True Then
            Labelスラブ断面支持.Text = ml.ΥΒ
        ElseIf Radioスラブ条件3.Checked = True Then
            Labelスラブ断面支持.Text = ml.ΥΓ
        ElseIf Radioスラブ条件4.Checked = True Then
            Labelスラブ断面支持.Text = ml.ΥΔ
        ElseIf Radioスラブ条件5.Checked = True Then
            Labelスラブ断面支持.Text = ml.ΥΕ
        ElseIf Radioスラブ条件6.Checked = True Then
            Labelスラブ断面支持.Text = ml.ΥΖ
        ElseIf Radioスラブ条件7.Checked = True Then
            Labelスラブ断面支持.Text = ml.ΥΗ
        ElseIf Radioスラブ条件8.Checked = True Then
            Labelスラブ断面支持.Text = ml.ΥΘ
        ElseIf Radioスラブ条件9.Checked = True Then
            Labelスラブ断面支持.Text = ml.ΥΙ
        ElseIf Radioスラブ条件10.Checked = True Then
            Labelスラブ断面支持.Text = ml.ΥΚ
        End If

        '基礎スラブの場合
        If Ba < 15 Then
            MessageBox.Show(ml.ΥΛ, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return
        ElseIf Radioスラブ配筋1.Checked Then
            ' From 20 upward the user is offered the second reinforcement option; Yes switches the
            ' radio and returns without computing, so the button must be pressed again, while No
            ' goes on with the half-thickness depth.
            If Ba >= 20 Then
                Dim result As DialogResult
                result = MessageBox.Show(ml.ΥΜ, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                If result = vbYes Then
                    Radioスラブ配筋2.Checked = True
                    Return
                End If
            End If
            ' The thickness box now holds the truncated integer, so a thickness of 18 gives d = 9
            ' for all four positions.
            Textスラブ断面d1.Text = Val(Textスラブ断面厚.Text) / 2
            Textスラブ断面d2.Text = Val(Textスラブ断面厚.Text) / 2
            Textスラブ断面d3.Text = Val(Textスラブ断面厚.Text) / 2
            Textスラブ断面d4.Text = Val(Textスラブ断面厚.Text) / 2
            MessageBox.Show(ml.ΥΞ, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ElseIf Radioスラブ配筋2.Checked Then
            ' A thickness of exactly 15 is not accepted with the second option; the radio is
            ' switched back to the first option and nothing is computed.
            If Ba = 15 Then
                MessageBox.Show(ml.ΥΟ, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Radioスラブ配筋1.Checked = True
                Return
            End If
            ' Depth is the thickness less 7, so 20 gives 13 and 16 gives 9; if neither
            ' reinforcement radio is checked the d boxes keep their previous values.
            Textスラブ断面d1.Text = Val(Textスラブ断面厚.Text) - 7
            Textスラブ断面d2.Text = Val(Textスラブ断面厚.Text) - 7
            Textスラブ断面d3.Text = Val(Textスラブ断面厚.Text) - 7
            Textスラブ断面d4.Text = Val(Textスラブ断面厚.Text) - 7
            MessageBox.Show(ml.ΥΠ, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If

        'jの丸め
        Labelスラブ断面j1.Text = Format(Fix(Val(Textスラブ断面d1.Text) * 0.875 * 100) / 100, ml.kfa)
        Labelスラブ断面j2.Text = Format(Fix(Val(Textスラブ断面d2.Text) * 0.875 * 100) / 100, ml.kfa)
        Labelスラブ断面j3.Text = Format(Fix(Val(Textスラブ断面d3.Text) * 0.875 * 100) / 100, ml.kfa)
        Labelスラブ断面j4.Text = Format(Fix(Val(Textスラブ断面d4.Text) * 0.875 * 100) / 100, ml.kfa)

        '入力データを表示欄に反映
        Labelスラブ断面符号.Text = Textスラブ断面符号.Text
        Labelスラブ断面短辺長.Text = Textスラブ断面短辺長.Text
        Labelスラブ断面長辺長.Text = Textスラブ断面長辺長.Text
        Labelスラブ断面厚.Text = Textスラブ断面厚.Text

        ' Called only after validation has passed and the d, j and display labels have been set.
        Call Settejia2L()

        MessageBox.Show(ml.ΥΡ, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Return


    End Sub


End Class
