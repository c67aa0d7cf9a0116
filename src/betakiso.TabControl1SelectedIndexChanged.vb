' Handles every tab switch on this form in two phases. First, keyed on ActiveTabKind (the tab
' being left), it compares the stored values in mh's arrays for the current row with what the
' screen shows and, on a mismatch, offers to save through that tab's save routine. Second, it
' picks the new tab by caption and records it in ActiveTabKind. For the ground-pressure, slab and
' foundation-beam tabs it then scans rows 0 to 5 or 0 to 9 for weights that no longer match
' maincad's fields, or for horizontal loads that no longer match mh.Beta水平荷重(63), and warns about
' the first mismatch. The horizontal-load tab fills its fields while 水平荷重Filling is True, and a
' caption matching none of the checked branches leaves ActiveTabKind unchanged.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every tab switch. It first uses ActiveTabKind, the tab being left, to offer saving any edits,
    ''' then sets ActiveTabKind to the new tab and checks that tab's stored loads against the main drawing.
    ''' </summary>
    Private Sub Y(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The single counter i is reused by every scanning loop below. Each loop sets it from its
        ' own start value, so nothing carries over between branches.
        Dim i As Integer = 0
        並替ToolStripMenuItem.Enabled = True
        複写ToolStripMenuItem.Enabled = True
        スラブWLCopyその他Next = True
        ' bhy is set to True on every switch, before any branch runs, so it is True regardless of
        ' which tab is being left or entered.
        bhy = True
        If (ActiveTabKind = 1) Then
            ' Val turns text into numbers, so blank and "0" count as equal, and so do "1.50" and
            ' "1.5". Only columns 12, 13, 16 and 17 of row 接地圧Row are compared with the four σ
            ' labels.
            If (Val(mh.Beta接地圧(接地圧Row, 12)) <> Val(Label接地圧長期σ1.Text)) Or (Val(mh.Beta接地圧(接地圧Row, 13)) <> Val(Label接地圧短期σ1.Text)) Or (Val(mh.Beta接地圧(接地圧Row, 16)) <> Val(Label接地圧長期σ2.Text)) Or (Val(mh.Beta接地圧(接地圧Row, 17)) <> Val(Label接地圧短期σ2.Text)) Then
                ' Yes saves through Settejia1. No leaves the stored values as they are and moves on.
                If MessageBox.Show(ml.Τѓ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Call Settejia1()
                End If
            End If
        ElseIf (ActiveTabKind = 2) Then
            ' Slab columns 48 to 51 are compared with the four calculation labels and columns 52
            ' to 55 with the four design text boxes, all through Val. A difference in any one of
            ' the eight pairs triggers the prompt.
            If (Val(mh.Betaスラブ(スラブRow, 48)) <> Val(Labelスラブ断面計算1.Text)) Or (Val(mh.Betaスラブ(スラブRow, 49)) <> Val(Labelスラブ断面計算2.Text)) Or (Val(mh.Betaスラブ(スラブRow, 50)) <> Val(Labelスラブ断面計算3.Text)) Or (Val(mh.Betaスラブ(スラブRow, 51)) <> Val(Labelスラブ断面計算4.Text)) Or (Val(mh.Betaスラブ(スラブRow, 52)) <> Val(Textスラブ断面設計1.Text)) Or (Val(mh.Betaスラブ(スラブRow, 53)) <> Val(Textスラブ断面設計2.Text)) Or (Val(mh.Betaスラブ(スラブRow, 54)) <> Val(Textスラブ断面設計3.Text)) Or (Val(mh.Betaスラブ(スラブRow, 55)) <> Val(Textスラブ断面設計4.Text)) Then
                If MessageBox.Show(ml.Τє(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    ' Runs only on Yes. On No the stored columns 48 to 55 keep their old values.
                    Call Settejia2L()
                End If
            End If
        ElseIf (ActiveTabKind = 3) Then
            ' The pairs are not in column order: column 45 is checked against 設計c and column 46
            ' against 設計b. Column 60 holds the stirrup design value.
            If (Val(mh.Beta基礎梁(基礎梁Row, 44)) <> Val(Text基礎梁主筋設計a.Text)) Or (Val(mh.Beta基礎梁(基礎梁Row, 45)) <> Val(Text基礎梁主筋設計c.Text)) Or (Val(mh.Beta基礎梁(基礎梁Row, 46)) <> Val(Text基礎梁主筋設計b.Text)) Or (Val(mh.Beta基礎梁(基礎梁Row, 60)) <> Val(Text基礎梁あばら筋設計.Text)) Then
                If MessageBox.Show(ml.Τѕ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Call tal()
                End If
            End If
        ElseIf (ActiveTabKind = 4) Then
            ' A blank label also gives Val 0. With no horizontal load, the three short-term
            ' checkboxes are disabled and also unchecked, so no short-term option stays selected
            ' from earlier.
            If (Val(Label水平採用Wh.Text) = 0) Then
                Check短期接地圧検討.Enabled = False
                Checkスラブ断面短期計算.Enabled = False
                Check基礎梁短期計算.Enabled = False
                Check短期接地圧検討.Checked = False
                Checkスラブ断面短期計算.Checked = False
                Check基礎梁短期計算.Checked = False
            Else
                Check短期接地圧検討.Enabled = True
                Checkスラブ断面短期計算.Enabled = True
                Check基礎梁短期計算.Enabled = True
                ' The save prompt is offered only when a non-zero Wh is shown and it differs from
                ' the stored value in element 63.
                If (Val(mh.Beta水平荷重(63)) <> Val(Label水平採用Wh.Text)) Then
                    If MessageBox.Show(ml.Τі(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        ' mh.ベタ基礎登録Chk is set to True only on Yes, and it is set before tab() is
                        ' called.
                        mh.ベタ基礎登録Chk = True
                        Call tab()
                    End If
                End If
            End If
        ElseIf (ActiveTabKind = 5) Then
            ' The code and the check-result text (columns 0 and 17) are compared as strings, so
            ' any textual difference counts. The four numeric columns 7, 9, 13 and 15 go through
            ' Val.
            If (Text人通口符号.Text <> mh.Beta人通口(人通口Row, 0)) Or (Val(Text人通口配筋距離1.Text) <> Val(mh.Beta人通口(人通口Row, 7))) Or (Val(Text人通口配筋本数1.Text) <> Val(mh.Beta人通口(人通口Row, 9))) Or (Val(Label人通口配筋断面積1.Text) <> Val(mh.Beta人通口(人通口Row, 13))) Or (Val(Label人通口配筋必要断面積1.Text) <> Val(mh.Beta人通口(人通口Row, 15))) Or (Label人通口配筋断面積検討1.Text <> mh.Beta人通口(人通口Row, 17)) Then
                If MessageBox.Show(ml.ΣΜ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Call 人通口データ保存処理()
                End If
            End If

        End If
        ' Tabs are matched by caption text from ml, not by index. ActiveTabKind is updated here so the next
        ' switch knows which tab's unsaved results to compare.
        If (TabControl1.SelectedTab.Text = ml.Τї()) Then
            ' The weight check below runs only when KeisanHoho is 11 and 建物重量選択Chk is True. Any
            ' other case uses the 簡 fields on maincad instead. If Kaidate is neither 0 nor 1, no
            ' weight check runs and control falls straight through to a5.
            ActiveTabKind = 1
            If (mh.KeisanHoho = 11) And (mh.建物重量選択Chk = True) Then
                If (mh.Kaidate = 0) Then
                    For i = 0 To 5
                        ' A row is skipped when its column 3 or the maincad value is zero or
                        ' blank, so only two positive weights that differ raise a warning.
                        If (Val(mh.Beta接地圧(i, 3)) > 0) And (Val(maincad.Text地耐力上屋平家.Text) > 0) Then
                            ' All six rows are scanned, but only row 接地圧Row and the on-screen fields
                            ' are cleared.
                            If Val(mh.Beta接地圧(i, 3)) <> Val(maincad.Text地耐力上屋平家.Text) Then
                                ' i + 1 gives a one-based row number for the message. For example,
                                ' a mismatch at i = 2 puts "3" in front of the text from ml.Τј().
                                MessageBox.Show(i + 1 & ml.Τј(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                Text接地圧上屋重量1.Text = ""
                                Text接地圧上屋重量2.Text = ""
                                Label接地圧基礎重量.Text = ""
                                Label接地圧重量合計1.Text = ""
                                Label接地圧重量合計2.Text = ""
                                ' Columns 3, 4, 5, 7 and 8 are cleared, but column 6 is left
                                ' alone.
                                mh.Beta接地圧(接地圧Row, 3) = ""
                                mh.Beta接地圧(接地圧Row, 4) = ""
                                mh.Beta接地圧(接地圧Row, 5) = ""
                                mh.Beta接地圧(接地圧Row, 7) = ""
                                mh.Beta接地圧(接地圧Row, 8) = ""
                                ' The jump leaves the loop at the first mismatch, so at most one
                                ' weight warning is shown per switch.
                                GoTo a5
                            End If
                        End If
                    Next
                ElseIf (mh.Kaidate = 1) Then
                    ' When Kaidate is 1, each row is checked twice. Column 3 is checked against
                    ' the その他 field and column 4 against the 平家 field, and column 3 is tested
                    ' first, so its warning wins when both differ.
                    For i = 0 To 5
                        If (Val(mh.Beta接地圧(i, 3)) > 0) And (Val(maincad.Text地耐力上屋その他.Text) > 0) Then
                            If Val(mh.Beta接地圧(i, 3)) <> Val(maincad.Text地耐力上屋その他.Text) Then
                                MessageBox.Show(i + 1 & ml.Τј(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                Text接地圧上屋重量1.Text = ""
                                Text接地圧上屋重量2.Text = ""
                                Label接地圧基礎重量.Text = ""
                                Label接地圧重量合計1.Text = ""
                                Label接地圧重量合計2.Text = ""
                                mh.Beta接地圧(接地圧Row, 3) = ""
                                mh.Beta接地圧(接地圧Row, 4) = ""
                                mh.Beta接地圧(接地圧Row, 5) = ""
                                mh.Beta接地圧(接地圧Row, 7) = ""
                                mh.Beta接地圧(接地圧Row, 8) = ""
                                GoTo a5
                            End If
                        End If
                        ' This branch runs only when column 3 either passed its test or was
                        ' skipped for being zero.
                        If (Val(mh.Beta接地圧(i, 4)) > 0) And (Val(maincad.Text地耐力上屋平家.Text) > 0) Then
                            If Val(mh.Beta接地圧(i, 4)) <> Val(maincad.Text地耐力上屋平家.Text) Then
                                MessageBox.Show(i + 1 & ml.Τј(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                Text接地圧上屋重量1.Text = ""
                                Text接地圧上屋重量2.Text = ""
                                Label接地圧基礎重量.Text = ""
                                Label接地圧重量合計1.Text = ""
                                Label接地圧重量合計2.Text = ""
                                mh.Beta接地圧(接地圧Row, 3) = ""
                                mh.Beta接地圧(接地圧Row, 4) = ""
                                mh.Beta接地圧(接地圧Row, 5) = ""
                                mh.Beta接地圧(接地圧Row, 7) = ""
                                mh.Beta接地圧(接地圧Row, 8) = ""
                                GoTo a5
                            End If
                        End If
                    Next
                End If
            Else
                ' This mirrors the branch above, but it reads the 簡 fields on maincad and shows
                ' the message from ml.Τљ() instead of ml.Τј().
                If (mh.Kaidate = 0) Then
                    For i = 0 To 5
                        If (Val(mh.Beta接地圧(i, 3)) > 0) And (Val(maincad.Text簡地耐力上屋平家.Text) > 0) Then
                            If Val(mh.Beta接地圧(i, 3)) <> Val(maincad.Text簡地耐力上屋平家.Text) Then
                                MessageBox.Show(i + 1 & ml.Τљ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                Text接地圧上屋重量1.Text = ""
                                Text接地圧上屋重量2.Text = ""
                                Label接地圧基礎重量.Text = ""
                                Label接地圧重量合計1.Text = ""
                                Label接地圧重量合計2.Text = ""
                                mh.Beta接地圧(接地圧Row, 3) = ""
                                mh.Beta接地圧(接地圧Row, 4) = ""
                                mh.Beta接地圧(接地圧Row, 5) = ""
                                mh.Beta接地圧(接地圧Row, 7) = ""
                                mh.Beta接地圧(接地圧Row, 8) = ""
                                GoTo a5
                            End If
                        End If
                    Next
                ElseIf (mh.Kaidate = 1) Then
                    For i = 0 To 5
                        ' For Kaidate 1 the column-3 test is the same as before, but it compares
                        ' against 簡地耐力上屋その他.
                        If (Val(mh.Beta接地圧(i, 3)) > 0) And (Val(maincad.Text簡地耐力上屋その他.Text) > 0) Then
                            If Val(mh.Beta接地圧(i, 3)) <> Val(maincad.Text簡地耐力上屋その他.Text) Then
                                MessageBox.Show(i + 1 & ml.Τљ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                Text接地圧上屋重量1.Text = ""
                                Text接地圧上屋重量2.Text = ""
                                Label接地圧基礎重量.Text = ""
                                Label接地圧重量合計1.Text = ""
                                Label接地圧重量合計2.Text = ""
                                mh.Beta接地圧(接地圧Row, 3) = ""
                                mh.Beta接地圧(接地圧Row, 4) = ""
                                mh.Beta接地圧(接地圧Row, 5) = ""
                                mh.Beta接地圧(接地圧Row, 7) = ""
                                mh.Beta接地圧(接地圧Row, 8) = ""
                                GoTo a5
                            End If
                        End If
                        ' The second test per row compares column 4 with the 簡 single-storey
                        ' field. A mismatch clears the same five cells as every other branch.
                        If (Val(mh.Beta接地圧(i, 4)) > 0) And (Val(maincad.Text簡地耐力上屋平家.Text) > 0) Then
                            If Val(mh.Beta接地圧(i, 4)) <> Val(maincad.Text簡地耐力上屋平家.Text) Then
                                MessageBox.Show(i + 1 & ml.Τљ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                Text接地圧上屋重量1.Text = ""
                                Text接地圧上屋重量2.Text = ""
                                Label接地圧基礎重量.Text = ""
                                Label接地圧重量合計1.Text = ""
                                Label接地圧重量合計2.Text = ""
                                mh.Beta接地圧(接地圧Row, 3) = ""
                                mh.Beta接地圧(接地圧Row, 4) = ""
                                mh.Beta接地圧(接地圧Row, 5) = ""
                                mh.Beta接地圧(接地圧Row, 7) = ""
                                mh.Beta接地圧(接地圧Row, 8) = ""
                                GoTo a5
                            End If
                        End If
                    Next
                End If
            End If
' This point is reached either after a weight warning or after the loop finishes with no mismatch,
' so the horizontal-load check always runs on entry to this tab.
a5:
            For i = 0 To 5
                ' Only rows whose column 2 equals ml.mxc() are considered, and only when both the
                ' stored load (element 63) and column 11 are positive.
                If (mh.Beta接地圧(i, 2) = ml.mxc()) And (Val(mh.Beta水平荷重(63)) > 0) And (Val(mh.Beta接地圧(i, 11)) > 0) Then
                    If Val(mh.Beta水平荷重(63)) <> Val(mh.Beta接地圧(i, 11)) Then
                        MessageBox.Show(i + 1 & ml.Τњ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Label接地圧Whe.Text = ""
                        Label接地圧Whw.Text = ""
                        Label接地圧Wh.Text = ""
                        mh.Beta接地圧(接地圧Row, 9) = ""
                        mh.Beta接地圧(接地圧Row, 10) = ""
                        mh.Beta接地圧(接地圧Row, 11) = ""
                        ' At most one horizontal-load warning is shown. Columns 9 to 11 of row 接地圧Row
                        ' are cleared.
                        GoTo a6
                    End If
                End If
            Next
a6:
            ' This always runs last, whether or not a warning was shown.
            Radio接地圧1.Checked = True
        ElseIf (TabControl1.SelectedTab.Text = ml.Τћ()) Then
            ' The sort and copy menu items turned on at the start are turned off again for this
            ' tab.
            ActiveTabKind = 4
            並替ToolStripMenuItem.Enabled = False
            複写ToolStripMenuItem.Enabled = False
            ' 水平荷重Filling is True only while Set水平荷重Defaults or Load水平荷重Fields runs here. It is reset right after.
            水平荷重Filling = True
            ' For Kaidate 0 the blank check covers only the first span's two text boxes and the
            ' two Z labels. For Kaidate 1 it also requires L21 and L22 to be blank. For any other
            ' Kaidate nothing is filled.
            If (mh.Kaidate = 0) Then
                ' The values are filled in only when every listed field is blank, so entries
                ' already on screen are kept. A stored load of zero calls Set水平荷重Defaults, otherwise Load水平荷重Fields runs.
                If (Text水平スラブL11.Text = "") And (Text水平スラブL12.Text = "") And (Label水平スラブZ1.Text = "") And (Label水平スラブZ2.Text = "") Then
                    If (Val(mh.Beta水平荷重(63)) = 0) Then
                        Call Set水平荷重Defaults()
                    Else
                        Call Load水平荷重Fields()
                    End If
                End If
            ElseIf (mh.Kaidate = 1) Then
                If (Text水平スラブL11.Text = "") And (Text水平スラブL12.Text = "") And (Text水平スラブL21.Text = "") And (Text水平スラブL22.Text = "") And (Label水平スラブZ1.Text = "") And (Label水平スラブZ2.Text = "") Then
                    If (Val(mh.Beta水平荷重(63)) = 0) Then
                        Call Set水平荷重Defaults()
                    Else
                        Call Load水平荷重Fields()
                    End If
                End If
            End If
            水平荷重Filling = False
        ElseIf (TabControl1.SelectedTab.Text = ml.std()) Then
            ' The slab check scans ten rows (0 to 9), against six for ground pressure.
            ActiveTabKind = 2
            If (mh.KeisanHoho = 11) And (mh.建物重量選択Chk = True) Then
                For i = 0 To 9
                    ' Column 9 passes if it equals either the その他 or the 平家 value, each counted
                    ' only when positive. The empty Then branches mean "matches, keep scanning".
                    ' Example: その他 12, 平家 8, column 9 = 8 passes on the second test, while 10
                    ' matches neither and warns.
                    If (Val(mh.Betaスラブ(i, 9)) > 0) Then
                        If (Val(maincad.Text地耐力上屋その他.Text) > 0) And (Val(mh.Betaスラブ(i, 9)) = Val(maincad.Text地耐力上屋その他.Text)) Then
                        ElseIf (Val(maincad.Text地耐力上屋平家.Text) > 0) And (Val(mh.Betaスラブ(i, 9)) = Val(maincad.Text地耐力上屋平家.Text)) Then
                        Else
                            MessageBox.Show(i + 1 & ml.Τќ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Textスラブ断面WL.Text = ""
                            ' Only this one cell and its text box are cleared, even when the
                            ' mismatch was found on a different row i.
                            mh.Betaスラブ(スラブRow, 9) = ""
                            ' Only one slab warning is shown, and only row スラブRow's column 9 is
                            ' cleared.
                            GoTo a2
                        End If
                    End If
                Next
            Else
                For i = 0 To 9
                    If (Val(mh.Betaスラブ(i, 9)) > 0) Then
                        ' Same test as above, but against the 簡 fields. This Else also covers any
                        ' KeisanHoho other than 11.
                        If (Val(maincad.Text簡地耐力上屋その他.Text) > 0) And (Val(mh.Betaスラブ(i, 9)) = Val(maincad.Text簡地耐力上屋その他.Text)) Then
                        ElseIf (Val(maincad.Text簡地耐力上屋平家.Text) > 0) And (Val(mh.Betaスラブ(i, 9)) = Val(maincad.Text簡地耐力上屋平家.Text)) Then
                        Else
                            MessageBox.Show(i + 1 & ml.Τќ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Textスラブ断面WL.Text = ""
                            mh.Betaスラブ(スラブRow, 9) = ""
                            GoTo a2
                        End If
                    End If
                Next
            End If
' This runs whether or not a weight warning was shown.
a2:
            For i = 0 To 9
                ' Rows count only when column 8 equals ml.mxc() and both element 63 and column 10
                ' are positive. The first mismatch clears column 10 of row スラブRow and ends the
                ' scan.
                If (mh.Betaスラブ(i, 8) = ml.mxc()) And (Val(mh.Beta水平荷重(63)) > 0) And (Val(mh.Betaスラブ(i, 10)) > 0) Then
                    If Val(mh.Beta水平荷重(63)) <> Val(mh.Betaスラブ(i, 10)) Then
                        MessageBox.Show(i + 1 & ml.Τў(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Textスラブ断面Wh.Text = ""
                        mh.Betaスラブ(スラブRow, 10) = ""
                        GoTo a3
                    End If
                End If
            Next
a3:
            ' This selects the first slab radio button every time this tab is entered.
            Radioスラブ断面1.Checked = True

        ElseIf (TabControl1.SelectedTab.Text = ml.Σж()) Then
            ' The beam weight check needs both column 4 and column 7 to be positive. Column 7 is
            ' compared with the 無 variants of maincad's fields.
            ActiveTabKind = 3
            If (mh.KeisanHoho = 11) And (mh.建物重量選択Chk = True) Then
                For i = 0 To 9
                    If (Val(mh.Beta基礎梁(i, 4)) > 0) And (Val(mh.Beta基礎梁(i, 7)) > 0) Then
                        If (Val(maincad.Text地耐力上屋平家無.Text) > 0) And (Val(mh.Beta基礎梁(i, 7)) = Val(maincad.Text地耐力上屋平家無.Text)) Then
                        ElseIf (Val(maincad.Text地耐力上屋その他無.Text) > 0) And (Val(mh.Beta基礎梁(i, 7)) = Val(maincad.Text地耐力上屋その他無.Text)) Then
                        Else
                            ' Unlike the other tabs, this warning clears nothing. It only reports
                            ' the row and jumps ahead. It also uses ml.ΤҐ() as its caption.
                            MessageBox.Show(i + 1 & ml.Τџ(), ml.ΤҐ(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            GoTo a1
                        End If
                    End If
                Next
            ElseIf (mh.KeisanHoho = 11) And (mh.建物重量選択Chk = False) Then
                For i = 0 To 9
                    If (Val(mh.Beta基礎梁(i, 4)) > 0) And (Val(mh.Beta基礎梁(i, 7)) > 0) Then
                        If (Val(maincad.Text簡地耐力上屋平家無.Text) > 0) And (Val(mh.Beta基礎梁(i, 7)) = Val(maincad.Text簡地耐力上屋平家無.Text)) Then
                        ElseIf (Val(maincad.Text簡地耐力上屋その他無.Text) > 0) And (Val(mh.Beta基礎梁(i, 7)) = Val(maincad.Text簡地耐力上屋その他無.Text)) Then
                        Else
                            MessageBox.Show(i + 1 & ml.Τџ(), ml.ΤҐ(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            GoTo a1
                        End If
                    End If
                Next
            End If
a1:
            For i = 0 To 9
                ' Column 12 must equal ml.mxc(), and column 14 and element 63 must both be
                ' positive. The first difference clears column 14 of row 基礎梁Row and its text box.
                If (mh.Beta基礎梁(i, 12) = ml.mxc()) And (Val(mh.Beta水平荷重(63)) > 0) And (Val(mh.Beta基礎梁(i, 14)) > 0) Then
                    If Val(mh.Beta水平荷重(63)) <> Val(mh.Beta基礎梁(i, 14)) Then
                        MessageBox.Show(i + 1 & ml.Τґ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Text基礎梁短期計算Wh.Text = ""
                        mh.Beta基礎梁(基礎梁Row, 14) = ""
                        GoTo a0
                    End If
                End If
            Next
a0:
            ' This always runs last on entering the beam tab.
            Radio基礎梁符号1.Checked = True
        ElseIf (TabControl1.SelectedTab.Text = ml.ΤҒ()) Then
            ' The manhole tab gets no check against stored data on entry. Its unsaved edits are
            ' compared only when the user leaves it, through the ActiveTabKind = 5 branch above.
            ActiveTabKind = 5
            Radio人通口符号1.Checked = True
        ElseIf (TabControl1.SelectedTab.Text = ml.Τғ()) Then
            並替ToolStripMenuItem.Enabled = False
            複写ToolStripMenuItem.Enabled = False
        End If
    End Sub
End Class
