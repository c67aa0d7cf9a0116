' Restores the maincad form when this editing form closes, and computes the rotated corner points
' of a rectangle entered through this form's text boxes. On closing, b re-enables maincad's menus
' and panels and clears the selection highlight that matches mh.WorkSentakuSyile. It also sets a
' status message, saves this form's position into mh.KoFormSettei, resets shared mh counters, and
' finally asks maincad to redraw. CalcSutiNyurokuCorners calls CalcSutiNyurokuEnds first, builds
' the four unrotated corners from SutiNyurokuEnds, and rotates them by the angle in Text回転角度. It
' then writes the angle, the lengths and the corners to mh. Both methods pass their results
' through state on mh and maincad, not through return values.
Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only read in the shown code; when False, the closing handler skips the menu and panel
    ''' restore blocks, but the highlight clearing for non-35 work styles still runs.
    ''' </summary>
    Private FormLoaded As Boolean

    ''' <summary>
    ''' Runs on every close of this form, whatever the reason; the order is UI restore, highlight
    ''' and status cleanup, position save, state reset, then a redraw of maincad.
    ''' </summary>
    Private Sub b(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim work As String = ""
        ' When WorkStyle is 35, the menus are restored instead in the ElseIf FormLoaded branch further
        ' down.
        If mh.WorkStyle <> 35 And FormLoaded = True Then
            ' The load history item is re-enabled only when KOJIFOLDACount is above zero, so with
            ' a count of zero it stays disabled.
            My.Forms.maincad.ファイルToolStripMenuItem.Enabled = True
            If mh.KOJIFOLDACount > 0 Then
                My.Forms.maincad.読込履歴ToolStripMenuItem.Enabled = True
            End If
            My.Forms.maincad.編集ToolStripMenuItem.Enabled = True
            My.Forms.maincad.通り芯編集ToolStripMenuItem.Enabled = True
            My.Forms.maincad.表示ToolStripMenuItem.Enabled = True
            My.Forms.maincad.印刷ToolStripMenuItem.Enabled = True
            My.Forms.maincad.環境設定ToolStripMenuItem.Enabled = True
            My.Forms.maincad.ヘルプToolStripMenuItem.Enabled = True
            ' Pumps pending window messages before the panels are re-enabled, so other queued
            ' handlers can run in the middle of this close.
            Application.DoEvents()
            My.Forms.maincad.Panel入力状態.Enabled = True
            My.Forms.maincad.GroupBox1.Enabled = True
            My.Forms.maincad.GroupBox2.Enabled = True
            My.Forms.maincad.ToolStrip1.Enabled = True
            My.Forms.maincad.TabControl1.Enabled = True
            My.Forms.maincad.Timer1.Enabled = False
            mh.SentakuZumiChk = False
        End If
        ' When ZokuseiHensyuChk is 1, only the drawing board and grid panel are re-enabled, and
        ' every highlight clearing and status update in the Else part is skipped.
        If mh.ZokuseiHensyuChk = 1 Then
            My.Forms.maincad.main_bord.Enabled = True
            My.Forms.maincad.Panelグリッド分割.Enabled = True
        Else
            ' The selection kind in WorkSentakuSyile picks which highlight to clear; each listed
            ' value clears one kind, and any unlisted value falls to the last Else branch.
            If mh.WorkStyle <> 35 Then
                If mh.WorkSentakuSyile = 1 Then
                    ClearKabeHighlight()
                ElseIf mh.WorkSentakuSyile = 9 Then
                    ClearJunTairyokuKabeHighlight()
                ElseIf mh.WorkSentakuSyile = 8 Then
                    ClearYukaKukakuHighlight()
                ElseIf mh.WorkSentakuSyile = 11 Then
                    ClearYukaGoseiHighlight()
                ElseIf mh.WorkSentakuSyile = 4 Then
                    ClearHariHighlight()
                ElseIf mh.WorkSentakuSyile = 20 Then
                    ClearBunkatuSelection()
                ElseIf mh.WorkSentakuSyile = 2 And mh.WorkStyle = 6 Then
                    ' Only when ToriSinHen equals ml.kjj is the user asked; answering No switches
                    ' the check mark to the 環境設定内容 item and unchecks the other two, while Yes
                    ' leaves the checks unchanged.
                    If mh.ToriSinHen = ml.kjj Then
                        If MessageBox.Show(ml.kjk, ml.kjl, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
                            My.Forms.maincad.環境設定内容ToolStripMenuItem.Checked = True
                            My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = False
                            My.Forms.maincad.デフォルトToolStripMenuItem.Checked = False
                        End If
                    End If
                    ' Runs for selection kind 2 under work style 6 whether or not the question was
                    ' shown, so the origin group is always re-enabled and the X direction is
                    ' always reselected.
                    My.Forms.maincad.Group原点.Enabled = True
                    My.Forms.maincad.RadioButtonＸ方向.Checked = True
                Else
                    ' Reached by every other selection kind, including 2 when WorkStyle is not 6,
                    ' and clears both the Hasira and Kabe highlights.
                    ClearHasiraHighlight()
                    ClearKabeHighlight()
                End If
                ' On this path the status text changes only under work style 6; any other style
                ' keeps whatever message maincad showed before.
                If mh.WorkStyle = 6 Then
                    If mh.WorkSentakuSyile = 1 Then
                        My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjm
                    ElseIf mh.WorkSentakuSyile = 0 Then
                        My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjn
                    ElseIf mh.WorkSentakuSyile = 6 Then
                        My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjn
                    ElseIf mh.WorkSentakuSyile = 3 Then
                    ElseIf mh.WorkSentakuSyile = 4 Then
                        My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjo
                    ElseIf mh.WorkSentakuSyile = 8 Then
                        My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjp
                        ' Selection kind 8 also unchecks the 床区画床剛性表示 item and re-enables seven
                        ' radio buttons in the area editing group.
                        My.Forms.maincad.床区画床剛性表示ToolStripMenuItem.Checked = False
                        My.Forms.maincad.RadioButton選択.Enabled = True
                        My.Forms.maincad.RadioButtonエリア削除.Enabled = True
                        My.Forms.maincad.RadioButton単線削除.Enabled = True
                        My.Forms.maincad.RadioButton耐壁線.Enabled = True
                        My.Forms.maincad.RadioButtonＸ方向.Enabled = True
                        My.Forms.maincad.RadioButtonＹ方向.Enabled = True
                        My.Forms.maincad.RadioButton三角編集.Enabled = True
                    ElseIf mh.WorkSentakuSyile = 9 Then
                        My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjq
                    ElseIf mh.WorkSentakuSyile = 10 Then
                        My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjn
                    ElseIf mh.WorkSentakuSyile = 11 Then
                        My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjr
                    End If
                End If
            ElseIf FormLoaded = True Then
                ' Work style 35 path: the 選択 radio button is forced on and drawFlag cleared before
                ' the status text is set, whatever the work style was doing.
                My.Forms.maincad.RadioButton選択.Checked = True
                mh.drawFlag = False
                If mh.WorkSentakuSyile = 1 Then
                    My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjm
                ElseIf mh.WorkSentakuSyile = 0 Then
                    My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjn
                ElseIf mh.WorkSentakuSyile = 6 Then
                    My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjn
                ElseIf mh.WorkSentakuSyile = 3 Then
                    ' Kind 3 picks between two messages: ml.kjs() when either TaiSinTokyu or
                    ' TaiHuTokyu exceeds 1 on a one-storey plan (Kaidate = 1), otherwise ml.kjt();
                    ' for example TaiSinTokyu = 2 with Kaidate = 2 gives ml.kjt().
                    If (mh.TaiSinTokyu > 1 Or mh.TaiHuTokyu > 1) And mh.Kaidate = 1 Then
                        My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjs()
                    Else
                        My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjt()
                    End If
                ElseIf mh.WorkSentakuSyile = 4 Then
                    My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjo
                ElseIf mh.WorkSentakuSyile = 8 Then
                    My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjp
                    My.Forms.maincad.床区画床剛性表示ToolStripMenuItem.Checked = False
                ElseIf mh.WorkSentakuSyile = 9 Then
                    My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjq
                ElseIf mh.WorkSentakuSyile = 10 Then
                    My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjn
                ElseIf mh.WorkSentakuSyile = 11 Then
                    My.Forms.maincad.ToolStripStatusLabel1.Text = ml.kjr
                End If
                ' Same restore as the top block, except that Panel入力状態 is not re-enabled and no
                ' DoEvents call is made.
                My.Forms.maincad.ファイルToolStripMenuItem.Enabled = True
                If mh.KOJIFOLDACount > 0 Then
                    My.Forms.maincad.読込履歴ToolStripMenuItem.Enabled = True
                End If
                My.Forms.maincad.編集ToolStripMenuItem.Enabled = True
                My.Forms.maincad.通り芯編集ToolStripMenuItem.Enabled = True
                My.Forms.maincad.表示ToolStripMenuItem.Enabled = True
                My.Forms.maincad.印刷ToolStripMenuItem.Enabled = True
                My.Forms.maincad.環境設定ToolStripMenuItem.Enabled = True
                My.Forms.maincad.ヘルプToolStripMenuItem.Enabled = True
                My.Forms.maincad.GroupBox1.Enabled = True
                My.Forms.maincad.GroupBox2.Enabled = True
                My.Forms.maincad.ToolStrip1.Enabled = True
                My.Forms.maincad.TabControl1.Enabled = True
                My.Forms.maincad.Timer1.Enabled = False
                mh.SentakuZumiChk = False
            End If
        End If
        ' Each selection kind saves this form's Left and Top into its own row of KoFormSettei, and
        ' the mapping is not one-to-one with the kind: for example 2 goes to row 5, 9 to row 7 and
        ' 10 to row 6; kinds not listed save nothing.
        If mh.WorkSentakuSyile = 1 Then
            mh.KoFormSettei(1, 0) = Me.Left
            mh.KoFormSettei(1, 1) = Me.Top
        ElseIf mh.WorkSentakuSyile = 0 Then
            mh.KoFormSettei(0, 0) = Me.Left
            mh.KoFormSettei(0, 1) = Me.Top
        ElseIf mh.WorkSentakuSyile = 2 Then
            mh.KoFormSettei(5, 0) = Me.Left
            mh.KoFormSettei(5, 1) = Me.Top
        ElseIf mh.WorkSentakuSyile = 3 Then
            mh.KoFormSettei(2, 0) = Me.Left
            mh.KoFormSettei(2, 1) = Me.Top
        ElseIf mh.WorkSentakuSyile = 4 Then
            mh.KoFormSettei(3, 0) = Me.Left
            mh.KoFormSettei(3, 1) = Me.Top
        ElseIf mh.WorkSentakuSyile = 6 Then
            mh.KoFormSettei(4, 0) = Me.Left
            mh.KoFormSettei(4, 1) = Me.Top
        ElseIf mh.WorkSentakuSyile = 9 Then
            mh.KoFormSettei(7, 0) = Me.Left
            mh.KoFormSettei(7, 1) = Me.Top
        ElseIf mh.WorkSentakuSyile = 10 Then
            mh.KoFormSettei(6, 0) = Me.Left
            mh.KoFormSettei(6, 1) = Me.Top
        ElseIf mh.WorkSentakuSyile = 11 Then
            mh.KoFormSettei(8, 0) = Me.Left
            mh.KoFormSettei(8, 1) = Me.Top
        ElseIf mh.WorkSentakuSyile = 8 Then
            mh.KoFormSettei(9, 0) = Me.Left
            mh.KoFormSettei(9, 1) = Me.Top
        ElseIf mh.WorkSentakuSyile = 13 Then
            mh.KoFormSettei(16, 0) = Me.Left
            mh.KoFormSettei(16, 1) = Me.Top
        ElseIf mh.WorkSentakuSyile = 12 Then
            mh.KoFormSettei(17, 0) = Me.Left
            mh.KoFormSettei(17, 1) = Me.Top
        ElseIf mh.WorkSentakuSyile = 20 Then
            mh.KoFormSettei(20, 0) = Me.Left
            mh.KoFormSettei(20, 1) = Me.Top
        End If
        ' The companion zokuseihensyu1 form is closed together with this one whenever the flag
        ' says it is open.
        If mh.ZokuseiHensyu1FormChk = True Then
            My.Forms.zokuseihensyu1.Close()
        End If
        ' Clears the shared counters so the next selection begins from zero; ZokuseiHensyuFormChk
        ' is set False to mark this form as closed.
        mh.YukaZokuSei = 0
        mh.WWorkLine = 0
        mh.SinWorkLine = 0
        mh.SentakuKaku4Count = 0
        mh.SentakuKaku3Count = 0
        mh.SentakuTakakuYukaCount = 0
        mh.ZokuseiHensyuFormChk = False
        ' IdoHukusyaChk is reset only under work style 112; other styles leave it as it is.
        If mh.WorkStyle = 112 Then
            mh.IdoHukusyaChk = False
        End If
        ' Timer2 follows JidoHozonChk, so a close never leaves that timer in a state that differs
        ' from the flag.
        If mh.JidoHozonChk = True Then
            My.Forms.maincad.Timer2.Enabled = True
        Else
            My.Forms.maincad.Timer2.Enabled = False
        End If
        ' Redraws maincad last, after every flag above has been reset, so the picture reflects the
        ' cleared selection.
        My.Forms.maincad.GamenSaihyoji()
    End Sub
    ''' <summary>
    ''' Produces four corners rotated about the coordinate origin (0, 0), not about the rectangle's
    ''' centre, and stores them in mh.SutiNyurokuZahyo.
    ''' </summary>
    Private Sub CalcSutiNyurokuCorners()
        Dim angleRad As Object
        Dim i As Integer
        Dim cosValue As Object
        Dim sinValue As Object
        ' These values are Object, so the arithmetic below is late bound; pi is the literal
        ' 3.14159265, so angles carry that precision.
        Dim pi As Object = 3.14159265
        Dim degToRad As Object = pi / 180
        ' SutiNyurokuEnds is read right after CalcSutiNyurokuEnds(), so this call must stay ahead of the corner setup.
        CalcSutiNyurokuEnds()
        '始点１
        SutiNyurokuCornerPoints(1, 0) = SutiNyurokuEnds(0)
        ' Row 1 holds unrotated corners as x,y pairs: Ends(0) and (1) give x, and Ends(2) and (3)
        ' give y, so the pairs walk the edge as (E0,E3), (E1,E3), (E1,E2), (E0,E2).
        SutiNyurokuCornerPoints(1, 1) = SutiNyurokuEnds(3)
        '始点２
        SutiNyurokuCornerPoints(1, 2) = SutiNyurokuEnds(1)
        SutiNyurokuCornerPoints(1, 3) = SutiNyurokuEnds(3)
        '終点２
        SutiNyurokuCornerPoints(1, 4) = SutiNyurokuEnds(1)
        SutiNyurokuCornerPoints(1, 5) = SutiNyurokuEnds(2)
        '終点１
        SutiNyurokuCornerPoints(1, 6) = SutiNyurokuEnds(0)
        SutiNyurokuCornerPoints(1, 7) = SutiNyurokuEnds(2)
        ' An empty box means 0 degrees and is refilled with ml.kfb; otherwise only values strictly
        ' between -90 and 90 are kept, so "45" stays 45 while "90", "120" or non-numeric text
        ' become 0, and the box is rewritten with the value used.
        If Text回転角度.Text = "" Then
            mh.HooiKaiten = 0
            Text回転角度.Text = ml.kfb
        Else
            If (Val(Text回転角度.Text) > -90 And Val(Text回転角度.Text) < 90) Then
                mh.HooiKaiten = Val(Text回転角度.Text)
            Else
                mh.HooiKaiten = 0
            End If
            Text回転角度.Text = mh.HooiKaiten
        End If
        ' Standard 2D rotation: x' = x·cos − y·sin and y' = x·sin + y·cos; at 30 degrees the
        ' corner (10, 0) becomes about (8.66, 5).
        angleRad = mh.HooiKaiten * degToRad
        cosValue = Math.Cos(angleRad)
        sinValue = Math.Sin(angleRad)
        ' Row 0 receives the rotated copy of each of the four row 1 pairs, indexed 2i for x and
        ' 2i+1 for y.
        For i = 0 To 3
            SutiNyurokuCornerPoints(0, i * 2) = SutiNyurokuCornerPoints(1, i * 2) * cosValue - SutiNyurokuCornerPoints(1, i * 2 + 1) * sinValue
            SutiNyurokuCornerPoints(0, i * 2 + 1) = SutiNyurokuCornerPoints(1, i * 2) * sinValue + SutiNyurokuCornerPoints(1, i * 2 + 1) * cosValue
        Next
        mh.SutiNyurokuData(17) = mh.HooiKaiten
        ' The lengths stored here come from the text boxes, not from SutiNyurokuEnds.
        mh.SutiNyurokuData(18) = Val(TextＸ方向長.Text)
        mh.SutiNyurokuData(19) = Val(TextＹ方向長.Text)
        '始点１
        mh.SutiNyurokuZahyo(0, 0) = SutiNyurokuCornerPoints(0, 0)
        ' Rows 0–3 of SutiNyurokuZahyo take the rotated corners in the same edge order as row 1.
        mh.SutiNyurokuZahyo(0, 1) = SutiNyurokuCornerPoints(0, 1)
        '始点２
        mh.SutiNyurokuZahyo(1, 0) = SutiNyurokuCornerPoints(0, 2)
        mh.SutiNyurokuZahyo(1, 1) = SutiNyurokuCornerPoints(0, 3)
        '終点２
        mh.SutiNyurokuZahyo(2, 0) = SutiNyurokuCornerPoints(0, 4)
        mh.SutiNyurokuZahyo(2, 1) = SutiNyurokuCornerPoints(0, 5)
        '終点１
        mh.SutiNyurokuZahyo(3, 0) = SutiNyurokuCornerPoints(0, 6)
        mh.SutiNyurokuZahyo(3, 1) = SutiNyurokuCornerPoints(0, 7)
    End Sub
End Class
