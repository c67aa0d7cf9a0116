' These handlers on the main form keep weight and soil-bearing inputs consistent. Two checkboxes
' tint pale green the group boxes whose result reads as zero, and turn the tint off again. Radio
' buttons on the simplified sheet recompute roof and exterior-wall loads, re-tint the affected
' groups and blank the dependent totals, so those totals must be rebuilt before they can be read.
' A line scan over mh.CadData warns about short walls. A menu item hands the working grades to mh
' and opens betakiso while the main form's menu, toolbar and tabs are disabled. State is shared
' through mh (drawing rows, flags, Kaidate) and ml (message and format strings).
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When checked, each weight group is tinted pale green if its adopted-weight field is zero
    ''' under Val, so blank or non-numeric text is tinted too. When unchecked, every group this
    ''' handler can tint goes back to the system Control colour. Storey 3 has no balcony test, and
    ''' GroupBox64 is keyed on the same storey-1 roof field as Group屋根重量1.
    ''' </summary>
    Private Sub Check未計算_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check未計算.CheckedChanged
        If Check未計算.Checked Then
            Check未計算.BackColor = Color.FromArgb(0, 192, 0)
            If Val(Text屋根採用重量1.Text) = 0 Then : Group屋根重量1.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Text屋根採用重量1.Text) = 0 Then : GroupBox64.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Text外壁採用重量1.Text) = 0 Then : Group外壁重量1.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Text内壁採用重量1.Text) = 0 Then : Group内壁重量1.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Text床採用重量1.Text) = 0 Then : Group床重量1.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Textバル採用重量1.Text) = 0 Then : Groupバルコニー重量1.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Text屋根採用重量2.Text) = 0 Then : Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Text外壁採用重量2.Text) = 0 Then : Group外壁重量2.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Text内壁採用重量2.Text) = 0 Then : Group内壁重量2.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Text床採用重量2.Text) = 0 Then : Group床重量2.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Textバル採用重量2.Text) = 0 Then : Groupバルコニー重量2.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Text屋根採用重量3.Text) = 0 Then : Group屋根重量3.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Text外壁採用重量3.Text) = 0 Then : Group外壁重量3.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Text内壁採用重量3.Text) = 0 Then : Group内壁重量3.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Text床採用重量3.Text) = 0 Then : Group床重量3.BackColor = Color.FromArgb(230, 255, 230) : End If
            ' Only one foundation type is tested, chosen by Check布基礎概算. Toggling that box later
            ' does not re-tint anything until this checkbox changes again.
            If Check布基礎概算.Checked Then
                If Val(Text布基礎合計重.Text) = 0 Then : Group布基礎重量.BackColor = Color.FromArgb(230, 255, 230) : End If
                Dim ji As Boolean = Val(Text布地耐力平家均.Text) = 0
                Dim jj As Boolean = Val(Text布地耐力その他均.Text) = 0
                ' Strip-foundation summary: it is tinted when either bearing average is zero (Or).
                If ji Or jj Then : Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230) : End If
            Else
                If Val(Textベタ基礎採用重量.Text) = 0 Then : Groupベタ基礎.BackColor = Color.FromArgb(230, 255, 230) : End If
                ' Slab summary: with Kaidate 0 only the single-storey value is tested. Any other
                ' value tints only when both values are zero (And), unlike the Or used in the
                ' strip branch.
                Select Case mh.Kaidate
                    Case 0 : If Val(Text地耐力上屋平家無.Text) = 0 Then : Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230) : End If
                    Case Else : Dim ijk As Boolean = Val(Text地耐力上屋平家無.Text) = 0 : Dim jk As Boolean = Val(Text地耐力上屋その他無.Text) = 0
                        If ijk And jk Then : Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230) : End If
                End Select
            End If
        Else
            ' The reset clears both foundation groups, whichever branch tinted them.
            Check未計算.BackColor = Color.Gray
            Group屋根重量1.BackColor = Color.FromKnownColor(KnownColor.Control)
            GroupBox64.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group外壁重量1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group内壁重量1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group床重量1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Groupバルコニー重量1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group屋根重量2.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group外壁重量2.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group内壁重量2.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group床重量2.BackColor = Color.FromKnownColor(KnownColor.Control)
            Groupバルコニー重量2.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group屋根重量3.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group外壁重量3.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group内壁重量3.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group床重量3.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group布基礎重量.BackColor = Color.FromKnownColor(KnownColor.Control)
            Groupベタ基礎.BackColor = Color.FromKnownColor(KnownColor.Control)
            Groupベタ基礎概算.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group布基礎概算.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the simplified sheet. Most values are read from labels, the slab total from
    ''' a text box, and GroupBox95 is the shared bearing summary.
    ''' </summary>
    Private Sub Check簡未計算_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check簡未計算.CheckedChanged
        If Check簡未計算.Checked Then
            Check簡未計算.BackColor = Color.FromArgb(0, 192, 0)
            If Val(Label簡Ｒ屋根重量.Text) = 0 Then : Group簡Ｒ階屋根.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Label簡２壁重量.Text) = 0 Then : Group簡２壁.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Label簡２床長重量.Text) = 0 Then : Group簡２床.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Label簡２バ長重量.Text) = 0 Then : Group簡２バ.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Label簡１屋根重量.Text) = 0 Then : Group簡１屋根.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Label簡１壁重量.Text) = 0 Then : Group簡１壁.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Label簡１床長重量.Text) = 0 Then : Group簡１床.BackColor = Color.FromArgb(230, 255, 230) : End If
            If Val(Text簡ベタ基礎合計重量.Text) = 0 Then : Group簡ベタ基礎.BackColor = Color.FromArgb(230, 255, 230) : End If
            Select Case mh.Kaidate
                ' Kaidate 0 tests one field; any other value needs both fields to be zero,
                ' matching the slab rule in the detailed sheet.
                Case 0 : If Val(Text簡地耐力上屋平家無.Text) = 0 Then : GroupBox95.BackColor = Color.FromArgb(230, 255, 230) : End If
                Case Else : Dim ijk As Boolean = Val(Text簡地耐力上屋平家無.Text) = 0 : Dim jk As Boolean = Val(Text簡地耐力上屋その他無.Text) = 0
                    If ijk And jk Then : GroupBox95.BackColor = Color.FromArgb(230, 255, 230) : End If
            End Select
        Else
            Check簡未計算.BackColor = Color.Gray
            Group簡Ｒ階屋根.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group簡２壁.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group簡２床.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group簡２バ.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group簡１屋根.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group簡１壁.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group簡１床.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group簡ベタ基礎.BackColor = Color.FromKnownColor(KnownColor.Control)
            GroupBox95.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
    End Sub

    ''' <summary>
    ''' Reads drawing rows 1 to mh.LineCount and handles only rows whose column 0 is 4. Each length
    ''' is the distance from (col1,col2) to (col3,col4), truncated by Fix. Example: (0,0)-(360,480)
    ''' gives 600, which sets Chk1 when Miman900Chk is on. (0,0)-(600,800) gives 1000, which is
    ''' never flagged.
    ''' </summary>
    Private Sub CheckShortKabeAndRenkabe()
        Dim Chk1 As Boolean = False : Dim Chk2 As Boolean = False
        ' With no rows the method returns without any message.
        If mh.LineCount = 0 Then : Exit Sub : End If
        For ip = 1 To mh.LineCount
            If mh.CadData(ip, 0) = 4 Then
                ' mh.SumSyahen is overwritten for each matching row and keeps the last row's
                ' length after the loop.
                mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(ip, 3) - mh.CadData(ip, 1)) ^ 2 + (mh.CadData(ip, 4) - mh.CadData(ip, 2)) ^ 2))
                ' With Miman900Chk on, lengths 599 to 898 set Chk1, and lengths under 599 go to
                ' the connection test only when DFRenkabe is set. With it off, every length under
                ' 899 goes to that test.
                If mh.Miman900Chk Then
                    If mh.SumSyahen >= 599 And mh.SumSyahen < 899 Then : Chk1 = True
                    Else : If mh.SumSyahen < 599 And mh.DFRenkabe Then
                            ' Columns 0-4, 8 and 12 are copied into RenkabeDATAChk before
                            ' RenkabeChk is called. mh.Renkabe is read right after the call, so
                            ' this order must be kept.
                            mh.RenkabeDATAChk(0) = mh.CadData(ip, 0) : mh.RenkabeDATAChk(1) = mh.CadData(ip, 1)
                            mh.RenkabeDATAChk(2) = mh.CadData(ip, 2) : mh.RenkabeDATAChk(3) = mh.CadData(ip, 3)
                            mh.RenkabeDATAChk(4) = mh.CadData(ip, 4) : mh.RenkabeDATAChk(5) = mh.CadData(ip, 8)
                            mh.RenkabeDATAChk(6) = mh.CadData(ip, 12) : mh.RenkabeChk()
                            If mh.Renkabe Then
                                Chk2 = True
                            End If
                        End If
                    End If
                Else
                    If mh.SumSyahen < 899 And mh.DFRenkabe Then
                        mh.RenkabeDATAChk(0) = mh.CadData(ip, 0) : mh.RenkabeDATAChk(1) = mh.CadData(ip, 1)
                        mh.RenkabeDATAChk(2) = mh.CadData(ip, 2) : mh.RenkabeDATAChk(3) = mh.CadData(ip, 3)
                        mh.RenkabeDATAChk(4) = mh.CadData(ip, 4) : mh.RenkabeDATAChk(5) = mh.CadData(ip, 8)
                        mh.RenkabeDATAChk(6) = mh.CadData(ip, 12) : mh.RenkabeChk()
                        If mh.Renkabe Then
                            Chk2 = True
                        End If
                    End If
                End If
            End If
        Next
        ' The flags are plain booleans, so the scan ends in at most one message however many rows
        ' match. With Miman900Chk on: both flags give ngd, Chk1 alone gives nge, Chk2 alone gives
        ' ngf. With it off, only Chk2 matters and gives ngg.
        If mh.Miman900Chk Then
            If Chk1 And Chk2 Then : MessageBox.Show(ml.ngd, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else : If Chk1 = True Then : MessageBox.Show(ml.nge, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Else : If Chk2 Then : MessageBox.Show(ml.ngf, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : End If
                End If
            End If
        Else : If Chk2 Then : MessageBox.Show(ml.ngg, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : End If
        End If
    End Sub

    Private Sub Checkベタ基礎立上り含_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Checkベタ基礎立上り含.CheckedChanged
    End Sub

    ''' <summary>
    ''' The dialog is refused when Radio建物重量1 and the strip-foundation estimate are both checked.
    ''' </summary>
    Private Sub ベタ基礎ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ベタ基礎ToolStripMenuItem.Click
        'ベタ基礎の諸元計算処理

        If Radio建物重量1.Checked And Check布基礎概算.Checked Then
            MessageBox.Show(ml.ngc, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) : Exit Sub
        Else
            ' The working grades are copied into the values read elsewhere only on the accepted
            ' path. The refused path leaves them unchanged.
            mh.TaiSinTokyu = mh.WTaiSinTokyu : mh.TaiHuTokyu = mh.WTaiHuTokyu
        End If

        ' Menu, toolbar and tabs are disabled, and betakiso opens with Show, not as a modal
        ' dialog. This handler returns at once and leaves those controls disabled.
        Call tcp()
        Me.MenuStrip1.Enabled = False
        Me.ToolStrip1.Enabled = False
        Me.TabControl1.Enabled = False
        betakiso.Show()

    End Sub

    ''' <summary>
    ''' Shared by five radios. CheckedChanged fires for the radio being cleared as well as the one
    ''' being set, so this runs twice per change, and the If chain always reads whichever radio is
    ''' now checked. If the checked radio's caption equals Label簡易重量外壁仕上, the precomputed storey-2
    ''' load divided by 1000 is shown and the calculation is skipped. Otherwise the unit weight is
    ''' 1000, 890, 600, 500 or 350.
    ''' </summary>
    Private Sub 側量判定採用階選択_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio簡２階外壁5.CheckedChanged, Radio簡２階外壁4.CheckedChanged, Radio簡２階外壁3.CheckedChanged, Radio簡２階外壁2.CheckedChanged, Radio簡２階外壁1.CheckedChanged

        Dim 外壁重量 As Single = 0 : Dim 階高 As Single = 0 : Dim 短辺 As Single = 0 : Dim 長辺 As Single = 0
        Dim 開口率 As Single = 0
        Dim 単位重量 As Single = 0
        If Radio簡２階外壁1.Checked Then
            With Radio簡２階外壁1
                If .Text = Label簡易重量外壁仕上.Text Then
                    Text簡２外荷重.Text = Format(Val(Label簡易重量外壁荷重２階.Text) / 1000, ml.lmt) : GoTo 表示更新
                Else
                    単位重量 = 1000 : Text簡２壁外壁単位.Text = ml.nfw
                End If

            End With
        ElseIf Radio簡２階外壁2.Checked Then
            With Radio簡２階外壁2
                If .Text = Label簡易重量外壁仕上.Text Then
                    Text簡２外荷重.Text = Format(Val(Label簡易重量外壁荷重２階.Text) / 1000, ml.lmt) : GoTo 表示更新
                Else
                    単位重量 = 890 : Text簡２壁外壁単位.Text = ml.nfx
                End If
            End With
        ElseIf Radio簡２階外壁3.Checked Then
            With Radio簡２階外壁3
                If .Text = Label簡易重量外壁仕上.Text Then
                    Text簡２外荷重.Text = Format(Val(Label簡易重量外壁荷重２階.Text) / 1000, ml.lmt) : GoTo 表示更新
                Else
                    単位重量 = 600 : Text簡２壁外壁単位.Text = ml.nfy
                End If
            End With
        ElseIf Radio簡２階外壁4.Checked Then
            With Radio簡２階外壁4
                If .Text = Label簡易重量外壁仕上.Text Then
                    Text簡２外荷重.Text = Format(Val(Label簡易重量外壁荷重２階.Text) / 1000, ml.lmt) : GoTo 表示更新
                Else
                    単位重量 = 500 : Text簡２壁外壁単位.Text = ml.nfz
                End If
            End With
        ElseIf Radio簡２階外壁5.Checked Then
            With Radio簡２階外壁5
                If .Text = Label簡易重量外壁仕上.Text Then
                    Text簡２外荷重.Text = Format(Val(Label簡易重量外壁荷重２階.Text) / 1000, ml.lmt) : GoTo 表示更新
                Else
                    単位重量 = 350 : Text簡２壁外壁単位.Text = ml.nga
                End If
            End With
        End If
        開口率 = Val(Text簡易重量外壁開口率.Text) / 100 : 階高 = Val(Text簡易重量２階階高.Text)
        短辺 = Val(Text簡易重量１階短辺.Text) : 長辺 = Val(Text簡易重量１階長辺.Text)
        外壁重量 = 単位重量 * (短辺 * 2 * 階高 + 長辺 * 2 * 階高) * (1 - 開口率) / (短辺 * 長辺)

        ' The wall weight is the unit weight times the perimeter wall area (2×short +
        ' 2×long)×height, times (1 − opening ratio), divided by the floor area short×long.
        ' Example: 600, sides 6 and 8, height 2.8, 20% openings gives 78.4×0.8×600/48 = 784. Then
        ' Fix(78.4+0.99) = 79, shown as 0.79. An exact 780 stays 0.78, so the value is rounded up
        ' to the next 10.
        Text簡２外荷重.Text = Format(Fix(外壁重量 / 10 + 0.99) / 100, ml.lmt)

表示更新:
        ' Both paths reach this point. The wall group and GroupBox95 are tinted unconditionally
        ' while the checkbox is on, because their totals are about to be blanked.
        If Check簡未計算.Checked Then
            Group簡２壁.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox95.BackColor = Color.FromArgb(230, 255, 230)
        End If
        ' The storey-2 wall total and every bearing result are blanked, so nothing stale from the
        ' previous selection stays on screen.
        Text簡２壁荷重計.Text = "" : Label簡２壁重量.Text = ""
        Text簡地耐力重量1.Text = "" : Text簡地耐力重量2.Text = "" : Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = "" : Text簡地耐力重量計.Text = ""
        Text簡地耐力平家.Text = "" : Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = "" : Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = "" : Text簡地耐力上屋その他無.Text = ""
    End Sub

    ''' <summary>
    ''' Base roof weights are 990, 740 and 500, and the box first gets a fixed string from ml. It is
    ''' overwritten with a number only when mh.簡易屋根軒勾配Chk is set and the area factor reads 1 or
    ''' more. A factor below 1, or non-numeric text, leaves the ml string in place.
    ''' </summary>
    Private Sub 側量判定採用階選択_CheckedChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio簡Ｒ階屋根2.CheckedChanged, Radio簡Ｒ階屋根3.CheckedChanged, Radio簡Ｒ階屋根1.CheckedChanged
        Dim 屋根重量 As Single = 0 : Dim 荷重 As Single = 0 : Dim fak As Single = 0
        If Radio簡Ｒ階屋根1.Checked Then
            屋根重量 = 990 : Text簡Ｒ屋根荷重.Text = ml.mws
        ElseIf Radio簡Ｒ階屋根2.Checked Then
            屋根重量 = 740 : Text簡Ｒ屋根荷重.Text = ml.ncw
        ElseIf Radio簡Ｒ階屋根3.Checked Then
            屋根重量 = 500 : Text簡Ｒ屋根荷重.Text = ml.ngb
        End If
        If mh.簡易屋根軒勾配Chk Then
            If Val(Label簡易屋根面積割増係数.Text) >= 1 Then
                fak = Val(Label簡易屋根面積割増係数.Text)
                ' A factor of exactly 1 shows base/1000. Any other factor rounds base×factor up to
                ' a multiple of 10: 740×1.12 = 828.8, Fix(82.88+0.9) = 83, 830, shown as 0.83.
                If fak = 1 Then
                    Text簡Ｒ屋根荷重.Text = Format(屋根重量 / 1000, ml.lmt)
                Else
                    荷重 = Fix(屋根重量 * fak / 10 + 0.9) * 10
                    Text簡Ｒ屋根荷重.Text = Format(荷重 / 1000, ml.lmt)
                End If
            End If
        End If
        ' Tinting and blanking follow the wall handler, but only the roof-level totals and the
        ' shared bearing fields are cleared.
        If Check簡未計算.Checked Then
            Group簡Ｒ階屋根.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox95.BackColor = Color.FromArgb(230, 255, 230)
        End If
        Text簡Ｒ荷重合計.Text = "" : Label簡Ｒ屋根重量.Text = ""
        Text簡地耐力重量1.Text = "" : Text簡地耐力重量2.Text = "" : Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = "" : Text簡地耐力重量計.Text = ""
        Text簡地耐力平家.Text = "" : Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = "" : Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = "" : Text簡地耐力上屋その他無.Text = ""
    End Sub

    ''' <summary>
    ''' Same calculation for the storey-1 roof, using the same area-factor label and GroupBox95.
    ''' Only the storey-1 roof totals and the shared bearing fields are cleared.
    ''' </summary>
    Private Sub 側量判定採用階選択_CheckedChanged2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio簡１階屋根1.CheckedChanged, Radio簡１階屋根2.CheckedChanged, Radio簡１階屋根3.CheckedChanged
        Dim 屋根重量 As Single = 0 : Dim 荷重 As Single = 0 : Dim fak As Single = 0
        If Radio簡１階屋根1.Checked Then
            屋根重量 = 990 : Text簡１屋根荷重.Text = ml.mws
        ElseIf Radio簡１階屋根2.Checked Then
            屋根重量 = 740 : Text簡１屋根荷重.Text = ml.ncw
        ElseIf Radio簡１階屋根3.Checked Then
            屋根重量 = 500 : Text簡１屋根荷重.Text = ml.ngb
        End If
        If mh.簡易屋根軒勾配Chk Then
            If Val(Label簡易屋根面積割増係数.Text) >= 1 Then
                fak = Val(Label簡易屋根面積割増係数.Text)
                ' Same rounding as the upper roof: 500×1.05 = 525, Fix(52.5+0.9) = 53, 530, shown
                ' as 0.53.
                If fak = 1 Then
                    Text簡１屋根荷重.Text = Format(屋根重量 / 1000, ml.lmt)
                Else
                    荷重 = Fix(屋根重量 * fak / 10 + 0.9) * 10
                    Text簡１屋根荷重.Text = Format(荷重 / 1000, ml.lmt)
                End If
            End If
        End If
        ' The storey-1 roof group and the bearing summary are tinted because the blanking below
        ' makes their values zero.
        If Check簡未計算.Checked Then
            Group簡１屋根.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox95.BackColor = Color.FromArgb(230, 255, 230)
        End If
        Text簡１荷重合計.Text = "" : Label簡１屋根重量.Text = ""
        Text簡地耐力重量1.Text = "" : Text簡地耐力重量2.Text = "" : Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = "" : Text簡地耐力重量計.Text = ""
        Text簡地耐力平家.Text = "" : Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = "" : Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = "" : Text簡地耐力上屋その他無.Text = ""
    End Sub

End Class
