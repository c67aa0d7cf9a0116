' Event handlers for the attribute-editing dialog. They enable or clear input boxes as check boxes
' change and keep a room-name list file in ma.mh.KihonFolder, which also refills the room-name
' combo box and maincad.List室名一覧. They rescale the X and Y lengths from a changed diagonal,
' recompute and combine the zone floor amounts, filter numeric keys, and write a floor zone back
' into ma.mh.CadData when 設定 is pressed. Several handlers serve many controls and branch on
' sender.Tag. StoredXLength, StoredYLength and StoredNanameLength persist between Tag 7 rescales,
' and MustSelectAll carries state from a text box's Enter to its next MouseDown.
Imports System.IO

Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    '基本情報ファイル関連
    ''' <summary>
    ''' Diagonal, X and Y base lengths for the Tag 7 rescale in Button増減_Click.
    ''' </summary>
    Private StoredNanameLength
    ''' <summary>
    ''' These fields are declared without a type, so they are Object. After each rescale the Tag 7
    ''' branch stores the new lengths truncated to one decimal place, so the next rescale starts
    ''' from them.
    ''' </summary>
    Private StoredXLength
    Private StoredYLength
    ' Set when a mouse click gave a text box the focus, so its MouseDown selects the text again.
    Private MustSelectAll As Boolean

    '壁可変グループチェック
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        ' In these two work modes, checking the box forces the X direction and locks out Y.
        ' Unchecking it only re-enables Y; the X choice stays selected.
        If (ma.mh.WorkSentakuSyile = 1) Or (ma.mh.WorkSentakuSyile = 9) Then '置き換えまたは壁可変グループ追加の時
            If CheckBox1.Checked Then
                RadioButtonＸ方向.Checked = True
                RadioButtonＹ方向.Enabled = False
            Else
                RadioButtonＹ方向.Enabled = True
            End If
        End If

        ' The rotation angle inputs follow the check box in every work mode, not just modes 1 and
        ' 9.
        If Not CheckBox1.Checked Then
            Label12.Enabled = False
            Label13.Enabled = False
            Text回転角度.Enabled = False
        Else
            Label12.Enabled = True
            Label13.Enabled = True
            Text回転角度.Enabled = True
        End If
    End Sub

    'ゾーン２チェック
    Private Sub Checkゾーン２_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Checkゾーン２.CheckedChanged

        ' Unchecking empties the zone 2 correction boxes and the combined zone 2, 4 and 2+4 boxes.
        ' Clearing the zone 2 and zone 4 distance boxes raises Text合成ゾーン_TextChanged, which
        ' recomputes an amount according to the sender's Tag. Checking the box again re-enables
        ' the correction boxes but leaves them empty.
        If Not Checkゾーン２.Checked Then
            Textゾーン２補正距離.Text = ""
            Textゾーン２補正床倍.Text = ""
            Textゾーン２補正種類.Text = ""
            Textゾーン２補正距離.Enabled = False
            Textゾーン２補正床倍.Enabled = False
            Textゾーン２補正種類.Enabled = False
            Label67.Enabled = False
            Label71.Enabled = False
            Label72.Enabled = False
            Text合成ゾーン２種類.Text = ""
            Text合成ゾーン２床倍.Text = ""
            Text合成ゾーン２距離.Text = ""
            Text合成ゾーン４種類.Text = ""
            Text合成ゾーン４床倍.Text = ""
            Text合成ゾーン４距離.Text = ""
            Text合成ゾーン２４種類.Text = ""
            Text合成ゾーン２４床倍.Text = ""
            Text合成ゾーン２４距離.Text = ""
        Else
            Textゾーン２補正距離.Enabled = True
            Textゾーン２補正床倍.Enabled = True
            Textゾーン２補正種類.Enabled = True
            Label67.Enabled = True
            Label71.Enabled = True
            Label72.Enabled = True
        End If
    End Sub

    '床見積り用の部屋名(フォーカスＧＥＴ）
    Private Sub Combo部屋名_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo部屋名.Click

        ' When ma.mh.Kaidate is 0, any of these three names is refused and the text is cleared.
        ' The Tag 2 branch of Button部屋名_Click applies the same Kaidate test.
        If (ma.mh.Kaidate = 0) And (Combo部屋名.Text = ml.TENJ_H() Or Combo部屋名.Text = ml.TENJ_Y() Or Combo部屋名.Text = ml.kfz()) Then
            MessageBox.Show(ml.MSG_kga1, ml.TENJ_k, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Combo部屋名.Text = ""
        End If
    End Sub

    '部屋名の追加
    Private Sub Button部屋名_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRadio部屋名Bal.Click, Button部屋名削除.Click, Button部屋名追加.Click

        ' Any runtime error in the file or list work below jumps to ERR_SUB, which shows one error
        ' message and ends the handler.
        On Error GoTo ERR_SUB

        Dim i As Integer
        Dim FN As Integer
        Dim fnn As String
        Dim Ch() As Integer
        Dim name1 As String


        ' Indexes 0 to 100 are used, so RoomNameList must hold 101 entries. The first empty entry ends the
        ' list everywhere below.
        For i = 0 To 100
            RoomNameList(i) = ""
        Next i

        ' Dir returns an empty string when the file does not exist. A delete (Tag 1) then has
        ' nothing to act on, while an add or Tag 2 continues with the emptied list.
        If Dir(ma.mh.KihonFolder & ml.ұ) = "" Then
            If sender.Tag = 1 Then
                Exit Sub
            End If
        Else
            ' Reads one name per line into RoomNameList in file order.
            FN = FreeFile()
            FileOpen(FN, ma.mh.KihonFolder & ml.ұ, OpenMode.Input)
            Dim R As Integer = 0
            Do Until EOF(FN)
                RoomNameList(R) = LineInput(FN)
                R += 1
                ' Stopping at 101 lines keeps R within indexes 0 to 100. Any further lines are not
                ' loaded, and the next rewrite drops them from the file.
                If R = 101 Then
                    Exit Do
                End If
            Loop

            ' FileClose takes a ParamArray of file numbers, so the single number is passed as a
            ' one-element array. The same pattern appears after each file below.
            Ch = New Integer(0) {}
            Ch(0) = FN
            FileClose(Ch)
        End If

        Dim i1
        ' Tag 0 adds the combo text, Tag 1 deletes it, and Tag 2 only sets the combo text. Both
        ' file-changing branches ask for confirmation with No as the default button.
        If sender.Tag = 0 Then
            If MessageBox.Show(ml.MSG_kga5, ml.TENJ_kt, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Exit Sub
            End If

            fnn = Dir(ma.mh.KihonFolder & ml.ұ, FileAttribute.Normal)
            If fnn <> "" Then
                ' The scan stops at the first empty slot, so i ends as the name count. A name
                ' already present ends the handler before anything is written.
                For i = 0 To 100
                    If RoomNameList(i) = "" Then
                        Exit For
                    End If
                    If Combo部屋名.Text = RoomNameList(i) Then
                        MessageBox.Show(ml.MSG_kga15, ml.TENJ_ss, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Exit Sub
                    End If
                Next i

                ' If no slot was empty, the For loop finishes with i = 101, meaning all 101 slots
                ' are full. With three names, i is 3: the new name goes to index 3 and i1 becomes
                ' 4.
                i1 = i
                If i1 = 101 Then
                    MessageBox.Show(ml.MSG_kga6, ml.TENJ_ss, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If
            Else
                ' With no file yet, the new name becomes the first entry.
                i1 = 0
            End If
            RoomNameList(i1) = Combo部屋名.Text
            i1 = i1 + 1


            ' The combo items are rebuilt from the same entries that are written, so the combo and
            ' the file stay in the same order.
            Combo部屋名.Items.Clear()
            ' The file is always rewritten in full from RoomNameList, not appended to.
            If Dir(ma.mh.KihonFolder & ml.ұ, FileAttribute.Normal) <> "" Then
                File.Delete(ma.mh.KihonFolder & ml.ұ)
            End If
            FN = FreeFile()
            FileOpen(FN, ma.mh.KihonFolder & ml.ұ, OpenMode.Output)
            ' After the increment, i1 is at least 1, so the write loop always runs and covers
            ' indexes 0 to i1 - 1.
            If i1 = 0 Then
            Else
                For i = 0 To i1 - 1
                    PrintLine(FN, RoomNameList(i))
                    Combo部屋名.Items.Add(RoomNameList(i))
                Next i
            End If
            Ch = New Integer(0) {}
            Ch(0) = FN
            FileClose(Ch)

            ' Index i1 - 1 holds the name just added, so the combo shows it after the item list is
            ' rebuilt.
            Combo部屋名.Text = RoomNameList(i1 - 1)

            ' maincad's list is refilled by reading the file back: a blank first item, each stored
            ' name, then ml.TENJ_H, and a blank last item.
            My.Forms.maincad.List室名一覧.Items.Clear()
            FN = FreeFile()
            FileOpen(FN, ma.mh.KihonFolder & ml.ұ, OpenMode.Input)
            My.Forms.maincad.List室名一覧.Items.Add("")
            Do Until EOF(FN)
                My.Forms.maincad.List室名一覧.Items.Add(LineInput(FN))
            Loop
            Ch = New Integer(0) {}
            Ch(0) = FN
            FileClose(Ch)

            My.Forms.maincad.List室名一覧.Items.Add(ml.TENJ_H)
            My.Forms.maincad.List室名一覧.Items.Add("")

        ElseIf sender.Tag = 1 Then
            If MessageBox.Show(ml.MSG_kga7, ml.TENJ_kt, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Exit Sub
            End If
            fnn = Dir(ma.mh.KihonFolder & ml.ұ, FileAttribute.Normal)
            If fnn <> "" Then
                ' Unlike the add scan, this search does not stop at an empty slot, and i = 101
                ' means the name was not found. An empty combo text matches the first empty slot
                ' and passes, but then removes nothing because the write loop stops at that slot.
                For i = 0 To 100
                    If Combo部屋名.Text = RoomNameList(i) Then
                        Exit For
                    End If
                Next i
                If i = 101 Then
                    MessageBox.Show(ml.MSG_kga8, ml.TENJ_ss, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If
            End If

            ' The name is copied before the combo items are cleared, and the write loop compares
            ' against this copy.
            name1 = Combo部屋名.Text

            Combo部屋名.Items.Clear()
            If Dir(ma.mh.KihonFolder & ml.ұ, FileAttribute.Normal) <> "" Then
                File.Delete(ma.mh.KihonFolder & ml.ұ)
            End If
            FN = FreeFile()
            FileOpen(FN, ma.mh.KihonFolder & ml.ұ, OpenMode.Output)
            ' The file is rewritten from the loaded entries and stops at the first empty one.
            ' Every entry equal to name1 is dropped, not only the first.
            For i = 0 To 100
                If RoomNameList(i) = "" Then
                    Exit For
                End If
                If name1 = RoomNameList(i) Then
                Else
                    PrintLine(FN, RoomNameList(i))
                    Combo部屋名.Items.Add(RoomNameList(i))
                End If
            Next i
            Ch = New Integer(0) {}
            Ch(0) = FN
            FileClose(Ch)

            ' The same refill of maincad's list as in the add branch, now without the deleted
            ' name.
            My.Forms.maincad.List室名一覧.Items.Clear()
            FN = FreeFile()
            FileOpen(FN, ma.mh.KihonFolder & ml.ұ, OpenMode.Input)
            My.Forms.maincad.List室名一覧.Items.Add("")
            Do Until EOF(FN)
                My.Forms.maincad.List室名一覧.Items.Add(LineInput(FN))
            Loop
            Ch = New Integer(0) {}
            Ch(0) = FN
            FileClose(Ch)

            My.Forms.maincad.List室名一覧.Items.Add(ml.TENJ_H)
            My.Forms.maincad.List室名一覧.Items.Add("")
        ElseIf sender.Tag = 2 Then '２階の時
            If ma.mh.Kaidate = 0 Then 'まず１階かどうかをチェック
                MessageBox.Show(ml.MSG_kga16, ml.TENJ_k, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Combo部屋名.Text = ""
            Else
                Combo部屋名.Text = ml.TENJ_H
            End If
        End If
        Exit Sub

' Reached only through On Error. The normal path leaves at the Exit Sub above.
ERR_SUB:
        MessageBox.Show(ml.MSG_ks16, ml.TENJ_e, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    '斜め軸長増減のチェック
    Private Sub Button増減_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click, Button1.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click, Button6.Click

        ' Tag 7 applies the diagonal change and rescales X and Y. Tags 1 to 3 save the X, Y and
        ' diagonal change boxes into ma.mh.ZoGenChi(0) to (2), and Tags 4 to 6 copy those saved
        ' values back into the boxes.
        If sender.Tag = 7 Then '斜め軸長からの増減時
            ' The new diagonal must stay positive. For example, a diagonal of 5 with a change of
            ' -5 gives 0 and is refused, leaving both boxes unchanged.
            If Val(Text斜め軸長.Text) + Val(Text斜め軸増減.Text) <= 0 Then
                MessageBox.Show(ml.MSG_kga3, ml.TENJ_k, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' StoredNanameLength is the divisor below, and zero in any of the three stops the rescale. Left unset
            ' they compare equal to 0, so nothing changes until they hold lengths.
            If (StoredXLength = 0) Or (StoredYLength = 0) Or (StoredNanameLength = 0) Then
                Exit Sub
            End If


            ' The diagonal box receives the sum, and the change box is reset so the same change is
            ' not applied twice.
            Text斜め軸長.Text = Val(Text斜め軸長.Text) + Val(Text斜め軸増減.Text)
            Text斜め軸増減.Text = ml.җ

            ' Scales X and Y by the same ratio as the new diagonal to the stored one. With StoredXLength 3,
            ' StoredYLength 4, StoredNanameLength 5 and a new diagonal of 10, X becomes 6 and Y becomes 8. Math.Round
            ' rounds halves to even.
            TextＸ方向長.Text = Format(Math.Round((StoredXLength * Val(Text斜め軸長.Text)) / StoredNanameLength), ml.җ)
            TextＹ方向長.Text = Format(Math.Round((StoredYLength * Val(Text斜め軸長.Text)) / StoredNanameLength), ml.җ)

            ' Fix cuts toward zero after shifting one decimal place. For example, 12.38 becomes
            ' Fix(123.8) / 10 = 12.3, so the stored bases keep at most one decimal place.
            StoredXLength = Fix(Val(TextＸ方向長.Text) * 10) / 10
            StoredYLength = Fix(Val(TextＹ方向長.Text) * 10) / 10
            StoredNanameLength = Fix(Val(Text斜め軸長.Text) * 10) / 10

        ElseIf sender.Tag = 1 Then
            ' The ZoGenChi indexes 0, 1 and 2 belong to X, Y and the diagonal. Tags 4 to 6 read
            ' the same indexes back.
            ma.mh.ZoGenChi(0) = Val(TextＸ方向増減.Text)
        ElseIf sender.Tag = 2 Then
            ma.mh.ZoGenChi(1) = Val(TextＹ方向増減.Text)
        ElseIf sender.Tag = 3 Then
            ma.mh.ZoGenChi(2) = Val(Text斜め軸増減.Text)
        ElseIf sender.Tag = 4 Then
            TextＸ方向増減.Text = Format(ma.mh.ZoGenChi(0), ml.җ)
        ElseIf sender.Tag = 5 Then
            TextＹ方向増減.Text = Format(ma.mh.ZoGenChi(1), ml.җ)
        ElseIf sender.Tag = 6 Then
            Text斜め軸増減.Text = Format(ma.mh.ZoGenChi(2), ml.җ)
        End If
    End Sub

    '合成ゾーン床見積り計算
    Private Sub Text合成ゾーン_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text合成ゾーン１距離.TextChanged, Text合成ゾーン１床倍.TextChanged, Text合成ゾーン４距離.TextChanged, Text合成ゾーン４床倍.TextChanged, Text合成ゾーン３距離.TextChanged, Text合成ゾーン３床倍.TextChanged, Text合成ゾーン２距離.TextChanged, Text合成ゾーン２床倍.TextChanged

        ' Each Tag pair belongs to one zone's ratio and distance boxes: (2, 3) zone 1, (6, 7) zone
        ' 2, (10, 11) zone 3 and (14, 15) zone 4. The amount is ratio × distance / 1000; for
        ' example, 2.5 and 910 give 2.275, formatted with ml.kfa. Other Tags change nothing.
        If (sender.Tag = 2) Or (sender.Tag = 3) Then
            Text合成ゾーン１床量.Text = Format(Val(Text合成ゾーン１床倍.Text) * Val(Text合成ゾーン１距離.Text) / 1000, ml.kfa)
            ' A zero result is shown as blank. This also happens when either input is empty or
            ' non-numeric, because Val then returns 0.
            If Val(Text合成ゾーン１床量.Text) = 0 Then
                Text合成ゾーン１床量.Text = ""
            End If
        ElseIf (sender.Tag = 6) Or (sender.Tag = 7) Then
            Text合成ゾーン２床量.Text = Format(Val(Text合成ゾーン２床倍.Text) * Val(Text合成ゾーン２距離.Text) / 1000, ml.kfa)
            If Val(Text合成ゾーン２床量.Text) = 0 Then
                Text合成ゾーン２床量.Text = ""
            End If
        ElseIf (sender.Tag = 10) Or (sender.Tag = 11) Then
            Text合成ゾーン３床量.Text = Format(Val(Text合成ゾーン３床倍.Text) * Val(Text合成ゾーン３距離.Text) / 1000, ml.kfa)
            If Val(Text合成ゾーン３床量.Text) = 0 Then
                Text合成ゾーン３床量.Text = ""
            End If
        ElseIf (sender.Tag = 14) Or (sender.Tag = 15) Then
            Text合成ゾーン４床量.Text = Format(Val(Text合成ゾーン４床倍.Text) * Val(Text合成ゾーン４距離.Text) / 1000, ml.kfa)
            If Val(Text合成ゾーン４床量.Text) = 0 Then
                Text合成ゾーン４床量.Text = ""
            End If
        End If

    End Sub

    '数値入力時のチェック
    Private Sub Text数値_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text回転角度.KeyPress, Text火打Ｘオフセット.KeyPress, Text火打Ｙオフセット.KeyPress, TextＹ座標オフセット.KeyPress, TextＸ座標オフセット.KeyPress, Text物置高.KeyPress, TextＸ座標基準.KeyPress, TextＹ座標基準.KeyPress, Text斜め軸長.KeyPress, TextＹ方向長.KeyPress, TextＸ方向増減.KeyPress, TextＹ方向増減.KeyPress, Text斜め軸増減.KeyPress, TextBox1.KeyPress

        '数値及び「小数点」及びマイナス記号以外は入力無効にする
        If (e.KeyChar < ml.kfb) Or (e.KeyChar > ml.kfc) Then
            ' A key outside the ml.kfb to ml.kfc range is dropped unless it equals ml.kfd, ml.kfe
            ' or ml.kfs. Setting Handled keeps the character out of the box.
            If (e.KeyChar <> ml.kfd) And (e.KeyChar <> ml.kfe) And (e.KeyChar <> ml.kfs) Then
                e.Handled = True
            End If
        End If
    End Sub

    '理論間口選択のチェック
    Private Sub Radio理論間口_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radioなし.CheckedChanged, RadioT1.CheckedChanged, RadioT2.CheckedChanged, RadioT3.CheckedChanged

        ' All four buttons are first reset to the control colour, so at most one keeps the
        ' highlight set below.
        RadioT1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        RadioT2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        RadioT3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radioなし.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        ' Tag 0 to 3 map to T1, T2, T3 and なし, highlighted in RGB 192, 255, 255. The choice
        ' depends only on the sender's Tag, not on its Checked state.
        If sender.Tag = 0 Then
            RadioT1.BackColor = System.Drawing.Color.FromArgb(CType( _
            CType(192, Byte), Integer), CType( _
            CType(255, Byte), Integer), CType( _
            CType(255, Byte), Integer))
        End If

        If sender.Tag = 1 Then
            RadioT2.BackColor = System.Drawing.Color.FromArgb(CType( _
            CType(192, Byte), Integer), CType( _
            CType(255, Byte), Integer), CType( _
            CType(255, Byte), Integer))
        End If

        If sender.Tag = 2 Then
            RadioT3.BackColor = System.Drawing.Color.FromArgb(CType( _
            CType(192, Byte), Integer), CType( _
            CType(255, Byte), Integer), CType( _
            CType(255, Byte), Integer))
        End If

        If sender.Tag = 3 Then
            Radioなし.BackColor = System.Drawing.Color.FromArgb(CType( _
            CType(192, Byte), Integer), CType( _
            CType(255, Byte), Integer), CType( _
            CType(255, Byte), Integer))
        End If

    End Sub

    ''' <summary>
    ''' Selects the whole text of a box when it gets the focus, so a typed value replaces the old one.
    ''' A mouse click that gave the focus puts the caret back after Enter, so MouseDown selects
    ''' once more (the pair of zokuseihensyu1.vb テキスト選択処理 and テキスト選択_MouseDown).
    ''' </summary>
    Private Sub テキスト選択処理(ByVal sender As Object, ByVal e As EventArgs) Handles _
            TextBox1.Enter, Textゾーン１補正床倍.Enter, Textゾーン１補正種類.Enter, Textゾーン１補正距離.Enter, _
            Textゾーン２補正床倍.Enter, Textゾーン２補正種類.Enter, Textゾーン２補正距離.Enter, Text任意軸名.Enter, _
            Text区画名称.Enter, Text区画面積.Enter, Text合成ゾーン１床倍.Enter, Text合成ゾーン１床量.Enter, _
            Text合成ゾーン１種類.Enter, Text合成ゾーン１距離.Enter, Text合成ゾーン１３床倍.Enter, Text合成ゾーン１３種類.Enter, _
            Text合成ゾーン１３距離.Enter, Text合成ゾーン２床倍.Enter, Text合成ゾーン２床量.Enter, Text合成ゾーン２種類.Enter, _
            Text合成ゾーン２距離.Enter, Text合成ゾーン２４床倍.Enter, Text合成ゾーン２４種類.Enter, Text合成ゾーン２４距離.Enter, _
            Text合成ゾーン３床倍.Enter, Text合成ゾーン３床量.Enter, Text合成ゾーン３種類.Enter, Text合成ゾーン３距離.Enter, _
            Text合成ゾーン４床倍.Enter, Text合成ゾーン４床量.Enter, Text合成ゾーン４種類.Enter, Text合成ゾーン４距離.Enter, _
            Text回転角度.Enter, Text壁線方向距離変更.Enter, Text斜め軸増減.Enter, Text斜め軸長.Enter, _
            Text最短距離１.Enter, Text最短距離２.Enter, Text火打Ｘオフセット.Enter, Text火打Ｙオフセット.Enter, _
            Text物置高.Enter, TextＸ座標オフセット.Enter, TextＸ座標基準.Enter, TextＸ方向増減.Enter, _
            TextＸ方向長.Enter, TextＹ座標オフセット.Enter, TextＹ座標基準.Enter, TextＹ方向増減.Enter, _
            TextＹ方向長.Enter
        ' DirectCast requires every wired sender to be a TextBox.
        DirectCast(sender, TextBox).SelectAll()
        ' A mouse button held during Enter means a click gave the focus. Focus from the keyboard
        ' leaves the flag false, so a later click places the caret normally.
        If Control.MouseButtons <> Windows.Forms.MouseButtons.None Then
            MustSelectAll = True
        End If
    End Sub

    Private Sub テキスト選択_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
            TextBox1.MouseDown, Textゾーン１補正床倍.MouseDown, Textゾーン１補正種類.MouseDown, Textゾーン１補正距離.MouseDown, _
            Textゾーン２補正床倍.MouseDown, Textゾーン２補正種類.MouseDown, Textゾーン２補正距離.MouseDown, Text任意軸名.MouseDown, _
            Text区画名称.MouseDown, Text区画面積.MouseDown, Text合成ゾーン１床倍.MouseDown, Text合成ゾーン１床量.MouseDown, _
            Text合成ゾーン１種類.MouseDown, Text合成ゾーン１距離.MouseDown, Text合成ゾーン１３床倍.MouseDown, Text合成ゾーン１３種類.MouseDown, _
            Text合成ゾーン１３距離.MouseDown, Text合成ゾーン２床倍.MouseDown, Text合成ゾーン２床量.MouseDown, Text合成ゾーン２種類.MouseDown, _
            Text合成ゾーン２距離.MouseDown, Text合成ゾーン２４床倍.MouseDown, Text合成ゾーン２４種類.MouseDown, Text合成ゾーン２４距離.MouseDown, _
            Text合成ゾーン３床倍.MouseDown, Text合成ゾーン３床量.MouseDown, Text合成ゾーン３種類.MouseDown, Text合成ゾーン３距離.MouseDown, _
            Text合成ゾーン４床倍.MouseDown, Text合成ゾーン４床量.MouseDown, Text合成ゾーン４種類.MouseDown, Text合成ゾーン４距離.MouseDown, _
            Text回転角度.MouseDown, Text壁線方向距離変更.MouseDown, Text斜め軸増減.MouseDown, Text斜め軸長.MouseDown, _
            Text最短距離１.MouseDown, Text最短距離２.MouseDown, Text火打Ｘオフセット.MouseDown, Text火打Ｙオフセット.MouseDown, _
            Text物置高.MouseDown, TextＸ座標オフセット.MouseDown, TextＸ座標基準.MouseDown, TextＸ方向増減.MouseDown, _
            TextＸ方向長.MouseDown, TextＹ座標オフセット.MouseDown, TextＹ座標基準.MouseDown, TextＹ方向増減.MouseDown, _
            TextＹ方向長.MouseDown
        ' The flag is cleared after one use, so only the click that gave the focus reselects the
        ' text. A single flag serves all the wired boxes.
        If MustSelectAll = True Then
            DirectCast(sender, TextBox).SelectAll()
            MustSelectAll = False
        End If
    End Sub

    '設定
    Private Sub Button設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button設定.Click
        ' In numeric input (WorkStyle 35) the dialog stays open beside the board: the shape from
        ' the size, base and angle boxes is stored for the board to place. Elsewhere the choices
        ' are already applied by the handlers above, and closing runs the clean-up in b.
        Dim k As String
        If ma.mh.WorkStyle = 35 Then
            CalcSutiNyurokuCorners()
            Exit Sub
        End If
        ' A floor zone (WorkSentakuSyile 8) is written back to its row in the layout that B6
        ' reads: name, area, the two shortest distances, zone 1 and zone 2 with their combined
        ' parts (twelve fields each), and the two corrections, all joined by ml.khh.
        If ma.mh.WorkSentakuSyile = 8 And ma.mh.WWorkLine > 0 Then
            k = ml.khh
            ma.mh.CadData(ma.mh.WWorkLine, 5) = Text区画名称.Text
            ' The area is stored as a number through Val, so non-numeric text is stored as 0.
            ma.mh.CadData(ma.mh.WWorkLine, 10) = Val(Text区画面積.Text)
            ' The second shortest distance comes first in this field.
            ma.mh.CadData(ma.mh.WWorkLine, 11) = Text最短距離２.Text & k & Text最短距離１.Text
            ma.mh.CadData(ma.mh.WWorkLine, 12) = Textゾーン１補正距離.Text & k & Text合成ゾーン１種類.Text & k & Text合成ゾーン１床倍.Text & k & Text合成ゾーン１距離.Text & k & Text合成ゾーン１床量.Text & k & _
                Text合成ゾーン３種類.Text & k & Text合成ゾーン３床倍.Text & k & Text合成ゾーン３距離.Text & k & Text合成ゾーン３床量.Text & k & _
                Text合成ゾーン１３種類.Text & k & Text合成ゾーン１３床倍.Text & k & Text合成ゾーン１３距離.Text
            ma.mh.CadData(ma.mh.WWorkLine, 13) = Textゾーン２補正距離.Text & k & Text合成ゾーン２種類.Text & k & Text合成ゾーン２床倍.Text & k & Text合成ゾーン２距離.Text & k & Text合成ゾーン２床量.Text & k & _
                Text合成ゾーン４種類.Text & k & Text合成ゾーン４床倍.Text & k & Text合成ゾーン４距離.Text & k & Text合成ゾーン４床量.Text & k & _
                Text合成ゾーン２４種類.Text & k & Text合成ゾーン２４床倍.Text & k & Text合成ゾーン２４距離.Text
            ma.mh.CadData(ma.mh.WWorkLine, 14) = Textゾーン１補正床倍.Text & k & Textゾーン１補正種類.Text
            If Checkゾーン２.Checked Then
                ' The zone 2 check state is kept as a trailing third field. When unchecked, the
                ' trailing separator stays and the third field is empty, so the field count is the
                ' same either way.
                ma.mh.CadData(ma.mh.WWorkLine, 15) = Textゾーン２補正床倍.Text & k & Textゾーン２補正種類.Text & k & ml.Γ
            Else
                ma.mh.CadData(ma.mh.WWorkLine, 15) = Textゾーン２補正床倍.Text & k & Textゾーン２補正種類.Text & k
            End If
        End If
        ' For every work style except 35, the form closes whether or not a row was written.
        Me.Close()
    End Sub

    '終了
    Private Sub Button終了_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button終了.Click
        Me.Close()
    End Sub

    '計算：大きさ・基準座標・回転角度から四隅の座標を求める
    Private Sub Button計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button計算.Click
        ' Runs the same corner calculation that 設定 runs in WorkStyle 35, but in any work style and
        ' without closing the form.
        CalcSutiNyurokuCorners()
    End Sub

    '呼出：床倍率合成の区画を読み出して合成欄を開く
    Private Sub Button呼出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button呼出.Click
        ' Fills the combined-zone boxes through FillGoseiZoneFields.
        FillGoseiZoneFields()
    End Sub

    '合成：ゾーン１と３、ゾーン２と４を合わせる
    Private Sub Button合成_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button合成.Click
        ' The distances add, and the ratio is the summed amounts over the summed distance, since
        ' each amount is ratio times distance over 1000 (Text合成ゾーン_TextChanged). Zones with
        ' no distance leave the combined boxes blank.
        Dim d As Double
        ' Worked example: zone 1 has distance 910 and amount 2.275 (ratio 2.5), and zone 3 has
        ' distance 1820 and amount 1.82 (ratio 1.0). The combined distance is 2730, and the ratio
        ' is 4.095 × 1000 / 2730 = 1.5.
        d = Val(Text合成ゾーン１距離.Text) + Val(Text合成ゾーン３距離.Text)
        If d > 0 Then
            Text合成ゾーン１３距離.Text = Format(d, ml.җ)
            ' Uses the amount boxes as they stand. A blank amount box counts as 0 through Val.
            Text合成ゾーン１３床倍.Text = Format((Val(Text合成ゾーン１床量.Text) + Val(Text合成ゾーン３床量.Text)) * 1000 / d, ml.kfa)
        Else
            Text合成ゾーン１３距離.Text = ""
            Text合成ゾーン１３床倍.Text = ""
        End If
        ' The same combination for zones 2 and 4, filling the 2+4 boxes.
        d = Val(Text合成ゾーン２距離.Text) + Val(Text合成ゾーン４距離.Text)
        If d > 0 Then
            Text合成ゾーン２４距離.Text = Format(d, ml.җ)
            Text合成ゾーン２４床倍.Text = Format((Val(Text合成ゾーン２床量.Text) + Val(Text合成ゾーン４床量.Text)) * 1000 / d, ml.kfa)
        Else
            Text合成ゾーン２４距離.Text = ""
            Text合成ゾーン２４床倍.Text = ""
        End If
    End Sub

    '転写：合成結果を補正欄へ写す
    Private Sub Button転写_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button転写.Click
        ' Zones 1 and 3 combined correct zone 1, zones 2 and 4 combined correct zone 2.
        Textゾーン１補正種類.Text = Text合成ゾーン１３種類.Text
        ' Empty combined boxes are copied too, so they blank the corrections they replace.
        Textゾーン１補正床倍.Text = Text合成ゾーン１３床倍.Text
        Textゾーン１補正距離.Text = Text合成ゾーン１３距離.Text
        Textゾーン２補正種類.Text = Text合成ゾーン２４種類.Text
        Textゾーン２補正床倍.Text = Text合成ゾーン２４床倍.Text
        Textゾーン２補正距離.Text = Text合成ゾーン２４距離.Text
    End Sub

    '数値計算変更：区画の火打本数・負担面積・床倍率を計算し直す
    Private Sub Button数値計算変更_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button数値計算変更.Click
        床区画情報表示()
    End Sub

    ' The second attribute dialog follows this one, as Bm places it.
    Private Sub zokuseihensyu_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        ' While the flag is set, zokuseihensyu1 stays 10 pixels right of this form's right edge,
        ' at the same top.
        If mh.ZokuseiHensyu1FormChk Then
            zokuseihensyu1.Left = Me.Left + Me.Width + 10
            zokuseihensyu1.Top = Me.Top
        End If
    End Sub

End Class
