' Stores and clears entries for up to six ground-pressure cases and ten slab-section cases, and
' checks and confirms foundation-beam saves before handing off to tal. Each save copies the
' current control values into one row of the shared ma.mh.Beta接地圧 or ma.mh.Betaスラブ array, chosen
' by stk or Stklm, and renames the matching radio button to the entered symbol. Each delete asks
' for confirmation, blanks that row and resets the controls to empty text or to defaults from
' ma.ml. The ground-pressure and slab save and delete paths set ma.mh.ベタ基礎登録Chk to True. The save
' paths then copy that flag into six more ma.mh members.
Option Explicit On
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row index of the current ground-pressure case in ma.mh.Beta接地圧. Values 0 to 5 map to
    ''' Radio接地圧1 to Radio接地圧6.
    ''' </summary>
    Dim stk As Integer
    ''' <summary>
    ''' Row index of the current slab section in ma.mh.Betaスラブ. Values 0 to 9 map to Radioスラブ断面1 to
    ''' Radioスラブ断面10.
    ''' </summary>
    Dim Stklm As Integer
    ''' <summary>
    ''' Stored as column 3 of the slab row on save, so it must already hold the selected option when
    ''' the save runs.
    ''' </summary>
    Dim Stkuv As Integer
    ''' <summary>
    ''' chkuv and chklam are stored unchanged as columns 57 and 56 of the slab row on save.
    ''' </summary>
    Dim chkuv As Boolean
    Dim chklam As Integer

    '//接地圧算定登録
    Private Sub Settejia1()

        ' The flag is set first because the six ma.mh members at the end of this method are copied
        ' from it, so after a save they all read True.
        ma.mh.ベタ基礎登録Chk = True
        ' Only the radio button for the active slot is renamed, so the selector shows each case by
        ' its slab symbol. An stk outside 0 to 5 renames none.
        If stk = 0 Then
            Radio接地圧1.Text = Text接地圧スラブ符号.Text
        ElseIf stk = 1 Then
            Radio接地圧2.Text = Text接地圧スラブ符号.Text
        ElseIf stk = 2 Then
            Radio接地圧3.Text = Text接地圧スラブ符号.Text
        ElseIf stk = 3 Then
            Radio接地圧4.Text = Text接地圧スラブ符号.Text
        ElseIf stk = 4 Then
            Radio接地圧5.Text = Text接地圧スラブ符号.Text
        ElseIf stk = 5 Then
            Radio接地圧6.Text = Text接地圧スラブ符号.Text
        End If
        ' Columns 0 to 19 hold one case: the symbol, the allowable bearing capacity, the
        ' short-term check as a Boolean, and the two superstructure weights. The rest are the
        ' computed values shown in the labels. Label text is saved as displayed, so the labels
        ' must already show current results.
        ma.mh.Beta接地圧(stk, 0) = Text接地圧スラブ符号.Text
        ma.mh.Beta接地圧(stk, 1) = Text許容支持力度.Text
        ma.mh.Beta接地圧(stk, 2) = Check短期接地圧検討.Checked
        ma.mh.Beta接地圧(stk, 3) = Text接地圧上屋重量1.Text
        ma.mh.Beta接地圧(stk, 4) = Text接地圧上屋重量2.Text
        ma.mh.Beta接地圧(stk, 5) = Label接地圧基礎重量.Text
        ma.mh.Beta接地圧(stk, 6) = Text接地圧スラブ厚.Text
        ma.mh.Beta接地圧(stk, 7) = Label接地圧重量合計1.Text
        ma.mh.Beta接地圧(stk, 8) = Label接地圧重量合計2.Text
        ma.mh.Beta接地圧(stk, 9) = Label接地圧Whe.Text
        ma.mh.Beta接地圧(stk, 10) = Label接地圧Whw.Text
        ma.mh.Beta接地圧(stk, 11) = Label接地圧Wh.Text
        ma.mh.Beta接地圧(stk, 12) = Label接地圧長期σ1.Text
        ma.mh.Beta接地圧(stk, 13) = Label接地圧短期σ1.Text
        ma.mh.Beta接地圧(stk, 14) = Label長期接地圧検討1.Text
        ma.mh.Beta接地圧(stk, 15) = Label短期接地圧検討1.Text
        ma.mh.Beta接地圧(stk, 16) = Label接地圧長期σ2.Text
        ma.mh.Beta接地圧(stk, 17) = Label接地圧短期σ2.Text
        ma.mh.Beta接地圧(stk, 18) = Label長期接地圧検討2.Text
        ma.mh.Beta接地圧(stk, 19) = Label短期接地圧検討2.Text

        ' Each of these six members receives the flag value just set, which is True.
        ma.mh.stuvwxy = ma.mh.ベタ基礎登録Chk
        ma.mh.stuuwxy = ma.mh.ベタ基礎登録Chk
        ma.mh.stuvvxy = ma.mh.ベタ基礎登録Chk
        ma.mh.stuvxxy = ma.mh.ベタ基礎登録Chk
        ma.mh.sttvwxy = ma.mh.ベタ基礎登録Chk
        ma.mh.stuwwxy = ma.mh.ベタ基礎登録Chk


    End Sub

    '//接地圧算定削除
    Private Sub DeleRyou11(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button接地圧削除.Click

        Dim FGH1 As Integer
        Dim msgstr As DialogResult


        ' The confirmation defaults to Yes (Button1). Its message and caption text come from
        ' ma.ml.
        msgstr = MessageBox.Show(ma.ml.ΣΙ(), ma.ml.kfm(), _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
        MessageBoxDefaultButton.Button1)

        If msgstr = Windows.Forms.DialogResult.Yes Then

            ma.mh.ベタ基礎登録Chk = True

            If stk = 0 Then
                Radio接地圧1.Text = ""
            ElseIf stk = 1 Then
                Radio接地圧2.Text = ""
            ElseIf stk = 2 Then
                Radio接地圧3.Text = ""
            ElseIf stk = 3 Then
                Radio接地圧4.Text = ""
            ElseIf stk = 4 Then
                Radio接地圧5.Text = ""
            ElseIf stk = 5 Then
                Radio接地圧6.Text = ""
            End If
            ' Columns 0 to 29 are blanked. That covers the 20 columns Settejia1 writes plus ten
            ' more, so column 2, which a save fills with a Boolean, also becomes an empty string.
            For FGH1 = 0 To 29
                ma.mh.Beta接地圧(stk, FGH1) = ""
            Next
            Text接地圧スラブ符号.Text = ""
            ' The allowable bearing capacity goes back to the default from ma.ml.kzp instead of
            ' empty text, and the short-term check box is cleared.
            Text許容支持力度.Text = ma.ml.kzp()
            Check短期接地圧検討.Checked = False
            Text接地圧上屋重量1.Text = ""
            Text接地圧上屋重量2.Text = ""
            Label接地圧基礎重量.Text = ""
            Text接地圧スラブ厚.Text = ""
            Label接地圧重量合計1.Text = ""
            Label接地圧重量合計2.Text = ""
            Label接地圧Whe.Text = ""
            Label接地圧Whw.Text = ""
            Label接地圧Wh.Text = ""
            Label接地圧長期σ1.Text = ""
            Label接地圧短期σ1.Text = ""
            Label長期接地圧検討1.Text = ""
            Label短期接地圧検討1.Text = ""
            Label接地圧長期σ2.Text = ""
            Label接地圧短期σ2.Text = ""
            Label長期接地圧検討2.Text = ""
            Label短期接地圧検討2.Text = ""

        End If

    End Sub


    ''' <summary>
    ''' Handles both slab save buttons. It writes nothing itself and calls Settejia2L only after two
    ''' checks pass and the user confirms.
    ''' </summary>
    Private Sub Settejia2(ByVal sender As Object, ByVal e As System.EventArgs) Handles Buttonスラブ断面保存.Click, Buttonスラブ断面保存2.Click

        ' All four design entries must be filled. A single empty box shows a warning and stops the
        ' save before any numeric check.
        If Textスラブ断面設計1.Text = "" Or Textスラブ断面設計2.Text = "" Or _
            Textスラブ断面設計3.Text = "" Or Textスラブ断面設計4.Text = "" Then
            MessageBox.Show(ma.ml.ΤҰ(), ma.ml.ª(), MessageBoxButtons.OK, _
            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' A row fails when its computed value is positive and smaller than the entered design
        ' value. Val turns empty or non-numeric text into 0, so a row with no computed result is
        ' skipped. Example: computed 200 with design 250 fails, while computed 200 with design
        ' 200, or computed 0 with any design, passes.
        If (Val(Labelスラブ断面計算1.Text) > 0 And Val(Labelスラブ断面計算1.Text) < Val(Textスラブ断面設計1.Text)) Or _
        (Val(Labelスラブ断面計算2.Text) > 0 And Val(Labelスラブ断面計算2.Text) < Val(Textスラブ断面設計2.Text)) Or _
        (Val(Labelスラブ断面計算3.Text) > 0 And Val(Labelスラブ断面計算3.Text) < Val(Textスラブ断面設計3.Text)) Or _
        (Val(Labelスラブ断面計算4.Text) > 0 And Val(Labelスラブ断面計算4.Text) < Val(Textスラブ断面設計4.Text)) Then
            MessageBox.Show(ma.ml.Τұ(), ma.ml.ª(), MessageBoxButtons.OK, _
            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Dim msgstr As DialogResult

        ' Choosing No leaves the stored row and the controls unchanged.
        msgstr = MessageBox.Show(ma.ml.ΣΛ(), ma.ml.kfm(), _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
        MessageBoxDefaultButton.Button1)

        If msgstr = Windows.Forms.DialogResult.Yes Then
            Settejia2L()
        End If

    End Sub

    ''' <summary>
    ''' Writes the current slab section into row Stklm of ma.mh.Betaスラブ, columns 0 to 57. The row
    ''' mixes control text, the Stkuv value and the Boolean check state.
    ''' </summary>
    Private Sub Settejia2L()

        ma.mh.ベタ基礎登録Chk = True
        ' An Stklm outside 0 to 9 renames no radio button, but the row is still written below.
        If Stklm = 0 Then
            Radioスラブ断面1.Text = Textスラブ断面符号.Text
        ElseIf Stklm = 1 Then
            Radioスラブ断面2.Text = Textスラブ断面符号.Text
        ElseIf Stklm = 2 Then
            Radioスラブ断面3.Text = Textスラブ断面符号.Text
        ElseIf Stklm = 3 Then
            Radioスラブ断面4.Text = Textスラブ断面符号.Text
        ElseIf Stklm = 4 Then
            Radioスラブ断面5.Text = Textスラブ断面符号.Text
        ElseIf Stklm = 5 Then
            Radioスラブ断面6.Text = Textスラブ断面符号.Text
        ElseIf Stklm = 6 Then
            Radioスラブ断面7.Text = Textスラブ断面符号.Text
        ElseIf Stklm = 7 Then
            Radioスラブ断面8.Text = Textスラブ断面符号.Text
        ElseIf Stklm = 8 Then
            Radioスラブ断面9.Text = Textスラブ断面符号.Text
        ElseIf Stklm = 9 Then
            Radioスラブ断面10.Text = Textスラブ断面符号.Text
        End If
        ma.mh.Betaスラブ(Stklm, 0) = Textスラブ断面符号.Text
        ma.mh.Betaスラブ(Stklm, 1) = Comboスラブ断面Fc.Text
        ma.mh.Betaスラブ(Stklm, 2) = Comboスラブ断面鉄筋強度.Text
        ' Column 3 takes the Stkuv field rather than a control, so Stkuv must be up to date before
        ' this runs.
        ma.mh.Betaスラブ(Stklm, 3) = Stkuv
        ma.mh.Betaスラブ(Stklm, 4) = Labelスラブ断面支持.Text
        ma.mh.Betaスラブ(Stklm, 5) = Textスラブ断面短辺長.Text
        ma.mh.Betaスラブ(Stklm, 6) = Textスラブ断面長辺長.Text
        ma.mh.Betaスラブ(Stklm, 7) = Textスラブ断面厚.Text
        ma.mh.Betaスラブ(Stklm, 8) = Checkスラブ断面短期計算.Checked
        ma.mh.Betaスラブ(Stklm, 9) = Textスラブ断面WL.Text
        ma.mh.Betaスラブ(Stklm, 10) = Textスラブ断面Wh.Text
        ma.mh.Betaスラブ(Stklm, 11) = Labelスラブ断面WWS.Text
        ma.mh.Betaスラブ(Stklm, 12) = Text係数Mx1.Text
        ma.mh.Betaスラブ(Stklm, 13) = Text係数Mx2.Text
        ma.mh.Betaスラブ(Stklm, 14) = Text係数My1.Text
        ma.mh.Betaスラブ(Stklm, 15) = Text係数My2.Text
        ma.mh.Betaスラブ(Stklm, 16) = Textスラブ断面d1.Text
        ma.mh.Betaスラブ(Stklm, 17) = Labelスラブ断面j1.Text
        ma.mh.Betaスラブ(Stklm, 18) = Textスラブ断面d2.Text
        ma.mh.Betaスラブ(Stklm, 19) = Labelスラブ断面j2.Text
        ma.mh.Betaスラブ(Stklm, 20) = Textスラブ断面d3.Text
        ma.mh.Betaスラブ(Stklm, 21) = Labelスラブ断面j3.Text
        ma.mh.Betaスラブ(Stklm, 22) = Textスラブ断面d4.Text
        ma.mh.Betaスラブ(Stklm, 23) = Labelスラブ断面j4.Text
        ma.mh.Betaスラブ(Stklm, 24) = Labelスラブ断面WL.Text
        ma.mh.Betaスラブ(Stklm, 25) = Labelスラブ断面長Wx1.Text
        ma.mh.Betaスラブ(Stklm, 26) = Labelスラブ断面長Wx2.Text
        ma.mh.Betaスラブ(Stklm, 27) = Labelスラブ断面長Wx3.Text
        ma.mh.Betaスラブ(Stklm, 28) = Labelスラブ断面長Wx4.Text
        ma.mh.Betaスラブ(Stklm, 29) = Labelスラブ断面長M1.Text
        ma.mh.Betaスラブ(Stklm, 30) = Labelスラブ断面長M2.Text
        ma.mh.Betaスラブ(Stklm, 31) = Labelスラブ断面長M3.Text
        ma.mh.Betaスラブ(Stklm, 32) = Labelスラブ断面長M4.Text
        ma.mh.Betaスラブ(Stklm, 33) = Labelスラブ断面WS.Text
        ma.mh.Betaスラブ(Stklm, 34) = Labelスラブ断面Wh.Text
        ma.mh.Betaスラブ(Stklm, 35) = Labelスラブ断面短Wx.Text
        ma.mh.Betaスラブ(Stklm, 36) = Labelスラブ断面短M1.Text
        ma.mh.Betaスラブ(Stklm, 37) = Labelスラブ断面短M2.Text
        ma.mh.Betaスラブ(Stklm, 38) = Labelスラブ断面短M3.Text
        ma.mh.Betaスラブ(Stklm, 39) = Labelスラブ断面短M4.Text
        ma.mh.Betaスラブ(Stklm, 40) = Labelスラブ断面at1.Text
        ma.mh.Betaスラブ(Stklm, 41) = Labelスラブ断面at2.Text
        ma.mh.Betaスラブ(Stklm, 42) = Labelスラブ断面at3.Text
        ma.mh.Betaスラブ(Stklm, 43) = Labelスラブ断面at4.Text
        ma.mh.Betaスラブ(Stklm, 44) = Comboスラブ断面鉄筋1.Text
        ma.mh.Betaスラブ(Stklm, 45) = Comboスラブ断面鉄筋2.Text
        ma.mh.Betaスラブ(Stklm, 46) = Comboスラブ断面鉄筋3.Text
        ma.mh.Betaスラブ(Stklm, 47) = Comboスラブ断面鉄筋4.Text
        ma.mh.Betaスラブ(Stklm, 48) = Labelスラブ断面計算1.Text
        ma.mh.Betaスラブ(Stklm, 49) = Labelスラブ断面計算2.Text
        ma.mh.Betaスラブ(Stklm, 50) = Labelスラブ断面計算3.Text
        ma.mh.Betaスラブ(Stklm, 51) = Labelスラブ断面計算4.Text
        ma.mh.Betaスラブ(Stklm, 52) = Textスラブ断面設計1.Text
        ma.mh.Betaスラブ(Stklm, 53) = Textスラブ断面設計2.Text
        ma.mh.Betaスラブ(Stklm, 54) = Textスラブ断面設計3.Text
        ma.mh.Betaスラブ(Stklm, 55) = Textスラブ断面設計4.Text
        ' Columns 56 and 57 take the chklam and chkuv fields as they stand at save time.
        ma.mh.Betaスラブ(Stklm, 56) = chklam
        ma.mh.Betaスラブ(Stklm, 57) = chkuv

        ' As in Settejia1, all six members take the True value of the flag.
        ma.mh.stuvwxy = ma.mh.ベタ基礎登録Chk
        ma.mh.stuuwxy = ma.mh.ベタ基礎登録Chk
        ma.mh.stuvvxy = ma.mh.ベタ基礎登録Chk
        ma.mh.stuvxxy = ma.mh.ベタ基礎登録Chk
        ma.mh.sttvwxy = ma.mh.ベタ基礎登録Chk
        ma.mh.stuwwxy = ma.mh.ベタ基礎登録Chk

    End Sub


    '//スラブ断面算定削除
    Private Sub DeleRyou21(ByVal sender As Object, ByVal e As System.EventArgs) Handles Buttonスラブ断面削除.Click, Buttonスラブ断面削除2.Click

        Dim Langth2 As Integer
        Dim GFERWRRR1 As Integer
        Dim Metimpd1 As Integer
        Dim msgstr As DialogResult

        ' This uses the same Yes-default confirmation as the ground-pressure delete. Nothing
        ' changes unless the user answers Yes.
        msgstr = MessageBox.Show(ma.ml.ΣΙ(), ma.ml.kfm(), _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
        MessageBoxDefaultButton.Button1)

        If msgstr = Windows.Forms.DialogResult.Yes Then

            ma.mh.ベタ基礎登録Chk = True

            If Stklm = 0 Then
                Radioスラブ断面1.Text = ""
            ElseIf Stklm = 1 Then
                Radioスラブ断面2.Text = ""
            ElseIf Stklm = 2 Then
                Radioスラブ断面3.Text = ""
            ElseIf Stklm = 3 Then
                Radioスラブ断面4.Text = ""
            ElseIf Stklm = 4 Then
                Radioスラブ断面5.Text = ""
            ElseIf Stklm = 5 Then
                Radioスラブ断面6.Text = ""
            ElseIf Stklm = 6 Then
                Radioスラブ断面7.Text = ""
            ElseIf Stklm = 7 Then
                Radioスラブ断面8.Text = ""
            ElseIf Stklm = 8 Then
                Radioスラブ断面9.Text = ""
            ElseIf Stklm = 9 Then
                Radioスラブ断面10.Text = ""
            End If

            ' Columns 0 to 69 are blanked, twelve more than the 58 that Settejia2L writes, so the
            ' whole row reads empty afterwards. The Stkuv, chklam and chkuv fields themselves are
            ' not reset here.
            For Langth2 = 0 To 69
                ma.mh.Betaスラブ(Stklm, Langth2) = ""
            Next

            Textスラブ断面符号.Text = ""
            ' The concrete and rebar strength combos return to defaults from ma.ml rather than
            ' empty text, and Radioスラブ条件1 is selected again.
            Comboスラブ断面Fc.Text = ma.ml.ΤҖ()
            Comboスラブ断面鉄筋強度.Text = ma.ml.Τҗ()
            Radioスラブ条件1.Checked = True
            Textスラブ断面短辺長.Text = ""
            Textスラブ断面長辺長.Text = ""
            Textスラブ断面厚.Text = ""
            Checkスラブ断面短期計算.Checked = False
            Textスラブ断面WL.Text = ""
            Textスラブ断面Wh.Text = ""
            Labelスラブ断面WWS.Text = ""

            Text係数Mx1.Text = ""
            Text係数Mx2.Text = ""
            Text係数My1.Text = ""
            Text係数My2.Text = ""

            Textスラブ断面d1.Text = ""
            Labelスラブ断面j1.Text = ""
            Textスラブ断面d2.Text = ""
            Labelスラブ断面j2.Text = ""
            Textスラブ断面d3.Text = ""
            Labelスラブ断面j3.Text = ""
            Textスラブ断面d4.Text = ""
            Labelスラブ断面j4.Text = ""

            Labelスラブ断面長Wx1.Text = ""
            Labelスラブ断面長M1.Text = ""
            Labelスラブ断面長M2.Text = ""
            Labelスラブ断面長M3.Text = ""
            Labelスラブ断面長M4.Text = ""
            Labelスラブ断面WS.Text = ""
            Labelスラブ断面Wh.Text = ""
            Labelスラブ断面短Wx.Text = ""
            Labelスラブ断面短M1.Text = ""
            Labelスラブ断面短M2.Text = ""
            Labelスラブ断面短M3.Text = ""
            Labelスラブ断面短M4.Text = ""
            Labelスラブ断面at1.Text = ""
            Labelスラブ断面at2.Text = ""
            Labelスラブ断面at3.Text = ""
            Labelスラブ断面at4.Text = ""
            ' All four rebar combos reset to the same ma.ml.ΣΞ default.
            Comboスラブ断面鉄筋1.Text = ma.ml.ΣΞ()
            Comboスラブ断面鉄筋2.Text = ma.ml.ΣΞ()
            Comboスラブ断面鉄筋3.Text = ma.ml.ΣΞ()
            Comboスラブ断面鉄筋4.Text = ma.ml.ΣΞ()
            Labelスラブ断面計算1.Text = ""
            Labelスラブ断面計算2.Text = ""
            Labelスラブ断面計算3.Text = ""
            Labelスラブ断面計算4.Text = ""
            Textスラブ断面設計1.Text = ""
            Textスラブ断面設計2.Text = ""
            Textスラブ断面設計3.Text = ""
            Textスラブ断面設計4.Text = ""
            Radioスラブ配筋1.Checked = True

            ' The summary labels and judgement indicators are cleared as well, so no result from
            ' the deleted section stays on screen.
            Labelスラブ断面符号.Text = ""
            Labelスラブ断面短辺長.Text = ""
            Labelスラブ断面長辺長.Text = ""
            Labelスラブ断面WL.Text = ""
            Labelスラブ断面長Wx1.Text = ""
            Labelスラブ断面長Wx2.Text = ""
            Labelスラブ断面長Wx3.Text = ""
            Labelスラブ断面長Wx4.Text = ""
            Label計算判定1.Visible = False
            Label計算判定2.Visible = False
            Labelスラブ厚判定1.Text = ""
            Labelスラブ厚判定2.Text = ""

        End If

    End Sub


    '//基礎梁断面算定(登録)
    Private Sub Settejia5(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button基礎梁保存.Click, Button基礎梁保存2.Click

        ' All three main-bar design entries are required. If one is empty, a warning is shown and
        ' the method stops before any numeric comparison.
        If Text基礎梁主筋設計a.Text = "" Or Text基礎梁主筋設計c.Text = "" Or _
            Text基礎梁主筋設計b.Text = "" Then
            MessageBox.Show(ma.ml.ΤҢ(), ma.ml.ª(), MessageBoxButtons.OK, _
            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The stirrup design entry is checked separately, so it gets its own warning text from
        ' ma.ml.
        If Text基礎梁あばら筋設計.Text = "" Then
            MessageBox.Show(ma.ml.Τң(), ma.ml.ª(), MessageBoxButtons.OK, _
            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Each main-bar design value must be at least its computed value. Example: computed 3.2
        ' with design 3 fails, while design 4 passes. An empty computed label counts as 0 and
        ' never fails.
        If (Val(Label基礎梁主筋計算a.Text) > Val(Text基礎梁主筋設計a.Text)) Or _
          (Val(Label基礎梁主筋計算c.Text) > Val(Text基礎梁主筋設計c.Text)) Or _
            (Val(Label基礎梁主筋計算b.Text) > Val(Text基礎梁主筋設計b.Text)) Then
            MessageBox.Show(ma.ml.ΤҮ(), ma.ml.ª(), MessageBoxButtons.OK, _
            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Stirrups are checked the opposite way: the design value may not exceed the computed one.
        ' Example: computed 200 with design 150 passes, but design 250 fails. An empty computed
        ' label counts as 0, so any positive design fails.
        If Val(Label基礎梁あばら筋計算.Text) < Val(Text基礎梁あばら筋設計.Text) Then
            MessageBox.Show(ma.ml.Τү(), ma.ml.ª(), MessageBoxButtons.OK, _
            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Dim msgstr As DialogResult

        msgstr = MessageBox.Show(ma.ml.ΣΛ(), ma.ml.kfm(), _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
        MessageBoxDefaultButton.Button1)

        ' tal runs only after all four checks pass and the user confirms.
        If msgstr = Windows.Forms.DialogResult.Yes Then
            tal()
        End If

    End Sub


End Class
