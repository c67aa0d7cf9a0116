' Keeps the option form's controls visually in step with the user's choices. Each radio group's
' CheckedChanged handler first resets every member of the group to the system Control colour, then
' marks the button whose Tag matches with the highlight colour 192,255,255; the wall group changes
' FlatStyle instead. Checkbox handlers enable or disable the controls that depend on them, and
' restore or clear those controls' highlights to match. A button's Tag is the only link between
' that button and its case, so the designer's Tag values must match the Select Case labels. No
' handler here writes option values anywhere, and the cancel button only closes the form.
Partial Public Class kankyo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes the form without touching any setting, and nothing in this file writes the controls'
    ''' state back before closing.
    ''' </summary>
    Private Sub Buttonキャンセル_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonキャンセル.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Highlights the checkbox while it is checked and returns it to the Control colour when
    ''' cleared. Checkグリッド表示_CheckedChanged repeats this rule when the grid controls are re-enabled,
    ''' so both places must use the same colour.
    ''' </summary>
    Private Sub Check視認性向上_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check視認性向上.CheckedChanged
        If Check視認性向上.Checked = True Then
            Check視認性向上.BackColor = Color.FromArgb(192, 255, 255)
        Else
            Check視認性向上.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the four grid radios. It resets every button first, so at most one ends
    ''' up highlighted, then picks a button by the late-bound sender.tag, which needs Option Strict
    ''' Off and a Tag that converts to a number. Tag 1 maps to 淡, 2 to やや淡, 3 to やや濃 and 4 to 濃; a
    ''' Tag outside 1 to 4 leaves all four unhighlighted.
    ''' </summary>
    Private Sub Radioグリッド_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radioグリッドやや濃.CheckedChanged, Radioグリッドやや淡.CheckedChanged, Radioグリッド濃.CheckedChanged, Radioグリッド淡.CheckedChanged
        Radioグリッド淡.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioグリッドやや淡.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioグリッドやや濃.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioグリッド濃.BackColor = Color.FromKnownColor(KnownColor.Control)
        ' The handler does not look at sender.Checked, so it also runs for the button being
        ' unchecked, and the highlight ends on whichever button raised the event last.
        Select Case sender.tag
            Case 1
                Radioグリッド淡.BackColor = Color.FromArgb(192, 255, 255)
            Case 2
                Radioグリッドやや淡.BackColor = Color.FromArgb(192, 255, 255)
            Case 3
                Radioグリッドやや濃.BackColor = Color.FromArgb(192, 255, 255)
            Case 4
                Radioグリッド濃.BackColor = Color.FromArgb(192, 255, 255)
        End Select
    End Sub

    ''' <summary>
    ''' Same reset-then-mark pattern for the scale radios, but these Tags start at 0, so Radioスケール０
    ''' must carry Tag 0, not 1.
    ''' </summary>
    Private Sub Radioスケール_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radioスケール０.CheckedChanged, Radioスケール１.CheckedChanged, Radioスケール２.CheckedChanged, Radioスケール３.CheckedChanged, Radioスケール４.CheckedChanged
        Radioスケール０.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioスケール１.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioスケール２.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioスケール３.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioスケール４.BackColor = Color.FromKnownColor(KnownColor.Control)
        Select Case (sender.tag)
            Case 0
                Radioスケール０.BackColor = Color.FromArgb(192, 255, 255)
            Case 1
                Radioスケール１.BackColor = Color.FromArgb(192, 255, 255)
            Case 2
                Radioスケール２.BackColor = Color.FromArgb(192, 255, 255)
            Case 3
                Radioスケール３.BackColor = Color.FromArgb(192, 255, 255)
            Case 4
                Radioスケール４.BackColor = Color.FromArgb(192, 255, 255)
        End Select
    End Sub

    ''' <summary>
    ''' Reset-then-mark for the five 画面標準 radios, where Tags 1 to 5 match the digit in each name;
    ''' for example, Tag 3 lights Radio画面標準３.
    ''' </summary>
    Private Sub Radio画面標準_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio画面標準５.CheckedChanged, Radio画面標準４.CheckedChanged, Radio画面標準３.CheckedChanged, Radio画面標準２.CheckedChanged, Radio画面標準１.CheckedChanged
        Radio画面標準１.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio画面標準２.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio画面標準３.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio画面標準４.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio画面標準５.BackColor = Color.FromKnownColor(KnownColor.Control)
        Select Case (sender.tag)
            Case 1
                Radio画面標準１.BackColor = Color.FromArgb(192, 255, 255)
            Case 2
                Radio画面標準２.BackColor = Color.FromArgb(192, 255, 255)
            Case 3
                Radio画面標準３.BackColor = Color.FromArgb(192, 255, 255)
            Case 4
                Radio画面標準４.BackColor = Color.FromArgb(192, 255, 255)
            Case 5
                Radio画面標準５.BackColor = Color.FromArgb(192, 255, 255)
        End Select
    End Sub

    ''' <summary>
    ''' Tags here run from 2 to 6, the same as the digit in each control name, so there is no case
    ''' 1; a button tagged 1 would clear the whole group and highlight nothing.
    ''' </summary>
    Private Sub Radio拡大倍率_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio拡大倍率６.CheckedChanged, Radio拡大倍率５.CheckedChanged, Radio拡大倍率４.CheckedChanged, Radio拡大倍率３.CheckedChanged, Radio拡大倍率２.CheckedChanged
        Radio拡大倍率２.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio拡大倍率３.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio拡大倍率４.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio拡大倍率５.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio拡大倍率６.BackColor = Color.FromKnownColor(KnownColor.Control)
        Select Case (sender.tag)
            Case 2
                Radio拡大倍率２.BackColor = Color.FromArgb(192, 255, 255)
            Case 3
                Radio拡大倍率３.BackColor = Color.FromArgb(192, 255, 255)
            Case 4
                Radio拡大倍率４.BackColor = Color.FromArgb(192, 255, 255)
            Case 5
                Radio拡大倍率５.BackColor = Color.FromArgb(192, 255, 255)
            Case 6
                Radio拡大倍率６.BackColor = Color.FromArgb(192, 255, 255)
        End Select
    End Sub

    ''' <summary>
    ''' Reset-then-mark over seven X radios. An eighth button would have to be added to Handles, to
    ''' the reset list and as Case 8, or a stale highlight could stay on it.
    ''' </summary>
    Private Sub Radio通り芯Ｘ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio通り芯Ｘ7.CheckedChanged, Radio通り芯Ｘ6.CheckedChanged, Radio通り芯Ｘ5.CheckedChanged, Radio通り芯Ｘ4.CheckedChanged, Radio通り芯Ｘ3.CheckedChanged, Radio通り芯Ｘ2.CheckedChanged, Radio通り芯Ｘ1.CheckedChanged
        Radio通り芯Ｘ1.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio通り芯Ｘ2.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio通り芯Ｘ3.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio通り芯Ｘ4.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio通り芯Ｘ5.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio通り芯Ｘ6.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio通り芯Ｘ7.BackColor = Color.FromKnownColor(KnownColor.Control)
        Select Case (sender.tag)
            Case 1
                Radio通り芯Ｘ1.BackColor = Color.FromArgb(192, 255, 255)
            Case 2
                Radio通り芯Ｘ2.BackColor = Color.FromArgb(192, 255, 255)
            Case 3
                Radio通り芯Ｘ3.BackColor = Color.FromArgb(192, 255, 255)
            Case 4
                Radio通り芯Ｘ4.BackColor = Color.FromArgb(192, 255, 255)
            Case 5
                Radio通り芯Ｘ5.BackColor = Color.FromArgb(192, 255, 255)
            Case 6
                Radio通り芯Ｘ6.BackColor = Color.FromArgb(192, 255, 255)
            Case 7
                Radio通り芯Ｘ7.BackColor = Color.FromArgb(192, 255, 255)
        End Select
    End Sub

    ''' <summary>
    ''' Mirrors the X handler for the Y radios with the same Tag range of 1 to 7, so keep the two
    ''' handlers in step when either changes.
    ''' </summary>
    Private Sub Radio通り芯Ｙ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio通り芯Ｙ7.CheckedChanged, Radio通り芯Ｙ6.CheckedChanged, Radio通り芯Ｙ5.CheckedChanged, Radio通り芯Ｙ4.CheckedChanged, Radio通り芯Ｙ3.CheckedChanged, Radio通り芯Ｙ2.CheckedChanged, Radio通り芯Ｙ1.CheckedChanged
        Radio通り芯Ｙ1.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio通り芯Ｙ2.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio通り芯Ｙ3.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio通り芯Ｙ4.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio通り芯Ｙ5.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio通り芯Ｙ6.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio通り芯Ｙ7.BackColor = Color.FromKnownColor(KnownColor.Control)
        Select Case (sender.tag)
            Case 1
                Radio通り芯Ｙ1.BackColor = Color.FromArgb(192, 255, 255)
            Case 2
                Radio通り芯Ｙ2.BackColor = Color.FromArgb(192, 255, 255)
            Case 3
                Radio通り芯Ｙ3.BackColor = Color.FromArgb(192, 255, 255)
            Case 4
                Radio通り芯Ｙ4.BackColor = Color.FromArgb(192, 255, 255)
            Case 5
                Radio通り芯Ｙ5.BackColor = Color.FromArgb(192, 255, 255)
            Case 6
                Radio通り芯Ｙ6.BackColor = Color.FromArgb(192, 255, 255)
            Case 7
                Radio通り芯Ｙ7.BackColor = Color.FromArgb(192, 255, 255)
        End Select
    End Sub

    ''' <summary>
    ''' The Tag order is not the Handles order: 1 is 左下, 2 is 左上, 3 is 右上 and 4 is 右下, so any Tag
    ''' change in the designer has to follow this table.
    ''' </summary>
    Private Sub Radio原点_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio原点右下.CheckedChanged, Radio原点左下.CheckedChanged, Radio原点右上.CheckedChanged, Radio原点左上.CheckedChanged
        Radio原点左下.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio原点左上.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio原点右上.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio原点右下.BackColor = Color.FromKnownColor(KnownColor.Control)
        Select Case (sender.tag)
            Case 1
                Radio原点左下.BackColor = Color.FromArgb(192, 255, 255)
            Case 2
                Radio原点左上.BackColor = Color.FromArgb(192, 255, 255)
            Case 3
                Radio原点右上.BackColor = Color.FromArgb(192, 255, 255)
            Case 4
                Radio原点右下.BackColor = Color.FromArgb(192, 255, 255)
        End Select
    End Sub

    ''' <summary>
    ''' Enabling restores the highlight only on controls that are already checked, because the
    ''' disable branch left all of them in the Control colour and the unchecked radios need no
    ''' reset.
    ''' </summary>
    Private Sub Checkグリッド表示_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Checkグリッド表示.CheckedChanged
        If Checkグリッド表示.Checked = True Then
            Radioグリッド淡.Enabled = True
            Radioグリッドやや淡.Enabled = True
            Radioグリッドやや濃.Enabled = True
            Radioグリッド濃.Enabled = True
            Check視認性向上.Enabled = True
            ' Each radio is tested here rather than through the shared radio handler, because
            ' changing Enabled raises no CheckedChanged event.
            If Radioグリッド淡.Checked = True Then
                Radioグリッド淡.BackColor = Color.FromArgb(192, 255, 255)
            End If
            If Radioグリッドやや淡.Checked = True Then
                Radioグリッドやや淡.BackColor = Color.FromArgb(192, 255, 255)
            End If
            If Radioグリッドやや濃.Checked = True Then
                Radioグリッドやや濃.BackColor = Color.FromArgb(192, 255, 255)
            End If
            If Radioグリッド濃.Checked = True Then
                Radioグリッド濃.BackColor = Color.FromArgb(192, 255, 255)
            End If
            If Check視認性向上.Checked = True Then
                Check視認性向上.BackColor = Color.FromArgb(192, 255, 255)
            End If
        Else
            ' Disabling also clears every highlight, so a greyed-out group never shows a coloured
            ' button. The Checked states are kept, so re-enabling brings back the same choice.
            Radioグリッド淡.Enabled = False
            Radioグリッドやや淡.Enabled = False
            Radioグリッドやや濃.Enabled = False
            Radioグリッド濃.Enabled = False
            Check視認性向上.Enabled = False
            Radioグリッド淡.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radioグリッドやや淡.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radioグリッドやや濃.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radioグリッド濃.BackColor = Color.FromKnownColor(KnownColor.Control)
            Check視認性向上.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
    End Sub

    ''' <summary>
    ''' Two-button version of the reset-then-mark pattern, where Tag 1 marks Radio日時印刷 and Tag 2
    ''' marks Radio日付印刷.
    ''' </summary>
    Private Sub Radio日時日付_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio日時印刷.CheckedChanged, Radio日付印刷.CheckedChanged
        Radio日時印刷.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio日付印刷.BackColor = Color.FromKnownColor(KnownColor.Control)
        Select Case (sender.tag)
            Case 1
                Radio日時印刷.BackColor = Color.FromArgb(192, 255, 255)
            Case 2
                Radio日付印刷.BackColor = Color.FromArgb(192, 255, 255)
        End Select
    End Sub

    ''' <summary>
    ''' Applies the same enable-and-restore rule as Checkグリッド表示 to the two print radios. Checking
    ''' restores the highlight of the selected radio; unchecking disables both and clears their
    ''' colour, leaving Checked as it was.
    ''' </summary>
    Private Sub Check日時印刷_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check日時印刷.CheckedChanged
        If Check日時印刷.Checked = True Then
            Radio日時印刷.Enabled = True
            Radio日付印刷.Enabled = True
            If Radio日時印刷.Checked = True Then
                Radio日時印刷.BackColor = Color.FromArgb(192, 255, 255)
            End If
            If Radio日付印刷.Checked = True Then
                Radio日付印刷.BackColor = Color.FromArgb(192, 255, 255)
            End If
        Else
            Radio日時印刷.Enabled = False
            Radio日付印刷.Enabled = False
            Radio日時印刷.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio日付印刷.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
    End Sub

    ''' <summary>
    ''' Handles both font radios despite its name, with Tag 1 marking RadioＭＳゴシック and Tag 2 marking
    ''' RadioＭＳ明朝.
    ''' </summary>
    Private Sub RadioＭＳゴシック_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioＭＳゴシック.CheckedChanged, RadioＭＳ明朝.CheckedChanged
        RadioＭＳゴシック.BackColor = Color.FromKnownColor(KnownColor.Control)
        RadioＭＳ明朝.BackColor = Color.FromKnownColor(KnownColor.Control)

        Select Case (sender.tag)
            Case 1
                RadioＭＳゴシック.BackColor = Color.FromArgb(192, 255, 255)
            Case 2
                RadioＭＳ明朝.BackColor = Color.FromArgb(192, 255, 255)
        End Select
    End Sub

    ''' <summary>
    ''' Also shared by Radio文字4 to Radio文字6. Tags 3 to 6 equal the digit in each name, so Tag 5
    ''' lights Radio文字5 and any other Tag leaves the group blank.
    ''' </summary>
    Private Sub Radio文字3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio文字3.CheckedChanged, Radio文字4.CheckedChanged, Radio文字5.CheckedChanged, Radio文字6.CheckedChanged
        Radio文字3.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio文字4.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio文字5.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio文字6.BackColor = Color.FromKnownColor(KnownColor.Control)
        Select Case (sender.tag)
            Case 3
                Radio文字3.BackColor = Color.FromArgb(192, 255, 255)
            Case 4
                Radio文字4.BackColor = Color.FromArgb(192, 255, 255)
            Case 5
                Radio文字5.BackColor = Color.FromArgb(192, 255, 255)
            Case 6
                Radio文字6.BackColor = Color.FromArgb(192, 255, 255)
        End Select
    End Sub

    ''' <summary>
    ''' Checking refills the text box from JidoHozonTime every time, while unchecking empties it. A
    ''' value typed into the box and not stored into JidoHozonTime is therefore replaced after an
    ''' off-and-on toggle.
    ''' </summary>
    Private Sub Check自動保存_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check自動保存.CheckedChanged
        If Check自動保存.Checked = True Then
            Label16.Enabled = True
            Label17.Enabled = True
            Text自動保存時間.Text = JidoHozonTime
            Text自動保存時間.Enabled = True
        Else
            Label16.Enabled = False
            Label17.Enabled = False
            Text自動保存時間.Text = ""
            Text自動保存時間.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' On enabling, chooses which of GroupBox27 and GroupBox28 is usable from the radio already
    ''' checked. This duplicates Radio重み_CheckedChanged because changing Enabled raises no
    ''' CheckedChanged, so the two handlers must keep the same Tag-to-box pairing.
    ''' </summary>
    Private Sub Check重付け採用_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check重付け採用.CheckedChanged
        If Check重付け採用.Checked = True Then
            Label25.Enabled = True
            Label26.Enabled = True
            Label27.Enabled = True
            Label28.Enabled = True
            Radio重み旧基準.Enabled = True
            Radio重み新基準.Enabled = True
            ' If neither radio is checked, neither branch runs and both group boxes keep whatever
            ' Enabled state they had before.
            If Radio重み旧基準.Checked = True Then
                Radio重み旧基準.BackColor = Color.FromArgb(192, 255, 255)
                GroupBox27.Enabled = True
                GroupBox28.Enabled = False
            ElseIf Radio重み新基準.Checked = True Then
                Radio重み新基準.BackColor = Color.FromArgb(192, 255, 255)
                GroupBox27.Enabled = False
                GroupBox28.Enabled = True
            End If
        Else
            ' Turning the option off disables everything in the section, including both group
            ' boxes, so no input under either choice can be edited.
            Label25.Enabled = False
            Label26.Enabled = False
            Label27.Enabled = False
            Label28.Enabled = False
            Radio重み旧基準.Enabled = False
            Radio重み新基準.Enabled = False
            Radio重み旧基準.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio重み新基準.BackColor = Color.FromKnownColor(KnownColor.Control)
            GroupBox27.Enabled = False
            GroupBox28.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Besides the highlight, Tag 1 enables GroupBox27 and disables GroupBox28, and Tag 2 does the
    ''' reverse. This handler therefore never leaves both boxes enabled, while a Tag outside 1 and 2
    ''' clears both highlights and leaves the boxes unchanged.
    ''' </summary>
    Private Sub Radio重み_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio重み旧基準.CheckedChanged, Radio重み新基準.CheckedChanged
        Radio重み旧基準.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio重み新基準.BackColor = Color.FromKnownColor(KnownColor.Control)
        Select Case (sender.tag)
            Case 1
                Radio重み旧基準.BackColor = Color.FromArgb(192, 255, 255)
                GroupBox27.Enabled = True
                GroupBox28.Enabled = False
            Case 2
                Radio重み新基準.BackColor = Color.FromArgb(192, 255, 255)
                GroupBox27.Enabled = False
                GroupBox28.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Text地震係数 can be edited only while the checkbox is checked, and its text is kept when the box
    ''' is disabled.
    ''' </summary>
    Private Sub Check静岡地震係数_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check静岡地震係数.CheckedChanged
        If Check静岡地震係数.Checked = True Then
            Text地震係数.Enabled = True
        Else
            Text地震係数.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Unchecking clears Check静岡性能ばらつき計算 before disabling it, so the dependent option cannot stay
    ''' on while its parent is off. Checking re-enables it but leaves it unchecked.
    ''' </summary>
    Private Sub Check静岡性能ばらつき_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check静岡性能ばらつき.CheckedChanged
        If Check静岡性能ばらつき.Checked = True Then
            Text静岡性能ばらつき.Enabled = True
            Check静岡性能ばらつき計算.Enabled = True
        Else
            Text静岡性能ばらつき.Enabled = False
            Check静岡性能ばらつき計算.Checked = False
            Check静岡性能ばらつき計算.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Marks the chosen wall radio by switching its FlatStyle to Popup rather than changing
    ''' BackColor, after setting all ten back to Standard.
    ''' </summary>
    Private Sub Radio壁_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio壁50.CheckedChanged, Radio壁45.CheckedChanged, Radio壁40.CheckedChanged, Radio壁35.CheckedChanged, Radio壁30.CheckedChanged, Radio壁25.CheckedChanged, Radio壁20.CheckedChanged, Radio壁15.CheckedChanged, Radio壁10.CheckedChanged, Radio壁05.CheckedChanged
        Radio壁05.FlatStyle = Windows.Forms.FlatStyle.Standard
        Radio壁10.FlatStyle = Windows.Forms.FlatStyle.Standard
        Radio壁15.FlatStyle = Windows.Forms.FlatStyle.Standard
        Radio壁20.FlatStyle = Windows.Forms.FlatStyle.Standard
        Radio壁25.FlatStyle = Windows.Forms.FlatStyle.Standard
        Radio壁30.FlatStyle = Windows.Forms.FlatStyle.Standard
        Radio壁35.FlatStyle = Windows.Forms.FlatStyle.Standard
        Radio壁40.FlatStyle = Windows.Forms.FlatStyle.Standard
        Radio壁45.FlatStyle = Windows.Forms.FlatStyle.Standard
        Radio壁50.FlatStyle = Windows.Forms.FlatStyle.Standard

        ' Tags 1 to 10 map in steps of five onto the names: Tag n selects the Radio壁 whose number
        ' is 5×n. For example, Tag 1 gives Radio壁05, Tag 4 gives Radio壁20 and Tag 10 gives
        ' Radio壁50.
        Select Case (sender.tag)
            Case 1
                Radio壁05.FlatStyle = Windows.Forms.FlatStyle.Popup
            Case 2
                Radio壁10.FlatStyle = Windows.Forms.FlatStyle.Popup
            Case 3
                Radio壁15.FlatStyle = Windows.Forms.FlatStyle.Popup
            Case 4
                Radio壁20.FlatStyle = Windows.Forms.FlatStyle.Popup
            Case 5
                Radio壁25.FlatStyle = Windows.Forms.FlatStyle.Popup
            Case 6
                Radio壁30.FlatStyle = Windows.Forms.FlatStyle.Popup
            Case 7
                Radio壁35.FlatStyle = Windows.Forms.FlatStyle.Popup
            Case 8
                Radio壁40.FlatStyle = Windows.Forms.FlatStyle.Popup
            Case 9
                Radio壁45.FlatStyle = Windows.Forms.FlatStyle.Popup
            Case 10
                Radio壁50.FlatStyle = Windows.Forms.FlatStyle.Popup
        End Select
    End Sub

    ''' <summary>
    ''' Reset-then-mark for the two N値 calculation radios, with Tag 1 for RadioＮ値計算１ and Tag 2 for
    ''' RadioＮ値計算２.
    ''' </summary>
    Private Sub RadioＮ値_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioＮ値計算２.CheckedChanged, RadioＮ値計算１.CheckedChanged
        RadioＮ値計算１.BackColor = Color.FromKnownColor(KnownColor.Control)
        RadioＮ値計算２.BackColor = Color.FromKnownColor(KnownColor.Control)
        Select Case (sender.tag)
            Case 1
                RadioＮ値計算１.BackColor = Color.FromArgb(192, 255, 255)
            Case 2
                RadioＮ値計算２.BackColor = Color.FromArgb(192, 255, 255)
        End Select
    End Sub

End Class
