' Event handlers of the insatu form that keep its print-option controls consistent with each other
' and with settings read from maincad and ma.mh. They check, uncheck, enable and disable dependent
' controls, mark the selected radio button with a light cyan background, and record choices in the
' form's flag fields and in ma.mh.DATEinsatuCHK. Setting Checked in code raises that control's
' CheckedChanged, so handlers cascade: the all-pages handler, for example, checks boxes whose own
' handlers then zero SectionStartPage(0) to SectionStartPage(30) and update previews. Choosing a
' printer rebuilds the hidden paper-source list and a parallel combo of display names, whose
' selected index then picks the hidden list entry.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fields declared without As are Object; the handlers below store 0 or 1 in the Flg fields of
    ''' this kind and the sender's Tag in 原点表示位置.
    ''' </summary>
    Private 隅角部表示Flg
    Private 壁直下率表示Flg
    ''' <summary>
    ''' Set True when the all-pages radio with Tag 0 raises its event and False for Tag 1.
    ''' </summary>
    Private 全頁印刷Flg As Boolean
    Private 床倍率印刷Flg
    Private 筋かい表示Flg
    Private 原点表示位置
    Private 金物数量表示Flg
    Private 性能室名表示Flg
    ''' <summary>
    ''' Read only by the Tag 6 branch of Check平面図金物_CheckedChanged, where True leaves 性能室名表示Flg as
    ''' it is.
    ''' </summary>
    Private btu As Boolean

    Private Sub Comboプリンター_TextChanged(sender As Object, e As EventArgs) Handles Comboプリンター.TextChanged
        Dim SubLocation As Integer
        Dim SubNAme As Printing.PaperSource
        Dim GamiNAme As String


        ' The printer name must be set before PaperSources is read, because that collection comes
        ' from the printer named here.
        PrintDocument1.PrinterSettings.PrinterName = Trim(Comboプリンター.Text)

        給紙SUBList.Items.Clear()
        ' Both lists are cleared together so that index n in Combo給紙 always refers to index n in
        ' 給紙SUBList.
        Combo給紙.Items.Clear()
        ' Clearing the text keeps a tray name from the previous printer from staying on screen.
        Combo給紙.Text = ""
        ' Each PaperSource object itself is stored, so Combo給紙_SelectedIndexChanged can select the
        ' real object by index.
        For Each SubNAme In PrintDocument1.PrinterSettings.PaperSources
            給紙SUBList.Items.Add(SubNAme)
        Next SubNAme

        For SubLocation = 0 To 給紙SUBList.Items.Count - 1

            GamiNAme = 給紙SUBList.Items(SubLocation).ToString
            ' Keeps the text from one character past the first occurrence of ml.Kamisa(); if it is
            ' not found InStr gives 0, so Mid starts at 1 and keeps the whole string.
            GamiNAme = Mid(GamiNAme, InStr(GamiNAme, ml.Kamisa()) + 1)
            GamiNAme = Strings.Left(GamiNAme, InStr(GamiNAme, ml.Kaminama()) - 1)
            GamiNAme = Trim(GamiNAme)
            Combo給紙.Items.Add(GamiNAme)

        Next SubLocation

    End Sub

    ''' <summary>
    ''' When Combo給紙 has no selection its SelectedIndex is -1, no index matches, and the 給紙SUBList
    ''' selection stays as it was.
    ''' </summary>
    Private Sub Combo給紙_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo給紙.SelectedIndexChanged

        Dim SubLocation As Integer
        For SubLocation = 0 To 給紙SUBList.Items.Count - 1
            ' The match is by index, since both lists hold the trays in the same order.
            If SubLocation = Combo給紙.SelectedIndex Then

                給紙SUBList.SelectedIndex = SubLocation
                Exit For

            End If
        Next SubLocation

    End Sub

    ''' <summary>
    ''' Both radios share this handler, and it runs for the radio being checked and for the one
    ''' being unchecked; the branch follows sender.Tag and does not read sender.Checked.
    ''' </summary>
    Private Sub Radio全頁印刷有_CheckedChanged(sender As Object, e As EventArgs) Handles Radio全頁印刷無.CheckedChanged, Radio全頁印刷有.CheckedChanged
        If sender.Tag = 0 Then
            If My.Forms.maincad.Radio枠組壁工法.Checked Then      '2×4

                ' In the 枠組壁工法 case the summary sections are switched on, and the 軸組 and 性能
                ' options that do not apply are disabled below.
                Check耐力壁仕様一覧.Checked = True
                If Check特殊壁仕様一覧.Enabled Then
                    Check特殊壁仕様一覧.Checked = True
                Else
                    Check特殊壁仕様一覧.Checked = False
                End If


                If 準耐力壁有Flg Then
                    Check準耐力壁等仕様.Checked = True
                End If
                If ma.mh.KeisanHoho = 11 Then
                    Check地震時壁量係数.Checked = True
                End If
                Check壁量計算.Checked = True
                Check14床面積.Checked = True
                If ma.mh.KeisanHoho = 11 Then
                    Check面積壁長ライン図.Checked = True
                End If
                Radio原点ＤＦ.Checked = True
                Check偏心率.Checked = True
                Check壁率比.Checked = True

                ' Disabled controls are also unchecked here, so printing does not pick up a
                ' section the user can no longer change.
                Check筋かい表示.Enabled = False
                Check筋かい表示.Checked = False
                Check柱負担面積図.Enabled = False
                Check柱負担面積図.Checked = False
                GroupBox8.Enabled = False

                Check隅角部.Enabled = False
                Check壁直下率.Enabled = False

                ' Radio枠組壁工法 is already known to be checked here, so the result depends only on
                ' KeisanHoho being 12 and 建物重量選択3Chk being 1.
                If My.Forms.maincad.Radio枠組壁工法.Checked And ma.mh.KeisanHoho = 12 And ma.mh.建物重量選択3Chk = 1 Then
                    Check壁量係数計算.Enabled = True
                    Check壁量係数計算.Checked = True
                Else

                    Check壁量係数計算.Enabled = False
                    Check壁量係数計算.Checked = False
                End If

                Check柱の小径.Enabled = False

                Check軸組Ｘ方向.Enabled = False
                Check軸組Ｙ方向.Enabled = False
                Check軸組斜め方向.Enabled = False
                CheckＮ値一覧.Enabled = False
                Check補足説明.Enabled = False

                Check柱小径数式有.Enabled = False

                Text軸組Ｘ方向Ｙ名.Enabled = False
                Text軸組Ｙ方向Ｘ名.Enabled = False
                Text軸組斜め軸.Enabled = False
                Label1.Enabled = False
                Label2.Enabled = False
                Label3.Enabled = False
                Label4.Enabled = False
                Label5.Enabled = False
                Label6.Enabled = False

                Check金物一覧表.Enabled = False
                Check平面図金物.Enabled = False

                GroupBox5.Enabled = False
                Check金物数量.Checked = False
                Check室名表示.Checked = False
                Check壁倍率表示.Checked = False
                CheckＮ値表示.Checked = False

                Check性能水平構面.Checked = False
                Check性能床区画.Checked = False
                Check性能水平構面仕様.Checked = False
                Check性能耐力壁線.Checked = False
                Check性能火打構面.Checked = False
                Check性能胴差通し柱.Checked = False
                Check性能床倍率.Checked = False

                Check性能水平構面.Enabled = False
                Check性能床区画.Enabled = False
                Check性能水平構面仕様.Enabled = False
                Check性能耐力壁線.Enabled = False
                Check性能火打構面.Enabled = False
                Check性能胴差通し柱.Enabled = False
                Check性能床倍率.Enabled = False
                Check直下率.Enabled = False
                Check性能表示印刷.Enabled = False
                Check性能表示印刷.Checked = False
            Else

                ' Outside 枠組壁工法, each section is checked only if it is enabled, so options
                ' disabled elsewhere stay off.
                If Check壁量計算.Enabled Then Check壁量計算.Checked = True

                If Check軸組Ｘ方向.Enabled Then Check軸組Ｘ方向.Checked = True
                If Check軸組Ｙ方向.Enabled Then Check軸組Ｙ方向.Checked = True
                If Check軸組斜め方向.Enabled Then Check軸組斜め方向.Checked = True
                ' Checking N値一覧 also checks 平面図金物 and 金物一覧表, and their shared handler then enables
                ' the floor-plan sub-options.
                If CheckＮ値一覧.Enabled Then
                    CheckＮ値一覧.Checked = True
                    Check平面図金物.Checked = True
                    Check金物一覧表.Checked = True
                End If
                If Check補足説明.Enabled Then Check補足説明.Checked = True

                If Check性能水平構面.Enabled Then Check性能水平構面.Checked = True
                If Check性能床区画.Enabled Then Check性能床区画.Checked = True
                If Check性能水平構面仕様.Enabled Then Check性能水平構面仕様.Checked = True
                If Check性能耐力壁線.Enabled Then Check性能耐力壁線.Checked = True
                If Check性能火打構面.Enabled Then Check性能火打構面.Checked = True
                If Check性能胴差通し柱.Enabled Then Check性能胴差通し柱.Checked = True
                If Check性能床倍率.Enabled Then Check性能床倍率.Checked = True

                If Check壁量係数計算.Enabled Then Check壁量係数計算.Checked = True
                If Check柱の小径.Enabled Then Check柱の小径.Checked = True
                ' For example, KeisanHoho 11 with TaiSinTokyu 1 and TaiHuTokyu 2 checks the box;
                ' KeisanHoho 11 with TaiSinTokyu 1 and TaiHuTokyu 1 leaves it unchecked.
                If Check性能表示印刷.Enabled AndAlso (ma.mh.KeisanHoho = 11 And (ma.mh.TaiSinTokyu >= 2 Or ma.mh.TaiHuTokyu = 2)) Then Check性能表示印刷.Checked = True

                ' This runs after the checks above, so when SinCount is 0 it undoes the X and Y 軸組
                ' boxes just checked; unchecking them also runs their handlers, which clear the
                ' name texts.
                If ma.mh.SinCount = 0 Then

                    Check軸組Ｘ方向.Checked = False
                    Check軸組Ｘ方向.Enabled = False
                    Label1.Enabled = False
                    Label2.Enabled = False
                    Text軸組Ｘ方向Ｙ名.Enabled = False
                    Check軸組Ｙ方向.Checked = False
                    Check軸組Ｙ方向.Enabled = False
                    Label5.Enabled = False
                    Label3.Enabled = False
                    Text軸組Ｙ方向Ｘ名.Enabled = False
                End If
                ' The same undo for the diagonal 軸組 section when NanameSinCount is 0, also
                ' resetting its back colour.
                If ma.mh.NanameSinCount = 0 Then
                    Check軸組斜め方向.Checked = False
                    Check軸組斜め方向.Enabled = False
                    Check軸組斜め方向.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Label6.Enabled = False
                    Label4.Enabled = False
                    Text軸組斜め軸.Enabled = False

                End If
                Check壁倍率表示.Enabled = True
                CheckＮ値表示.Enabled = True
                Check室名表示.Enabled = True

                ' 柱負担面積図 is checked and GroupBox8 enabled only when all three conditions hold;
                ' otherwise both keep their current state.
                If ma.mh.KeisanHoho = 11 And ma.mh.HasiraHutanCount > 0 And My.Forms.maincad.Check柱負担5印刷.Checked Then
                    Check柱負担面積図.Checked = True
                    GroupBox8.Enabled = True
                End If
            End If

            ' From here on both 工法 cases get the same table of contents, wall lists and floor-area
            ' breakdown.
            Check目次印刷.Enabled = True
            Check目次印刷.Checked = True
            Check耐力壁仕様一覧.Checked = True
            If Check特殊壁仕様一覧.Enabled Then
                Check特殊壁仕様一覧.Checked = True
            Else
                Check特殊壁仕様一覧.Checked = False
            End If

            Check床面積内訳.Checked = True

            ' The empty branch means 準耐力壁等仕様 is checked only when KeisanHoho is not 21 and 準耐力壁有Flg is
            ' True.
            If ma.mh.KeisanHoho = 21 Or 準耐力壁有Flg = False Then
            Else
                Check準耐力壁等仕様.Checked = True
            End If

            If ma.mh.KeisanHoho = 11 Then
                Check地震時壁量係数.Checked = True
                Check面積壁長ライン図.Checked = True
            End If


            全頁印刷Flg = True

            ' The colour &HC0, &HFF, &HFF is the highlight every radio handler here uses for the
            ' selected option.
            Radio全頁印刷有.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Radio全頁印刷無.BackColor = Color.FromKnownColor(KnownColor.Control)
            If Check表紙.Enabled Then Check表紙.Checked = True
            If Check設計概要.Enabled Then Check設計概要.Checked = True
            If Check平面図.Enabled Then Check平面図.Checked = True
            ' Under Radio精算面積, 立面図 is checked only when both DxfDataXcount and DxfDataYcount are
            ' above 0, for example 3 and 2 but not 3 and 0.
            If Check立面図.Enabled Then
                If My.Forms.maincad.Radio精算面積.Checked Then
                    If ma.mh.DxfDataXcount > 0 And ma.mh.DxfDataYcount > 0 Then
                        Check立面図.Checked = True
                    End If
                Else
                    Check立面図.Checked = True
                End If
            End If

        ElseIf sender.Tag = 1 Then

            ' For 枠組壁工法 only the sections this case can print are cleared; 軸組 and 性能 options were
            ' already disabled by the Tag 0 branch.
            If My.Forms.maincad.Radio枠組壁工法.Checked Then      '2×4


                Check表紙.Checked = False
                Check設計概要.Checked = False

                Check耐力壁仕様一覧.Checked = False
                Check特殊壁仕様一覧.Checked = False
                Check準耐力壁等仕様.Checked = False
                Check地震時壁量係数.Checked = False
                Check平面図.Checked = False
                Check壁量計算.Checked = False
                Check柱負担面積図.Enabled = False
                Check柱負担面積図.Checked = False
                If My.Forms.maincad.Radio枠組壁工法.Checked And ma.mh.KeisanHoho = 12 And ma.mh.建物重量選択3Chk = 1 Then
                    Check壁量係数計算.Checked = False
                End If

            Else
                ' Outside 枠組壁工法 every section is unchecked, and the axis name texts are emptied
                ' and disabled.
                Check表紙.Checked = False
                Check設計概要.Checked = False
                Check平面図.Checked = False
                Check立面図.Checked = False
                Check壁量計算.Checked = False
                Check軸組Ｘ方向.Checked = False
                Check軸組Ｙ方向.Checked = False
                Check軸組斜め方向.Checked = False
                CheckＮ値一覧.Checked = False
                Check補足説明.Checked = False


                Check壁量係数計算.Checked = False
                Check柱の小径.Checked = False
                Check性能表示印刷.Checked = False

                Check性能水平構面.Checked = False
                Check性能床区画.Checked = False
                Check性能水平構面仕様.Checked = False
                Check性能耐力壁線.Checked = False
                Check性能火打構面.Checked = False
                Check性能胴差通し柱.Checked = False
                Check性能床倍率.Checked = False

                Check性能階高表示.Checked = False
                Check性能階高表示.Enabled = False
                Check耐力壁仕様一覧.Checked = False
                Check特殊壁仕様一覧.Checked = False
                Check準耐力壁等仕様.Checked = False
                Check地震時壁量係数.Checked = False
                Check面積壁長ライン図.Checked = False
                Check柱負担面積図.Checked = False
                GroupBox8.Enabled = False

                Check性能表示印刷.Checked = False

                ' 床面積内訳 stays checked even when all pages are switched off.
                Check床面積内訳.Checked = True

                Text軸組Ｘ方向Ｙ名.Text = ""

                Text軸組Ｘ方向Ｙ名.Enabled = False
                Text軸組Ｙ方向Ｘ名.Text = ""
                Text軸組Ｙ方向Ｘ名.Enabled = False
                Text軸組斜め軸.Text = ""
                Text軸組斜め軸.Enabled = False
            End If
            ' 立面図 and the table of contents are cleared in both 工法 cases.
            Check立面図.Checked = False

            Check目次印刷.Checked = False
            全頁印刷Flg = False

            Radio全頁印刷有.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio全頁印刷無.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
        End If

        ' Whichever choice was made, 性能室名表示Flg is set to 1 and SectionStartPage(0) to SectionStartPage(30) are zeroed.
        性能室名表示Flg = 1
        For i = 0 To 30
            SectionStartPage(i) = 0
        Next

    End Sub

    ''' <summary>
    ''' Both radios are reset first and the one whose Checked is True is highlighted, so the result
    ''' is the same whichever radio raised the event.
    ''' </summary>
    Private Sub Radio柱負担一部_CheckedChanged(sender As Object, e As EventArgs) Handles Radio柱負担一部.CheckedChanged, Radio柱負担全部.CheckedChanged

        Radio柱負担全部.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio柱負担一部.BackColor = Color.FromKnownColor(KnownColor.Control)
        If Radio柱負担全部.Checked = True Then
            Radio柱負担全部.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
        ElseIf Radio柱負担一部.Checked = True Then
            Radio柱負担一部.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
        End If

    End Sub
    ''' <summary>
    ''' 原点表示位置 takes the sender's Tag. Tags 0 to 4 map to ＤＦ, 左下, 左上, 右上 and 右下, matching the highlight
    ''' below.
    ''' </summary>
    Private Sub Radio原点右下_CheckedChanged(sender As Object, e As EventArgs) Handles Radio原点右下.CheckedChanged, Radio原点左下.CheckedChanged, Radio原点右上.CheckedChanged, Radio原点左上.CheckedChanged, Radio原点ＤＦ.CheckedChanged

        原点表示位置 = sender.Tag
        ' All five radios are reset before one is highlighted, so at most one carries the
        ' highlight.
        Radio原点ＤＦ.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio原点左下.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio原点左上.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio原点右上.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio原点右下.BackColor = Color.FromKnownColor(KnownColor.Control)

        If sender.Tag = 0 Then
            Radio原点ＤＦ.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
        End If
        If sender.Tag = 1 Then
            Radio原点左下.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
        End If
        If sender.Tag = 2 Then
            Radio原点左上.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
        End If
        If sender.Tag = 3 Then
            Radio原点右上.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
        End If
        If sender.Tag = 4 Then
            Radio原点右下.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
        End If

    End Sub

    Private Sub Check壁率比_CheckedChanged(sender As Object, e As EventArgs) Handles Check壁率比.CheckedChanged, Check偏心率.CheckedChanged

    End Sub

    ''' <summary>
    ''' The corner and wall-below-ratio options depend on 14床面積. They are unchecked before being
    ''' disabled, which also runs their handler and zeroes 隅角部表示Flg and 壁直下率表示Flg.
    ''' </summary>
    Private Sub Check14床面積_CheckedChanged(sender As Object, e As EventArgs) Handles Check14床面積.CheckedChanged
        If Check14床面積.Checked Then
            Check隅角部.Enabled = True
            Check壁直下率.Enabled = True
        Else

            Check隅角部.Checked = False
            Check壁直下率.Checked = False

            Check隅角部.Enabled = False
            Check壁直下率.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' ma.mh.DATEinsatuCHK mirrors the box: 1 when checked, 0 when not.
    ''' </summary>
    Private Sub Check日付印刷_CheckedChanged(sender As Object, e As EventArgs) Handles Check日付印刷.CheckedChanged

        If Check日付印刷.Checked = True Then
            ma.mh.DATEinsatuCHK = 1
        Else
            ma.mh.DATEinsatuCHK = 0
        End If


    End Sub

    ''' <summary>
    ''' The shared controls are told apart by Tag. Tag 5 does nothing, Tag 6 sets 性能室名表示Flg from 性能室名表示
    ''' unless btu is True, and every other tag updates the floor plan hardware options.
    ''' </summary>
    Private Sub Check平面図金物_CheckedChanged(sender As Object, e As EventArgs) Handles Check平面図金物.CheckedChanged, CheckＮ値表示.CheckedChanged, Check壁倍率表示.CheckedChanged, Check金物数量.CheckedChanged, Check金物一覧表.CheckedChanged, Check性能室名表示.CheckedChanged, Check性能階高表示.CheckedChanged


        If sender.Tag = 5 Then
        ElseIf sender.Tag = 6 Then


            If btu Then
            Else
                If Check性能室名表示.Checked Then
                    性能室名表示Flg = 1
                Else
                    性能室名表示Flg = 0
                End If
            End If
        Else
            ' Disabling the sub-options does not uncheck them, so 金物数量表示Flg below follows
            ' Check金物数量.Checked even while it is disabled.
            If Check平面図金物.Checked Then
                Check壁倍率表示.Enabled = True
                CheckＮ値表示.Enabled = True
                Check金物数量.Enabled = True
                Check室名表示.Enabled = True
                ' ButtonプレビューＡ３ is enabled when 平面図Ａ３ is checked and either 平面図 is checked or both
                ' N値一覧 and 平面図金物 are; the handlers for those four boxes each re-evaluate their
                ' part of this rule.
                If CheckＮ値一覧.Checked = True And Check平面図Ａ３.Checked = True Then
                    ButtonプレビューＡ３.Enabled = True
                End If
            Else
                Check壁倍率表示.Enabled = False
                CheckＮ値表示.Enabled = False
                Check金物数量.Enabled = False
                Check室名表示.Enabled = False
                ' The A3 preview is disabled only if 平面図 is also off, since 平面図 alone with 平面図Ａ３
                ' keeps it usable.
                If Check平面図.Checked = False Then ButtonプレビューＡ３.Enabled = False
            End If
            If Check金物数量.Checked Then
                ' 金物数量表示Flg follows 金物数量: 1 when checked, 0 otherwise.
                金物数量表示Flg = 1
            Else
                金物数量表示Flg = 0
            End If

        End If

    End Sub

    ''' <summary>
    ''' Any change to these sections zeroes SectionStartPage(0) to SectionStartPage(30). Tag 9 also enables the floor preview
    ''' only while 性能床倍率 is checked.
    ''' </summary>
    Private Sub Check性能水平構面_CheckedChanged(sender As Object, e As EventArgs) Handles Check性能床倍率.CheckedChanged, Check性能火打構面.CheckedChanged, Check性能耐力壁線.CheckedChanged, Check性能水平構面仕様.CheckedChanged, Check性能床区画.CheckedChanged, Check性能水平構面.CheckedChanged, Check性能胴差通し柱.CheckedChanged


        For i = 0 To 30
            SectionStartPage(i) = 0
        Next i

        ' Tag 0 and tags other than 1 and 9 only zero the start pages; Tag 1 sets 性能室名表示Flg to 1
        ' whether the box was checked or unchecked.
        If sender.Tag = 0 Then
        ElseIf sender.Tag = 1 Then
            性能室名表示Flg = 1
        ElseIf sender.Tag = 9 Then
            If Check性能床倍率.Checked Then
                Buttonプレビュー床.Enabled = True
            Else
                Buttonプレビュー床.Enabled = False
            End If
        End If


    End Sub
    ''' <summary>
    ''' Only under 軸組工法 do the six labels switch between blue (reduced printing checked) and black;
    ''' otherwise their colours are left as they are.
    ''' </summary>
    Private Sub Check縮小印刷_CheckedChanged(sender As Object, e As EventArgs) Handles Check縮小印刷.CheckedChanged

        If My.Forms.maincad.Radio軸組工法.Checked Then
            If Check縮小印刷.Checked = False Then
                Check軸組Ｘ方向.ForeColor = Color.Black
                Check軸組Ｙ方向.ForeColor = Color.Black
                Check軸組斜め方向.ForeColor = Color.Black
                Check性能水平構面.ForeColor = Color.Black
                Check性能床区画.ForeColor = Color.Black
                Check縮小印刷.ForeColor = Color.Black
            Else
                Check軸組Ｘ方向.ForeColor = Color.Blue
                Check軸組Ｙ方向.ForeColor = Color.Blue
                Check軸組斜め方向.ForeColor = Color.Blue
                Check性能水平構面.ForeColor = Color.Blue
                Check性能床区画.ForeColor = Color.Blue
                Check縮小印刷.ForeColor = Color.Blue
            End If
        End If
    End Sub

    Private Sub Check床倍率印刷_CheckedChanged(sender As Object, e As EventArgs) Handles Check床倍率印刷.CheckedChanged

        ' For KeisanHoho 12 the controls keep their current state and 床倍率印刷Flg is left unchanged.
        If ma.mh.KeisanHoho = 12 Then
            Exit Sub
        End If
        ' For any other 工法 the box is forced checked and disabled; setting Checked re-enters this
        ' handler, which takes this branch again with no further change, and 床倍率印刷Flg is not set
        ' on this path.
        If My.Forms.maincad.Radio軸組工法.Checked Then
            If Check床倍率印刷.Checked = False Then
                ' 床倍率印刷Flg is 0 when unchecked and 1 when checked. The label text and colours follow
                ' it.
                床倍率印刷Flg = 0
                Label印刷方法.Text = ml.get_insatuho()
                Label印刷方法.ForeColor = Color.White
                Label印刷方法.BackColor = Color.Teal
                Check性能床倍率.ForeColor = Color.White
                Check性能床倍率.BackColor = Color.Teal
                Check床倍率印刷.ForeColor = Color.White
                Check床倍率印刷.BackColor = Color.Teal
            Else
                床倍率印刷Flg = 1
                Label印刷方法.Text = ml.get_insatuhojika()
                Label印刷方法.ForeColor = Color.Black
                Label印刷方法.BackColor = Color.White
                Check性能床倍率.ForeColor = Color.Black
                Check性能床倍率.BackColor = Color.White
                Check床倍率印刷.ForeColor = Color.Black
                Check床倍率印刷.BackColor = Color.White
            End If
        Else
            Check床倍率印刷.Checked = True
            Check床倍率印刷.Enabled = False
        End If

    End Sub
    Private Sub Check壁直下率_CheckedChanged(sender As Object, e As EventArgs) Handles Check壁直下率.CheckedChanged, Check隅角部.CheckedChanged, Check筋かい表示.CheckedChanged

        ' Each Tag drives one flag: 0 sets 筋かい表示Flg, 1 sets 隅角部表示Flg, 2 sets 壁直下率表示Flg, each to 1 when checked and
        ' 0 otherwise.
        If sender.Tag = 0 Then
            If Check筋かい表示.Checked Then
                筋かい表示Flg = 1
            Else
                筋かい表示Flg = 0
            End If
        ElseIf sender.Tag = 1 Then
            If Check隅角部.Checked Then
                隅角部表示Flg = 1
            Else
                隅角部表示Flg = 0
            End If
        ElseIf sender.Tag = 2 Then
            If Check壁直下率.Checked Then
                壁直下率表示Flg = 1
            Else
                壁直下率表示Flg = 0
            End If
        End If


    End Sub

    ''' <summary>
    ''' Checking the box enables the start-number field and fills it with 1; unchecking empties and
    ''' disables it.
    ''' </summary>
    Private Sub Checkページ印刷_CheckedChanged(sender As Object, e As EventArgs) Handles Checkページ印刷.CheckedChanged

        If Checkページ印刷.Checked = False Then
            Label11.Enabled = False
            Text印刷開始番号.Enabled = False
            Text印刷開始番号.Text = ""
        Else
            Label11.Enabled = True
            Text印刷開始番号.Enabled = True
            Text印刷開始番号.Text = 1
        End If
    End Sub

    Private Sub Check平面図Ａ３_CheckedChanged(sender As Object, e As EventArgs) Handles Check平面図Ａ３.CheckedChanged

        ' Red text marks the floor-plan sections for A3 output; unchecking returns them to black
        ' and always disables the A3 preview.
        If Check平面図Ａ３.Checked = False Then
            Check平面図.ForeColor = Color.Black
            Check平面図金物.ForeColor = Color.Black
            Check平面図Ａ３.ForeColor = Color.Black
            ButtonプレビューＡ３.Enabled = False
        Else
            Check平面図.ForeColor = Color.Red
            Check平面図金物.ForeColor = Color.Red
            Check平面図Ａ３.ForeColor = Color.Red
            ' For example, with 平面図 unchecked, N値一覧 and 平面図金物 both checked still enable the
            ' preview.
            If Check平面図.Checked = True Or (CheckＮ値一覧.Checked = True And Check平面図金物.Checked = True) Then ButtonプレビューＡ３.Enabled = True
        End If
    End Sub

    Private Sub Check給紙方法_CheckedChanged(sender As Object, e As EventArgs) Handles Check給紙方法.CheckedChanged
        ' The tray combo can be used only while 給紙方法 is checked; its text is cleared when it is
        ' not.
        If Check給紙方法.Checked = False Then
            Combo給紙.Text = ""
            Combo給紙.Enabled = False
        Else
            Combo給紙.Enabled = True
        End If
    End Sub

    Private Sub Check軸組Ｘ方向_CheckedChanged(sender As Object, e As EventArgs) Handles Check軸組Ｘ方向.CheckedChanged

        ' Any change to these sections zeroes SectionStartPage(0) to SectionStartPage(30).
        For i = 0 To 30
            SectionStartPage(i) = 0
        Next i

        ' Checking enables the axis name text and its two labels; unchecking also empties the
        ' text, so no stale name is printed.
        If Check軸組Ｘ方向.Checked Then
            Text軸組Ｘ方向Ｙ名.Enabled = True
            Label1.Enabled = True
            Label2.Enabled = True
        Else

            Text軸組Ｘ方向Ｙ名.Text = ""
            Text軸組Ｘ方向Ｙ名.Enabled = False
            Label1.Enabled = False
            Label2.Enabled = False

        End If
    End Sub

    Private Sub Check軸組Ｙ方向_CheckedChanged(sender As Object, e As EventArgs) Handles Check軸組Ｙ方向.CheckedChanged
        ' Same pattern as Check軸組Ｘ方向 for the Y-direction name text and its labels.
        For i = 0 To 30
            SectionStartPage(i) = 0
        Next i

        If Check軸組Ｙ方向.Checked Then
            Text軸組Ｙ方向Ｘ名.Enabled = True
            Label5.Enabled = True
            Label3.Enabled = True
        Else

            Text軸組Ｙ方向Ｘ名.Text = ""
            Text軸組Ｙ方向Ｘ名.Enabled = False
            Label5.Enabled = False
            Label3.Enabled = False

        End If
    End Sub

    Private Sub Check軸組斜め方向_CheckedChanged(sender As Object, e As EventArgs) Handles Check軸組斜め方向.CheckedChanged
        ' Same pattern for the diagonal axis text and its labels.
        For i = 0 To 30
            SectionStartPage(i) = 0
        Next i

        If Check軸組斜め方向.Checked Then
            Text軸組斜め軸.Enabled = True
            Label6.Enabled = True
            Label4.Enabled = True
        Else
            Text軸組斜め軸.Text = ""
            Text軸組斜め軸.Enabled = False
            Label6.Enabled = False
            Label4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A key is discarded (Handled = True) when its character lies outside the range ml.kfb() to
    ''' ml.kfc() and equals neither ml.kfd() nor ml.kfe(); the five text boxes share this filter.
    ''' </summary>
    Private Sub Text軸組Ｙ方向Ｘ名_KeyPress(sender As Object, ab As KeyPressEventArgs) Handles Text軸組斜め軸.KeyPress, Text軸組Ｙ方向Ｘ名.KeyPress, Text軸組Ｘ方向Ｙ名.KeyPress, Text印刷開始番号.KeyPress, Text印刷部数.KeyPress

        If ab.KeyChar < ml.kfb() Or ab.KeyChar > ml.kfc() Then
            If ab.KeyChar <> ml.kfd() And ab.KeyChar <> ml.kfe() Then
                ab.Handled = True
            End If
        End If
    End Sub

    Private Sub Check平面図_CheckedChanged(sender As Object, e As EventArgs) Handles Check平面図.CheckedChanged
        Dim i As Integer = 0
        For i = 0 To 30
            SectionStartPage(i) = 0
        Next i

        If Check平面図.Checked = True Then
            If Check平面図Ａ３.Checked = True Then ButtonプレビューＡ３.Enabled = True
        Else
            ' The condition equals "not (平面図金物 and N値一覧)": for example, with 平面図金物 checked and
            ' N値一覧 unchecked, the preview is disabled.
            If Check平面図金物.Checked = False Or (CheckＮ値一覧.Checked = False And Check平面図金物.Checked = True) Then ButtonプレビューＡ３.Enabled = False
        End If

    End Sub

    Private Sub CheckＮ値一覧_CheckedChanged(sender As Object, e As EventArgs) Handles CheckＮ値一覧.CheckedChanged
        Dim i As Integer = 0
        For i = 0 To 30
            SectionStartPage(i) = 0
        Next i

        If CheckＮ値一覧.Checked = True And Check平面図金物.Checked = True Then
            If Check平面図Ａ３.Checked = True Then ButtonプレビューＡ３.Enabled = True
        Else
            If Check平面図.Checked = False Then ButtonプレビューＡ３.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' These five sections only invalidate the stored start pages; no other control depends on
    ''' them.
    ''' </summary>
    Private Sub Check補足説明_CheckedChanged(sender As Object, e As EventArgs) Handles Check補足説明.CheckedChanged, Check壁量計算.CheckedChanged, Check立面図.CheckedChanged, Check設計概要.CheckedChanged, Check表紙.CheckedChanged
        Dim i As Integer = 0
        For i = 0 To 30
            SectionStartPage(i) = 0
        Next i
    End Sub

    Private Sub PrintPreviewDialog1_Load(sender As Object, e As EventArgs) Handles PrintPreviewDialog1.Load

    End Sub


End Class
