' Turns the selected wall-spec list entry into element and rate fields, and handles several form
' controls. SelectedIndexChanged stores the selected entry's text in SelectedKokujiKabeText, and
' DoubleClick later parses only that stored text, so the double-click depends on an earlier
' selection. Parsing splits the entry with the ma.ml marker strings and picks the element 1 text
' by finding key substrings, with the first match winning. The other handlers highlight the chosen
' radio in a group and redraw, enable or clear the N-value fields, show a notice for the high-wall
' check, and enter the auxiliary-line extension mode by locking most of the UI and setting ijb.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Status bar text from before extension mode was entered; it stays empty until the first entry
    ''' and is reused on every later entry.
    ''' </summary>
    Dim SavedStatusText As String           '補助線延長メッセージ
    ''' <summary>
    ''' Written only by SelectedIndexChanged and read by DoubleClick; until a first selection it is
    ''' empty and DoubleClick exits after clearing the fields.
    ''' </summary>
    Dim SelectedKokujiKabeText As String           '告示仕様

    ''' <summary>
    ''' Fills the wall-spec fields from SelectedKokujiKabeText. SelectedKokujiKabeText comes from SelectedIndexChanged, so this handler
    ''' only parses text and never reads the list itself.
    ''' </summary>
    Private Sub List告示壁倍率_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles List告示壁倍率.DoubleClick
        Dim mj1 As String = ""
        Dim mj2 As String = ""
        Dim mj3 As String = ""

        ' All output fields are cleared first, so an empty entry or an entry with no matching key
        ' leaves them blank instead of showing values from the previous entry; TextＮ値倍率３ is not
        ' cleared here.
        Text壁仕倍率１.Text = ""
        Text壁仕倍率２.Text = ""
        TextＮ値倍率１.Text = ""
        TextＮ値倍率２.Text = ""

        Text壁仕要素１.Text = ""
        Text壁仕要素２.Text = ""

        ' If the box was checked, this fires its CheckedChanged handler, which disables all three
        ' N-value fields and clears them along with their total label; if it was already
        ' unchecked, no event fires.
        CheckＮ値用倍率.Checked = False

        ' Early exit with every field already blank.
        If SelectedKokujiKabeText = "" Then
            Exit Sub
        End If

        ' The framing-method radio picks the parser; any other state uses the second, two-level
        ' lookup.
        If Radio枠組壁工法.Checked = True Then
            ' Keeps SelectedKokujiKabeText up to 3 characters past the start of njl. With njl at position 5, mj1 is
            ' characters 1 to 8. If njl is absent, InStr gives 0 and only the first 3 characters
            ' are kept.
            mj1 = Strings.Left(SelectedKokujiKabeText, InStr(SelectedKokujiKabeText, ma.ml.njl) + 3)
            ' mj2 is the part of mj1 before the first njm, which requires njm to occur in mj1,
            ' because a zero position would make the length -1 and Left raises an
            ' ArgumentException for a negative length.
            mj2 = Strings.Left(mj1, InStr(mj1, ma.ml.njm) - 1)
            ' mj3 runs from the first njm to the end of mj1 and keeps njm itself; the next line
            ' puts njn in front of it.
            mj3 = Mid(mj1, InStr(mj1, ma.ml.njm))
            mj3 = ma.ml.njn & mj3

            ' Keys are found anywhere in mj1, so their order decides which one wins when several
            ' match. Element 1 is always mj2, then mj3, then the key's suffix. Several keys share
            ' a suffix: nkg, nki, nkj and nkk all give nkh, and njy and nkn both give njz. With no
            ' match, element 1 stays blank.
            If InStr(mj1, ma.ml.njo) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.njp
            ElseIf InStr(mj1, ma.ml.njq) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.njr
            ElseIf InStr(mj1, ma.ml.njs) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.njt
            ElseIf InStr(mj1, ma.ml.nju) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.njv
            ElseIf InStr(mj1, ma.ml.njw) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.njx
            ElseIf InStr(mj1, ma.ml.njy) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.njz
            ElseIf InStr(mj1, ma.ml.nka) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.nkb
            ElseIf InStr(mj1, ma.ml.nkc) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.nkd
            ElseIf InStr(mj1, ma.ml.nke) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.nkf
            ElseIf InStr(mj1, ma.ml.nkg) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.nkh
            ElseIf InStr(mj1, ma.ml.nki) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.nkh
            ElseIf InStr(mj1, ma.ml.nkj) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.nkh
            ElseIf InStr(mj1, ma.ml.nkk) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.nkh
            ElseIf InStr(mj1, ma.ml.nkl) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.nkm
            ElseIf InStr(mj1, ma.ml.nkn) > 0 Then
                Text壁仕要素１.Text = mj2 & mj3 & ma.ml.njz
            End If

            ' Starts one character after the last one kept in mj1 above. With njl at position 5,
            ' the earlier mj1 ended at character 8 and this text starts at character 9.
            mj1 = Mid(SelectedKokujiKabeText, InStr(SelectedKokujiKabeText, ma.ml.njl) + 4)
            ' Element 2 is the trimmed text before the next nko, with nkp in front; nko must
            ' follow, or the length passed to Left becomes -1.
            mj2 = Trim(Strings.Left(mj1, InStr(mj1, ma.ml.nko) - 1))
            Text壁仕要素２.Text = ma.ml.nkp & mj2

            ' Uses the first nko in the whole of SelectedKokujiKabeText. Val reads only the leading number and gives
            ' 0 when there is none. For example, "2.5xyz" gives 2.5.
            mj1 = Mid(SelectedKokujiKabeText, InStr(SelectedKokujiKabeText, ma.ml.nko) + 1)
            ' The rate is written through the kfa format string, so an entry with no leading
            ' number shows a formatted 0.
            Text壁仕倍率１.Text = Format(Val(mj1), ma.ml.kfa)
        Else
            ' Keeps SelectedKokujiKabeText up to and including the first character of nkq. If nkq is absent, mj1 is
            ' empty, no key below matches, and element 1 stays empty.
            mj1 = Strings.Left(SelectedKokujiKabeText, InStr(SelectedKokujiKabeText, ma.ml.nkq))

            ' The outer key picks a group and the inner key picks a complete ma.ml value, so
            ' element 1 here is never assembled from pieces of the entry. Inner keys are checked
            ' in the order nkr, nkt, nkv, nlo, nkx, but each group tests only its own subset. A
            ' group can match while none of its inner keys do, which leaves element 1 blank.
            If InStr(mj1, ma.ml.njq) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nks
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nku
                ElseIf InStr(mj1, ma.ml.nkv) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nkw
                ElseIf InStr(mj1, ma.ml.nkx) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nky
                End If

            ElseIf InStr(mj1, ma.ml.nju) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nkz
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nla
                ElseIf InStr(mj1, ma.ml.nkv) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nlb
                ElseIf InStr(mj1, ma.ml.nkx) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nlc
                End If

            ElseIf InStr(mj1, ma.ml.nld) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nle
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nlf
                ElseIf InStr(mj1, ma.ml.nkv) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nlg
                ElseIf InStr(mj1, ma.ml.nkx) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nlh
                End If

            ElseIf InStr(mj1, ma.ml.nli) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nlj
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nlk
                ElseIf InStr(mj1, ma.ml.nkx) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nll
                End If

            ElseIf InStr(mj1, ma.ml.nlm) > 0 Then
                ' This group and the nnu group test only nkv and nlo, so an entry in them that
                ' contains only nkr or nkt gets no element 1.
                If InStr(mj1, ma.ml.nkv) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nln
                ElseIf InStr(mj1, ma.ml.nlo) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nlp
                End If

            ElseIf InStr(mj1, ma.ml.nlq) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nlr
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nls
                ElseIf InStr(mj1, ma.ml.nkx) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nlt
                End If

            ElseIf InStr(mj1, ma.ml.nlu) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nlv
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nlw
                ElseIf InStr(mj1, ma.ml.nkv) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nlx
                ElseIf InStr(mj1, ma.ml.nkx) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nly
                End If

            ElseIf InStr(mj1, ma.ml.njw) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nlz
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nma
                ElseIf InStr(mj1, ma.ml.nkv) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmb
                ElseIf InStr(mj1, ma.ml.nlo) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmc
                ElseIf InStr(mj1, ma.ml.nkx) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmd
                End If

            ElseIf InStr(mj1, ma.ml.nme) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmf
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmg
                ElseIf InStr(mj1, ma.ml.nkv) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmh
                ElseIf InStr(mj1, ma.ml.nlo) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmi
                ElseIf InStr(mj1, ma.ml.nkx) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmj
                End If

            ElseIf InStr(mj1, ma.ml.nmk) > 0 Then
                ' The nmk, nmn, nmq, nmt, nnx and nkl groups test only nkr and nkt.
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nml
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmm
                End If

            ElseIf InStr(mj1, ma.ml.nmn) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmo
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmp
                End If

            ElseIf InStr(mj1, ma.ml.nmq) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmr
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nms
                End If
            ElseIf InStr(mj1, ma.ml.nmt) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmu
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmv
                End If
            ElseIf InStr(mj1, ma.ml.nmw) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmx
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmy
                ElseIf InStr(mj1, ma.ml.nkv) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nmz
                ElseIf InStr(mj1, ma.ml.nlo) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nna
                ElseIf InStr(mj1, ma.ml.nkx) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnb
                End If
            ElseIf InStr(mj1, ma.ml.nnc) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnd
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nne
                ElseIf InStr(mj1, ma.ml.nkv) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnf
                ElseIf InStr(mj1, ma.ml.nlo) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nng
                ElseIf InStr(mj1, ma.ml.nkx) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnh
                End If
            ElseIf InStr(mj1, ma.ml.nni) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnj
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnk
                ElseIf InStr(mj1, ma.ml.nkv) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnl
                ElseIf InStr(mj1, ma.ml.nlo) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnm
                ElseIf InStr(mj1, ma.ml.nkx) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnn
                End If
            ElseIf InStr(mj1, ma.ml.nno) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnp
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnq
                ElseIf InStr(mj1, ma.ml.nkv) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnr
                ElseIf InStr(mj1, ma.ml.nlo) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nns
                ElseIf InStr(mj1, ma.ml.nkx) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnt
                End If
            ElseIf InStr(mj1, ma.ml.nnu) > 0 Then
                If InStr(mj1, ma.ml.nkv) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnv
                ElseIf InStr(mj1, ma.ml.nlo) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnw
                End If
            ElseIf InStr(mj1, ma.ml.nnx) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nny
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nnz
                End If
            ElseIf InStr(mj1, ma.ml.nkl) > 0 Then
                If InStr(mj1, ma.ml.nkr) > 0 Then
                    Text壁仕要素１.Text = ma.ml.noa
                ElseIf InStr(mj1, ma.ml.nkt) > 0 Then
                    Text壁仕要素１.Text = ma.ml.nob
                End If
            End If

            ' Takes the text after the first nkq up to the next nko. If nkq is absent, InStr gives
            ' 0 and this reads from the start of SelectedKokujiKabeText. Unlike the other branch, no prefix is added.
            mj1 = Mid(SelectedKokujiKabeText, InStr(SelectedKokujiKabeText, ma.ml.nkq) + 1)
            ' Needs an nko after nkq, for the same reason as the other branch: a zero position
            ' gives Left a negative length.
            mj2 = Trim(Strings.Left(mj1, InStr(mj1, ma.ml.nko) - 1))
            Text壁仕要素２.Text = mj2

            ' The rate is the leading number after the first nko, read exactly as in the framing
            ' branch.
            mj1 = Mid(SelectedKokujiKabeText, InStr(SelectedKokujiKabeText, ma.ml.nko) + 1)
            Text壁仕倍率１.Text = Format(Val(mj1), ma.ml.kfa)
        End If
    End Sub

    ''' <summary>
    ''' Only stores the text. When the selection is cleared, SelectedItem is Nothing and SelectedKokujiKabeText keeps
    ''' the previous entry.
    ''' </summary>
    Private Sub List告示壁倍率_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List告示壁倍率.SelectedIndexChanged
        If List告示壁倍率.SelectedItem Is Nothing = False Then
            SelectedKokujiKabeText = List告示壁倍率.SelectedItem.ToString
        End If
    End Sub

    ''' <summary>
    ''' One handler serves three radios. Clicking a radio changes Checked on two of them, so it can
    ''' run more than once per click, and each run ends with GamenSaihyoji.
    ''' </summary>
    Private Sub Radio棟_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio両方.CheckedChanged, Radio小屋裏.CheckedChanged, Radio太陽Ｐ.CheckedChanged
        ' All three backgrounds are reset before one is set, so at most one stays highlighted.
        Radio両方.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio小屋裏.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio太陽Ｐ.BackColor = Color.FromKnownColor(KnownColor.Control)

        ' The property named by kff is read from sender through late binding, once for each
        ' comparison; values 0, 1 and 2 highlight the matching radio in light cyan, and any other
        ' value leaves none highlighted.
        If CallByName(sender, ma.ml.kff, CallType.Get) = 0 Then
            Radio両方.BackColor = Color.FromArgb(192, 255, 255)
        End If

        If CallByName(sender, ma.ml.kff, CallType.Get) = 1 Then
            Radio小屋裏.BackColor = Color.FromArgb(192, 255, 255)
        End If

        If CallByName(sender, ma.ml.kff, CallType.Get) = 2 Then
            Radio太陽Ｐ.BackColor = Color.FromArgb(192, 255, 255)
        End If

        GamenSaihyoji()
    End Sub

    Private Sub CheckＮ値用倍率_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckＮ値用倍率.CheckedChanged
        ' Checking enables the first two N-value fields, the total label and Label336; the third
        ' field is enabled only while Check筋かい切替 is unchecked.
        If CheckＮ値用倍率.Checked = True Then
            TextＮ値倍率１.Enabled = True
            TextＮ値倍率２.Enabled = True

            If Check筋かい切替.Checked = False Then
                TextＮ値倍率３.Enabled = True
            End If

            LabelＮ値倍率計.Enabled = True
            Label336.Enabled = True
        Else
            ' Unchecking disables the fields and also empties them and the total, so entered
            ' N-values are discarded, not just hidden.
            TextＮ値倍率１.Enabled = False
            TextＮ値倍率２.Enabled = False
            TextＮ値倍率３.Enabled = False

            LabelＮ値倍率計.Enabled = False
            Label336.Enabled = False

            TextＮ値倍率１.Text = ""
            TextＮ値倍率２.Text = ""
            TextＮ値倍率３.Text = ""
            LabelＮ値倍率計.Text = ""
        End If
    End Sub

    Private Sub Check高壁倍率_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check高壁倍率.CheckedChanged
        ' The notice appears only when the box is turned on while iit is False; turning it off
        ' does nothing, and the box stays checked whether or not the notice appears.
        If Check高壁倍率.Checked = True Then
            If iit = False Then
                MessageBox.Show(ma.ml.njk, ma.ml.ғ, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information, _
                                MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub

    Private Sub 補助線延長ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 補助線延長ToolStripMenuItem.Click, Button分割延短.Click
        ' On the first entry, SavedStatusText is empty and the current status text is saved. On later entries
        ' the saved text is put back before saving again, so SavedStatusText keeps the text from before the
        ' mode and never the mode prompt.
        If SavedStatusText <> "" Then
            ToolStripStatusLabel1.Text = SavedStatusText
        End If
        SavedStatusText = ToolStripStatusLabel1.Text

        ' A WorkSentakuSyile value of 20 selects prompt nji; every other value shows njj.
        If ma.mh.WorkSentakuSyile = 20 Then
            ToolStripStatusLabel1.Text = ma.ml.nji
        Else
            ToolStripStatusLabel1.Text = ma.ml.njj
        End If

        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False

        ' Along with the menus above, the editing panels and lists are locked, and undo stays
        ' reachable through 戻るToolStripMenuItem and ToolStrip戻る. Nothing in this handler turns
        ' these controls back on.
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        Panel属性移動.Enabled = False
        ListBox8.Enabled = False
        List室名一覧.Enabled = False
        Button接合金物一覧.Enabled = False

        Group壁種類.Enabled = False
        Group小屋太陽Ｐ.Enabled = False
        Group特筋かい.Enabled = False
        Group壁仕様.Enabled = False
        Panel筋かい表.Enabled = False

        戻るToolStripMenuItem.Enabled = True
        ToolStrip戻る.Enabled = True

        ' ijb is set only after the UI is locked, and this handler never resets it, so a second
        ' entry leaves it at 1.
        ijb = 1
    End Sub

End Class
