Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load handler that lays out the dialog for the element kind in WorkSentakuSyile. Each handled
    ''' kind ends in Exit Sub, so only one branch runs after the shared setup. A kind with no
    ''' branch, or kind 2 with a WorkStyle other than 6, gets only the shared setup and keeps the
    ''' designer size and position.
    ''' </summary>
    Private Sub zokuseihensyu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loop counter used only to clear the eight columns of SutiNyurokuCornerPoints in both
        ' rows.
        Dim i As Integer
        ' WZAI1 and WZAI2 are used only in the kind 8 layout. WZAI1 keeps a raw CadData column
        ' whole for the empty, marker and separator tests, while WZAI2 is cut down one field at a
        ' time as the zone string is parsed.
        Dim WZAI1$ = ""
        Dim WZAI2$ = ""
        ' The flag is set here at the very start and again once the shared layout is finished.
        ZokuseiHensyuFormChk = True
        ' TopMost keeps the dialog above every non-topmost window, maincad included, for as long
        ' as it is open.
        Me.TopMost = True
        ' From here to the end of the handler, a statement that raises an error is skipped and the
        ' next one runs. A bad CadData value, an unreadable room-name file or a short zone string
        ' therefore leaves the affected control as it was instead of stopping the load.
        On Error Resume Next
        ' With ShowAlways, the tooltips assigned further down also appear while this dialog is not
        ' the active form.
        ToolTip1.ShowAlways = True
        ' FormLoaded is set before any layout branch runs, so the closing handler's FormLoaded
        ' checks pass whichever element kind was opened, including kinds that reach no branch.
        FormLoaded = True
        ' The main form's Timer2 is stopped when this dialog loads, and nothing in this handler
        ' starts it again.
        maincad.Timer2.Enabled = False
        ' These five groups start hidden on every load, and only the branches that use them show
        ' them again. A group shown for one element kind therefore does not stay visible when the
        ' dialog is next opened for another kind.
        Group筋かい.Visible = False
        Panel1.Visible = False
        Group床属性.Visible = False
        Group通芯名.Visible = False
        Group接合金物.Visible = False
        ' Row 1 holds the unrotated corners and row 0 the rotated ones that CalcSutiNyurokuCorners
        ' computes. Both rows are zeroed, so no corners from an earlier use of the dialog remain.
        For i = 0 To 7
            SutiNyurokuCornerPoints(0, i) = 0
            SutiNyurokuCornerPoints(1, i) = 0
        Next
        ' CalcSutiNyurokuCorners reads an empty angle box as no rotation. The numeric-input
        ' layouts later refill the box from HooiKaiten.
        Text回転角度.Text = ""
        Text任意軸名.Text = ""
        Text斜め軸増減.Text = ml.җ()

        Label通り芯元.Text = ""

        ' 設定軸名記憶 keeps the reference-point code as it was before this load. The wall branches below
        ' may overwrite Kijunten to fit the element's direction, but the numeric-input layouts
        ' restore their radio choice from 設定軸名記憶, so this copy must be taken before any branch runs.
        設定軸名記憶 = Kijunten
        ' The width goes back to 200 on every load. Both wall layouts widen ListBox8 to 342, and
        ' the other layouts keep 200.
        ListBox8.Width = 200
        ' The rotation-angle inputs are enabled only when SutiNyurokuData(20) is 1.
        If SutiNyurokuData(20) = 1 Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If
        If CheckBox1.Checked = False Then
            Label12.Enabled = False
            Label13.Enabled = False
            Text回転角度.Enabled = False
        Else
            Label12.Enabled = True
            Label13.Enabled = True
            Text回転角度.Enabled = True
        End If
        ' These input values, the four corner coordinates and SujikaiSyurui3 are zeroed on every
        ' load, whichever branch runs afterwards.
        SutiNyurokuData(17) = 0
        SutiNyurokuData(18) = 0
        SutiNyurokuData(19) = 0
        SutiNyurokuZahyo(0, 0) = 0
        SutiNyurokuZahyo(0, 1) = 0
        SutiNyurokuZahyo(1, 0) = 0
        SutiNyurokuZahyo(1, 1) = 0
        SutiNyurokuZahyo(2, 0) = 0
        SutiNyurokuZahyo(2, 1) = 0
        SutiNyurokuZahyo(3, 0) = 0
        SutiNyurokuZahyo(3, 1) = 0
        SujikaiSyurui3 = 0
        ' Default grid for the shared groups: columns at x 6 and 136, rows at y 6, 97 and 188.
        ' Several branches move groups away from these spots, and the next load puts them back
        ' here before any branch runs.
        Group基準点.Left = 6
        Group基準点.Top = 6
        Group大きさ.Left = 136
        Group大きさ.Top = 6
        Group壁倍率.Left = 6
        Group壁倍率.Top = 97
        Group基準座標.Left = 136
        Group基準座標.Top = 97
        Group壁仕様.Left = 136
        Group壁仕様.Top = 188
        ' Placed 6 pixels to the right of Group壁仕様, so this must follow the line that moves that
        ' group. With a group width of 200 it lands at 342.
        Group階高変更.Left = Group壁仕様.Left + Group壁仕様.Width + 6
        Group階高変更.Top = Group壁仕様.Top
        ZokuseiHensyuFormChk = True
        ' Timer1 runs at 500 ms, except in WorkStyle 35, in WorkStyle 112, or when
        ' ZokuseiHensyuChk is 1.
        Timer1.Enabled = True
        Timer1.Interval = 500
        ' The timer is switched on first and then off by each exception in turn, so any one of the
        ' three conditions is enough to leave it off.
        If WorkStyle = 35 Then Timer1.Enabled = False
        If WorkStyle = 112 Then Timer1.Enabled = False
        If ZokuseiHensyuChk = 1 Then Timer1.Enabled = False
        ' Every length, coordinate, offset and step box starts from the ml.җ() value. The
        ' numeric-input layouts overwrite the length and step boxes from SutiNyurokuData
        ' afterwards, and kind 3 overwrites the coordinate boxes from WWxx1 and WWyy1.
        TextＸ方向長.Text = ml.җ()
        TextＹ方向長.Text = ml.җ()
        TextＸ座標基準.Text = ml.җ()
        TextＹ座標基準.Text = ml.җ()
        Text斜め軸長.Text = ml.җ()
        TextＸ座標オフセット.Text = ml.җ()
        TextＹ座標オフセット.Text = ml.җ()
        TextＸ方向増減.Text = ml.җ()
        TextＹ方向増減.Text = ml.җ()
        Text斜め軸増減.Text = ml.җ()
        ' For quasi-walls 1 to 5, an empty name only disables the button. A named entry does not
        ' re-enable it, so the enabled state otherwise stays as the designer or an earlier load
        ' left it.
        If MenZaiSeino(0, 0) = "" Then
            ' The tooltip is cleared as well, so an empty slot shows no name left over from an
            ' earlier load.
            ToolTip1.SetToolTip(RadioButton準壁1, "")
            RadioButton準壁1.Enabled = False
        Else
            ToolTip1.SetToolTip(RadioButton準壁1, MenZaiSeino(0, 0))
        End If
        If MenZaiSeino(1, 0) = "" Then
            ToolTip1.SetToolTip(RadioButton準壁2, "")
            RadioButton準壁2.Enabled = False
        Else
            ToolTip1.SetToolTip(RadioButton準壁2, MenZaiSeino(1, 0))
        End If
        If MenZaiSeino(2, 0) = "" Then
            ToolTip1.SetToolTip(RadioButton準壁3, "")
            RadioButton準壁3.Enabled = False
        Else
            ToolTip1.SetToolTip(RadioButton準壁3, MenZaiSeino(2, 0))
        End If
        If MenZaiSeino(3, 0) = "" Then
            ToolTip1.SetToolTip(RadioButton準壁4, "")
            RadioButton準壁4.Enabled = False
        Else
            ToolTip1.SetToolTip(RadioButton準壁4, MenZaiSeino(3, 0))
        End If
        If MenZaiSeino(4, 0) = "" Then
            ToolTip1.SetToolTip(RadioButton準壁5, "")
            RadioButton準壁5.Enabled = False
        Else
            ToolTip1.SetToolTip(RadioButton準壁5, MenZaiSeino(4, 0))
        End If
        ' Quasi-wall 6 is a combination of two base materials. The key in MenZaiSeino(5, 0) picks
        ' which pair must both have a positive value in column 1: (0,2), (0,3), (0,4), (1,2),
        ' (1,3) or (1,4). Val returns 0 for non-numeric text, so a missing value disables the
        ' button. A key matching none of the six leaves the tooltip and enabled state untouched.
        If MenZaiSeino(5, 0) = ml.з() Then
            ToolTip1.SetToolTip(RadioButton準壁6, ml.kju())
            ' For example, 2.5 in MenZaiSeino(0, 1) and an empty MenZaiSeino(2, 1) give Val
            ' results of 2.5 and 0, so the quasi-wall 6 button is disabled.
            If Val(MenZaiSeino(0, 1)) > 0 And Val(MenZaiSeino(2, 1)) > 0 Then
                RadioButton準壁6.Enabled = True
            Else
                RadioButton準壁6.Enabled = False
            End If
        ElseIf MenZaiSeino(5, 0) = ml.и() Then
            ToolTip1.SetToolTip(RadioButton準壁6, ml.kjv())
            If Val(MenZaiSeino(0, 1)) > 0 And Val(MenZaiSeino(3, 1)) > 0 Then
                RadioButton準壁6.Enabled = True
            Else
                RadioButton準壁6.Enabled = False
            End If
        ElseIf MenZaiSeino(5, 0) = ml.й() Then
            ToolTip1.SetToolTip(RadioButton準壁6, ml.kjw())
            If Val(MenZaiSeino(0, 1)) > 0 And Val(MenZaiSeino(4, 1)) > 0 Then
                RadioButton準壁6.Enabled = True
            Else
                RadioButton準壁6.Enabled = False
            End If
        ElseIf MenZaiSeino(5, 0) = ml.Ќ() Then
            ToolTip1.SetToolTip(RadioButton準壁6, ml.kjx())
            If Val(MenZaiSeino(1, 1)) > 0 And Val(MenZaiSeino(2, 1)) > 0 Then
                RadioButton準壁6.Enabled = True
            Else
                RadioButton準壁6.Enabled = False
            End If
        ElseIf MenZaiSeino(5, 0) = ml.Њ() Then
            ToolTip1.SetToolTip(RadioButton準壁6, ml.kjy())
            If Val(MenZaiSeino(1, 1)) > 0 And Val(MenZaiSeino(3, 1)) > 0 Then
                RadioButton準壁6.Enabled = True
            Else
                RadioButton準壁6.Enabled = False
            End If
        ElseIf MenZaiSeino(5, 0) = ml.Ј() Then
            ToolTip1.SetToolTip(RadioButton準壁6, ml.kjz())
            If Val(MenZaiSeino(1, 1)) > 0 And Val(MenZaiSeino(4, 1)) > 0 Then
                RadioButton準壁6.Enabled = True
            Else
                RadioButton準壁6.Enabled = False
            End If
        End If
        ' Quasi-wall 7 follows the same six pair rules, keyed on MenZaiSeino(6, 0).
        If MenZaiSeino(6, 0) = ml.з() Then
            ToolTip1.SetToolTip(RadioButton準壁7, ml.kju())
            If Val(MenZaiSeino(0, 1)) > 0 And Val(MenZaiSeino(2, 1)) > 0 Then
                RadioButton準壁7.Enabled = True
            Else
                RadioButton準壁7.Enabled = False
            End If
        ElseIf MenZaiSeino(6, 0) = ml.и() Then
            ToolTip1.SetToolTip(RadioButton準壁7, ml.kjv())
            If Val(MenZaiSeino(0, 1)) > 0 And Val(MenZaiSeino(3, 1)) > 0 Then
                RadioButton準壁7.Enabled = True
            Else
                RadioButton準壁7.Enabled = False
            End If
        ElseIf MenZaiSeino(6, 0) = ml.й() Then
            ToolTip1.SetToolTip(RadioButton準壁7, ml.kjw())
            If Val(MenZaiSeino(0, 1)) > 0 And Val(MenZaiSeino(4, 1)) > 0 Then
                RadioButton準壁7.Enabled = True
            Else
                RadioButton準壁7.Enabled = False
            End If
        ElseIf MenZaiSeino(6, 0) = ml.Ќ() Then
            ToolTip1.SetToolTip(RadioButton準壁7, ml.kjx())
            If Val(MenZaiSeino(1, 1)) > 0 And Val(MenZaiSeino(2, 1)) > 0 Then
                RadioButton準壁7.Enabled = True
            Else
                RadioButton準壁7.Enabled = False
            End If
        ElseIf MenZaiSeino(6, 0) = ml.Њ() Then
            ToolTip1.SetToolTip(RadioButton準壁7, ml.kjy())
            If Val(MenZaiSeino(1, 1)) > 0 And Val(MenZaiSeino(3, 1)) > 0 Then
                RadioButton準壁7.Enabled = True
            Else
                RadioButton準壁7.Enabled = False
            End If
        ElseIf MenZaiSeino(6, 0) = ml.Ј() Then
            ToolTip1.SetToolTip(RadioButton準壁7, ml.kjz())
            If Val(MenZaiSeino(1, 1)) > 0 And Val(MenZaiSeino(4, 1)) > 0 Then
                RadioButton準壁7.Enabled = True
            Else
                RadioButton準壁7.Enabled = False
            End If
        End If
        ' Every branch places the form the same way. KoFormSettei(row, 0) and (row, 1) hold a
        ' saved left and top, and 0 means none saved, which puts the form 30 pixels right of and
        ' below the main window. Walls use row 1.
        If WorkSentakuSyile = 1 Then
            ' A saved left of exactly 0 cannot be told apart from none saved, so a dialog closed
            ' at x = 0 reopens at maincad.Left + 30. The same holds for the top coordinate and for
            ' every other KoFormSettei row.
            If KoFormSettei(1, 0) = 0 Then
                Me.Left = maincad.Left + 30
            Else
                Me.Left = KoFormSettei(1, 0)
            End If
            If KoFormSettei(1, 1) = 0 Then
                Me.Top = maincad.Top + 30
            Else
                Me.Top = KoFormSettei(1, 1)
            End If

            特殊壁表示設定()
            TextBox1.Text = ""
            TextBox1.Visible = False
            Label1.Visible = False
            RadioButton特殊壁.Visible = False
            ' WorkStyle 112 gets a compact 362 by 285 form with only the multiplier, bracing and
            ' spec controls. Every other WorkStyle gets the 363 by 455 form with the
            ' reference-point, size and coordinate groups.
            If WorkStyle = 112 Then
                Me.Width = 362
                Me.Height = 285
                ' The fit test needs the final Width and Height, so it must follow the size
                ' assignments. If the form would run past HyojiGamenW or HyojiGamenH, or start
                ' off-screen, the saved position is cleared to 0 and the default offset is used.
                ' For example, Left 1000 plus Width 362 is 1362, which exceeds a HyojiGamenW of
                ' 1280.
                If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                    ' Both saved coordinates are cleared together, even when only one axis was out
                    ' of range, so the next opening also starts from the default offset.
                    KoFormSettei(1, 0) = 0
                    Me.Left = maincad.Left + 30
                    KoFormSettei(1, 1) = 0
                    Me.Top = maincad.Top + 30
                End If
                ' In this layout Button設定 and Button終了 stack at x 136. That places them to the
                ' right of Group壁倍率 at (6, 6) and below Group壁仕様, which moves to (136, 6) a few
                ' statements later.
                Button設定.Left = 136
                Button設定.Top = 115
                Button終了.Left = 136
                Button終了.Top = 142
                Group壁倍率.Visible = True
                Group壁倍率.Left = 6
                Group壁倍率.Top = 6
                ' The floor-height group is hidden in the compact layout. The full layout shows it
                ' again unless the frame-wall method is chosen.
                Group階高変更.Visible = False
                ListBox8.Visible = True
                ListBox8.Left = 6
                ' ListBox8 and Group筋かい are given the same position below Group壁倍率 and overlap
                ' when both are visible.
                ListBox8.Top = Group壁倍率.Top + Group壁倍率.Height + 8
                ListBox8.Width = 342
                ' Check仕様読込 sits to the right of the stacked buttons, on the same row as Button設定.
                Check仕様読込.Visible = True
                Check仕様読込.Left = 239
                Check仕様読込.Top = 115
                Group筋かい.Left = 6
                Group筋かい.Top = Group壁倍率.Top + Group壁倍率.Height + 8
                Group筋かい.Width = 342
                Group壁仕様.Left = 136
                Group壁仕様.Top = 6
                ' Type 30 in column 10 marks a special wall, and column 15 then splits it. A 0
                ' there is a free special wall whose multiplier comes from column 9, while 1 to 20
                ' name one of the stored special walls A to T.
                If CadData(WWorkLine, 10) = 30 Then
                    ' Val makes an empty or non-numeric column 15 read as 0, so such an entry is
                    ' treated as the free special wall.
                    If Val(CadData(WWorkLine, 15)) = 0 Then
                        RadioButton特殊壁.Checked = True
                        RadioButton特殊壁.Visible = True
                        TextBox1.Visible = True
                        ' The free special wall's multiplier from column 9 is shown in TextBox1,
                        ' formatted with ml.kfa(), and its label is shown with it.
                        TextBox1.Text = Format(CadData(WWorkLine, 9), ml.kfa())
                        Label1.Visible = True
                        ' Bracing codes in column 11 pair up: 1 and 2 both mean Radio筋かい30, 4 and
                        ' 5 Radio筋かい45, 7 and 8 Radio筋かい90. Codes 3, 6 and 9 select the 302, 452
                        ' and 902 variants, and any other code selects nothing.
                        If CadData(WWorkLine, 11) = 0 Then
                            Radio筋かい無.Checked = True
                        ElseIf CadData(WWorkLine, 11) = 1 Or CadData(WWorkLine, 11) = 2 Then
                            Radio筋かい30.Checked = True
                        ElseIf CadData(WWorkLine, 11) = 3 Then
                            Radio筋かい302.Checked = True
                        ElseIf CadData(WWorkLine, 11) = 4 Or CadData(WWorkLine, 11) = 5 Then
                            Radio筋かい45.Checked = True
                        ElseIf CadData(WWorkLine, 11) = 6 Then
                            Radio筋かい452.Checked = True
                        ElseIf CadData(WWorkLine, 11) = 7 Or CadData(WWorkLine, 11) = 8 Then
                            Radio筋かい90.Checked = True
                        ElseIf CadData(WWorkLine, 11) = 9 Then
                            Radio筋かい902.Checked = True
                        End If
                        ' The bracing-direction group always opens on the no-change option,
                        ' whatever bracing the element has.
                        Group筋かい方向.Visible = True
                        Radio筋かい変更無.Checked = True
                        If maincad.Radio枠組壁工法.Checked = True Then
                            Group筋かい方向.Visible = False
                            Group階高変更.Visible = False
                        End If
                    ElseIf Val(CadData(WWorkLine, 15)) > 0 Then
                        ' The stored value plus 10 gives 11 to 30, the same numbering
                        ' SutiNyurokuData(5) uses below. For example, 3 gives 13 and selects 特殊C.
                        ' Values above 20 select none.
                        If CadData(WWorkLine, 15) + 10 = 11 Then
                            RadioButton特殊A.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 12 Then
                            RadioButton特殊B.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 13 Then
                            RadioButton特殊C.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 14 Then
                            RadioButton特殊D.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 15 Then
                            RadioButton特殊E.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 16 Then
                            RadioButton特殊F.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 17 Then
                            RadioButton特殊G.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 18 Then
                            RadioButton特殊H.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 19 Then
                            RadioButton特殊I.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 20 Then
                            RadioButton特殊J.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 21 Then
                            RadioButton特殊K.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 22 Then
                            RadioButton特殊L.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 23 Then
                            RadioButton特殊M.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 24 Then
                            RadioButton特殊N.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 25 Then
                            RadioButton特殊O.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 26 Then
                            RadioButton特殊P.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 27 Then
                            RadioButton特殊Q.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 28 Then
                            RadioButton特殊R.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 29 Then
                            RadioButton特殊S.Checked = True
                        End If
                        If CadData(WWorkLine, 15) + 10 = 30 Then
                            RadioButton特殊T.Checked = True
                        End If
                        ' A stored special wall needs no free multiplier, so TextBox1, its label
                        ' and the free special-wall button are kept hidden.
                        TextBox1.Text = ""
                        TextBox1.Visible = False
                        Label1.Visible = False
                        RadioButton特殊壁.Visible = False
                        ' This uses the same column 11 bracing mapping as the free special-wall
                        ' branch above.
                        If CadData(WWorkLine, 11) = 0 Then
                            Radio筋かい無.Checked = True
                        ElseIf CadData(WWorkLine, 11) = 1 Or CadData(WWorkLine, 11) = 2 Then
                            Radio筋かい30.Checked = True
                        ElseIf CadData(WWorkLine, 11) = 3 Then
                            Radio筋かい302.Checked = True
                        ElseIf CadData(WWorkLine, 11) = 4 Or CadData(WWorkLine, 11) = 5 Then
                            Radio筋かい45.Checked = True
                        ElseIf CadData(WWorkLine, 11) = 6 Then
                            Radio筋かい452.Checked = True
                        ElseIf CadData(WWorkLine, 11) = 7 Or CadData(WWorkLine, 11) = 8 Then
                            Radio筋かい90.Checked = True
                        ElseIf CadData(WWorkLine, 11) = 9 Then
                            Radio筋かい902.Checked = True
                        End If
                        Group筋かい方向.Visible = True
                        Radio筋かい変更無.Checked = True
                        If maincad.Radio枠組壁工法.Checked = True Then
                            Group筋かい方向.Visible = False
                            Group階高変更.Visible = False
                        End If
                    End If
                Else
                    RadioButton壁05.Checked = False
                    RadioButton壁10.Checked = False
                    RadioButton壁15.Checked = False
                    RadioButton壁20.Checked = False
                    RadioButton壁25.Checked = False
                    RadioButton壁30.Checked = False
                    RadioButton壁35.Checked = False
                    RadioButton壁40.Checked = False
                    RadioButton壁45.Checked = False
                    RadioButton壁50.Checked = False

                    ' Column 9 holds the wall multiplier in half steps, mapped to a button index
                    ' by x*2-1: 0.5 gives 0 (壁05), 1.0 gives 1 (壁10), 5.0 gives 9 (壁50). A value
                    ' off that grid matches none, and because all ten buttons were cleared just
                    ' above, none ends selected.
                    If CadData(WWorkLine, 9) * 2 - 1 = 0 Then RadioButton壁05.Checked = True
                    If CadData(WWorkLine, 9) * 2 - 1 = 1 Then RadioButton壁10.Checked = True
                    If CadData(WWorkLine, 9) * 2 - 1 = 2 Then RadioButton壁15.Checked = True
                    If CadData(WWorkLine, 9) * 2 - 1 = 3 Then RadioButton壁20.Checked = True
                    If CadData(WWorkLine, 9) * 2 - 1 = 4 Then RadioButton壁25.Checked = True
                    If CadData(WWorkLine, 9) * 2 - 1 = 5 Then RadioButton壁30.Checked = True
                    If CadData(WWorkLine, 9) * 2 - 1 = 6 Then RadioButton壁35.Checked = True
                    If CadData(WWorkLine, 9) * 2 - 1 = 7 Then RadioButton壁40.Checked = True
                    If CadData(WWorkLine, 9) * 2 - 1 = 8 Then RadioButton壁45.Checked = True
                    If CadData(WWorkLine, 9) * 2 - 1 = 9 Then RadioButton壁50.Checked = True
                    TextBox1.Text = ""
                    TextBox1.Visible = False
                    Label1.Visible = False
                    RadioButton特殊壁.Visible = False
                    ' Unlike the two special-wall branches, this branch does not set the bracing
                    ' radios from column 11. It only resets the direction group to no change.
                    Group筋かい方向.Visible = True
                    Radio筋かい変更無.Checked = True
                    If maincad.Radio枠組壁工法.Checked = True Then
                        Group筋かい方向.Visible = False
                        Group階高変更.Visible = False
                    End If

                End If

            Else
                ' Full layout: the buttons share one row at y 332, and the spec list and bracing
                ' group sit below them.
                Me.Width = 363
                Me.Height = 455
                If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                    KoFormSettei(1, 0) = 0
                    Me.Left = maincad.Left + 30
                    KoFormSettei(1, 1) = 0
                    Me.Top = maincad.Top + 30
                End If
                ' Button終了 and Check仕様読込 are each placed 6 pixels past the right edge of the
                ' control before them, so they move with Button設定's width. A width of 75 would put
                ' Button終了 at 28 + 75 + 6 = 109.
                Button設定.Left = 28
                Button設定.Top = 332
                Button終了.Left = Button設定.Left + Button設定.Width + 6
                Button終了.Top = 332
                ListBox8.Visible = True
                ListBox8.Left = 6
                ' As in the compact layout, ListBox8 and Group筋かい share one position, here 8
                ' pixels below the button row.
                ListBox8.Top = Button設定.Top + Button設定.Height + 8
                ListBox8.Width = 342
                Check仕様読込.Visible = True
                Check仕様読込.Left = Button終了.Left + Button終了.Width + 6
                Check仕様読込.Top = 332
                Group筋かい.Left = 6
                Group筋かい.Top = Button設定.Top + Button設定.Height + 8
                Group筋かい.Width = 342

                Group基準点.Visible = True
                Group大きさ.Visible = True
                Group基準座標.Visible = True
                Group壁倍率.Visible = True
                Button計算.Visible = True
                Text斜め軸長.Visible = True
                Button7.Visible = True
                Button7.Enabled = True
                ' The X and Y rows sit at y 16 and 38, and each label sits 3 pixels lower than its
                ' text box.
                TextＸ方向長.Top = 16
                TextＹ方向長.Top = 38
                Label2.Top = 19
                Label3.Top = 41
                Text斜め軸増減.Visible = True
                Button3.Visible = True
                Button6.Visible = True
                TextＸ方向増減.Top = 16
                TextＹ方向増減.Top = 38
                ' Button1 and Button4 go on the X row and Button2 and Button5 on the Y row, each 2
                ' pixels above its text box. Kind 4 enables and disables the buttons in these same
                ' pairs.
                Button1.Top = 14
                Button2.Top = 36
                Button4.Top = 14
                Button5.Top = 36
                ' Outside WorkStyle 35, the reference points follow the line WWxx1 to WWyy2. In
                ' WorkStyle 35 those are cleared to 0, and the inputs come from SutiNyurokuData
                ' and KabeNyoryokuNO.
                If WorkStyle <> 35 Then
                    ' The bracing-direction group sits at y 283, just above the button row at 332.
                    Group筋かい方向.Left = 6
                    Group筋かい方向.Top = 283
                    Group筋かい方向.Visible = True
                    Group階高変更.Visible = True
                    If maincad.Radio枠組壁工法.Checked = True Then
                        Group筋かい方向.Visible = False
                        Group階高変更.Visible = False
                    End If
                    ' All nine reference radios are hidden first, and then only the three that lie
                    ' along the selected line are shown again.
                    Radio基準ＬＵ.Visible = False
                    Radio基準ＬＭ.Visible = False
                    Radio基準ＬＤ.Visible = False
                    Radio基準ＣＵ.Visible = False
                    Radio基準ＣＭ.Visible = False
                    Radio基準ＣＤ.Visible = False
                    Radio基準ＲＵ.Visible = False
                    Radio基準ＲＭ.Visible = False
                    Radio基準ＲＤ.Visible = False
                    ' A vertical line offers the upper, middle and lower centre points. Kijunten
                    ' is kept only if it is 1 (CU) or 2 (CD) and is otherwise forced to 1. For
                    ' example, a 3 left over from a horizontal wall becomes 1.
                    If WWxx1 = WWxx2 Then
                        Radio基準ＣＵ.Visible = True
                        Radio基準ＣＭ.Visible = True
                        Radio基準ＣＤ.Visible = True
                        If Kijunten <> 1 And Kijunten <> 2 Then
                            Kijunten = 1
                        End If
                    ElseIf WWyy1 = WWyy2 Then
                        Radio基準ＬＭ.Visible = True
                        Radio基準ＣＭ.Visible = True
                        Radio基準ＲＭ.Visible = True
                        If Kijunten <> 3 And Kijunten <> 4 Then
                            Kijunten = 3
                        End If
                    ElseIf WWyy1 < WWyy2 Then
                        If WWxx1 < WWxx2 Then
                            Radio基準ＬＤ.Visible = True
                            Radio基準ＣＭ.Visible = True
                            Radio基準ＲＵ.Visible = True
                            If Kijunten <> 5 And Kijunten <> 7 Then
                                Kijunten = 5
                            End If
                        Else
                            Radio基準ＬＵ.Visible = True
                            Radio基準ＣＭ.Visible = True
                            Radio基準ＲＤ.Visible = True
                            If Kijunten <> 6 And Kijunten <> 8 Then
                                Kijunten = 6
                            End If
                        End If
                    ElseIf WWyy1 > WWyy2 Then
                        ' With y falling, the pairs swap relative to the rising case: x rising
                        ' uses 6 or 8, and x falling uses 5 or 7.
                        If WWxx1 < WWxx2 Then
                            Radio基準ＬＵ.Visible = True
                            Radio基準ＣＭ.Visible = True
                            Radio基準ＲＤ.Visible = True
                            If Kijunten <> 6 And Kijunten <> 8 Then
                                Kijunten = 6
                            End If
                        Else
                            Radio基準ＬＤ.Visible = True
                            Radio基準ＣＭ.Visible = True
                            Radio基準ＲＵ.Visible = True
                            If Kijunten <> 5 And Kijunten <> 7 Then
                                Kijunten = 5
                            End If
                        End If
                    End If
                    ' Only the default codes 1, 3, 5 and 6 are mapped to a button here. A kept 2,
                    ' 4, 7 or 8 checks nothing in this block, and the radio selection stays as the
                    ' controls already had it.
                    If Kijunten = 1 Then Radio基準ＣＵ.Checked = True
                    If Kijunten = 3 Then Radio基準ＬＭ.Checked = True
                    If Kijunten = 5 Then Radio基準ＲＵ.Checked = True
                    If Kijunten = 6 Then Radio基準ＲＤ.Checked = True
                    ' The multiplier group and the spec-load check box appear only for element
                    ' type 4 in column 0.
                    If CadData(WWorkLine, 0) = 4 Then
                        Group壁倍率.Visible = True
                        Check仕様読込.Visible = True
                    Else
                        Group壁倍率.Visible = False
                        Check仕様読込.Visible = False
                    End If
                Else
                    ' WorkStyle 35 layout: the wall is entered by numeric input from stored
                    ' settings rather than from a selected line. The rotation group sits at y 286,
                    ' and Panel1 is shown.
                    Group回転.Visible = True
                    Group回転.Left = 6
                    Group回転.Top = 286
                    ' In this layout the title, Button設定's caption and Group基準座標's caption are
                    ' replaced with ml texts.
                    Me.Text = ml.kka()
                    Panel1.Visible = True
                    Button設定.Text = ml.kkb()
                    Group基準座標.Text = ml.kkc()
                    RadioButton特殊壁.Visible = False
                    TextBox1.Visible = False
                    Label1.Visible = False
                    ' The shared line ends are zeroed, so anything that reads them later sees
                    ' zeros rather than the previously selected line.
                    WWxx1 = 0
                    WWxx2 = 0
                    WWyy1 = 0
                    WWyy2 = 0
                    ' A value of 100 in SutiNyurokuData(5) means the wall kind is read from
                    ' KabeNyoryokuNO instead, offset by 8. So 8 selects 壁05, 17 selects 壁50, 18
                    ' the free special wall, and 19 to 38 the special walls A to T.
                    If SutiNyurokuData(5) = 100 Then
                        If KabeNyoryokuNO - 8 = 0 Then RadioButton壁05.Checked = True
                        If KabeNyoryokuNO - 8 = 1 Then RadioButton壁10.Checked = True
                        If KabeNyoryokuNO - 8 = 2 Then RadioButton壁15.Checked = True
                        If KabeNyoryokuNO - 8 = 3 Then RadioButton壁20.Checked = True
                        If KabeNyoryokuNO - 8 = 4 Then RadioButton壁25.Checked = True
                        If KabeNyoryokuNO - 8 = 5 Then RadioButton壁30.Checked = True
                        If KabeNyoryokuNO - 8 = 6 Then RadioButton壁35.Checked = True
                        If KabeNyoryokuNO - 8 = 7 Then RadioButton壁40.Checked = True
                        If KabeNyoryokuNO - 8 = 8 Then RadioButton壁45.Checked = True
                        If KabeNyoryokuNO - 8 = 9 Then RadioButton壁50.Checked = True
                        ' Only the free special wall shows RadioButton特殊壁 again after this branch
                        ' hid it.
                        If KabeNyoryokuNO - 8 = 10 Then
                            RadioButton特殊壁.Checked = True
                            RadioButton特殊壁.Visible = True
                        End If
                        If KabeNyoryokuNO - 8 = 11 Then RadioButton特殊A.Checked = True
                        If KabeNyoryokuNO - 8 = 12 Then RadioButton特殊B.Checked = True
                        If KabeNyoryokuNO - 8 = 13 Then RadioButton特殊C.Checked = True
                        If KabeNyoryokuNO - 8 = 14 Then RadioButton特殊D.Checked = True
                        If KabeNyoryokuNO - 8 = 15 Then RadioButton特殊E.Checked = True
                        If KabeNyoryokuNO - 8 = 16 Then RadioButton特殊F.Checked = True
                        If KabeNyoryokuNO - 8 = 17 Then RadioButton特殊G.Checked = True
                        If KabeNyoryokuNO - 8 = 18 Then RadioButton特殊H.Checked = True
                        If KabeNyoryokuNO - 8 = 19 Then RadioButton特殊I.Checked = True
                        If KabeNyoryokuNO - 8 = 20 Then RadioButton特殊J.Checked = True
                        If KabeNyoryokuNO - 8 = 21 Then RadioButton特殊K.Checked = True
                        If KabeNyoryokuNO - 8 = 22 Then RadioButton特殊L.Checked = True
                        If KabeNyoryokuNO - 8 = 23 Then RadioButton特殊M.Checked = True
                        If KabeNyoryokuNO - 8 = 24 Then RadioButton特殊N.Checked = True
                        If KabeNyoryokuNO - 8 = 25 Then RadioButton特殊O.Checked = True
                        If KabeNyoryokuNO - 8 = 26 Then RadioButton特殊P.Checked = True
                        If KabeNyoryokuNO - 8 = 27 Then RadioButton特殊Q.Checked = True
                        If KabeNyoryokuNO - 8 = 28 Then RadioButton特殊R.Checked = True
                        If KabeNyoryokuNO - 8 = 29 Then RadioButton特殊S.Checked = True
                        If KabeNyoryokuNO - 8 = 30 Then RadioButton特殊T.Checked = True
                    Else
                        ' Otherwise SutiNyurokuData(5) itself is the wall kind: 0 to 9 select 壁05
                        ' to 壁50, 10 the free special wall, and 11 to 30 special walls A to T.
                        If SutiNyurokuData(5) = 0 Then RadioButton壁05.Checked = True
                        If SutiNyurokuData(5) = 1 Then RadioButton壁10.Checked = True
                        If SutiNyurokuData(5) = 2 Then RadioButton壁15.Checked = True
                        If SutiNyurokuData(5) = 3 Then RadioButton壁20.Checked = True
                        If SutiNyurokuData(5) = 4 Then RadioButton壁25.Checked = True
                        If SutiNyurokuData(5) = 5 Then RadioButton壁30.Checked = True
                        If SutiNyurokuData(5) = 6 Then RadioButton壁35.Checked = True
                        If SutiNyurokuData(5) = 7 Then RadioButton壁40.Checked = True
                        If SutiNyurokuData(5) = 8 Then RadioButton壁45.Checked = True
                        If SutiNyurokuData(5) = 9 Then RadioButton壁50.Checked = True
                        If SutiNyurokuData(5) = 10 Then
                            RadioButton特殊壁.Checked = True
                            RadioButton特殊壁.Visible = True
                        End If
                        If SutiNyurokuData(5) = 11 Then RadioButton特殊A.Checked = True
                        If SutiNyurokuData(5) = 12 Then RadioButton特殊B.Checked = True
                        If SutiNyurokuData(5) = 13 Then RadioButton特殊C.Checked = True
                        If SutiNyurokuData(5) = 14 Then RadioButton特殊D.Checked = True
                        If SutiNyurokuData(5) = 15 Then RadioButton特殊E.Checked = True
                        If SutiNyurokuData(5) = 16 Then RadioButton特殊F.Checked = True
                        If SutiNyurokuData(5) = 17 Then RadioButton特殊G.Checked = True
                        If SutiNyurokuData(5) = 18 Then RadioButton特殊H.Checked = True
                        If SutiNyurokuData(5) = 19 Then RadioButton特殊I.Checked = True
                        If SutiNyurokuData(5) = 20 Then RadioButton特殊J.Checked = True
                        If SutiNyurokuData(5) = 21 Then RadioButton特殊K.Checked = True
                        If SutiNyurokuData(5) = 22 Then RadioButton特殊L.Checked = True
                        If SutiNyurokuData(5) = 23 Then RadioButton特殊M.Checked = True
                        If SutiNyurokuData(5) = 24 Then RadioButton特殊N.Checked = True
                        If SutiNyurokuData(5) = 25 Then RadioButton特殊O.Checked = True
                        If SutiNyurokuData(5) = 26 Then RadioButton特殊P.Checked = True
                        If SutiNyurokuData(5) = 27 Then RadioButton特殊Q.Checked = True
                        If SutiNyurokuData(5) = 28 Then RadioButton特殊R.Checked = True
                        If SutiNyurokuData(5) = 29 Then RadioButton特殊S.Checked = True
                        If SutiNyurokuData(5) = 30 Then RadioButton特殊T.Checked = True
                    End If
                    ' A SutiNyurokuData(0) value other than 0 or 1 leaves the direction radios as
                    ' they were.
                    If SutiNyurokuData(0) = 0 Then RadioButtonＸ方向.Checked = True
                    If SutiNyurokuData(0) = 1 Then RadioButtonＹ方向.Checked = True
                    ' The offset boxes are hidden in numeric input.
                    TextＸ座標オフセット.Visible = False
                    TextＹ座標オフセット.Visible = False
                    ' A stored length of 0 falls back to two grid spans, so a GRID of 500 would
                    ' show 1000.
                    If SutiNyurokuData(3) = 0 Then
                        TextＸ方向長.Text = Format(GRID * 2, ml.җ())
                    Else
                        TextＸ方向長.Text = Format(SutiNyurokuData(3), ml.җ())
                    End If
                    If SutiNyurokuData(4) = 0 Then
                        TextＹ方向長.Text = Format(GRID * 2, ml.җ())
                    Else
                        TextＹ方向長.Text = Format(SutiNyurokuData(4), ml.җ())
                    End If
                    ' The step values are shown as stored, with no fallback, so a stored 0 shows
                    ' as the formatted zero.
                    TextＸ方向増減.Text = Format(SutiNyurokuData(21), ml.җ())
                    TextＹ方向増減.Text = Format(SutiNyurokuData(22), ml.җ())
                    ' HooiKaiten is shown as is. CalcSutiNyurokuCorners later checks the box
                    ' against the -90 to 90 range and writes back the value it actually uses.
                    Text回転角度.Text = HooiKaiten
                    ' The centre-middle reference point is not offered in this numeric-input
                    ' layout.
                    Radio基準ＣＭ.Enabled = False
                    ' The disabled centre radio is also painted gray.
                    Radio基準ＣＭ.BackColor = Color.Gray
                    ' Button7 was enabled for the full layout above and is disabled again for
                    ' numeric input.
                    Button7.Enabled = False
                    ' The saved reference point is restored only when it fits the direction: 3 or
                    ' 4 for X, 1 or 2 for Y. Any other 設定軸名記憶 leaves the radio choice alone.
                    If RadioButtonＸ方向.Checked = True Then
                        If 設定軸名記憶 = 3 Or 設定軸名記憶 = 4 Then
                            If 設定軸名記憶 = 3 Then Radio基準ＬＭ.Checked = True
                            If 設定軸名記憶 = 4 Then Radio基準ＲＭ.Checked = True
                        End If
                    ElseIf RadioButtonＹ方向.Checked = True Then
                        If 設定軸名記憶 = 1 Then Radio基準ＣＵ.Checked = True
                        If 設定軸名記憶 = 2 Then Radio基準ＣＤ.Checked = True
                    End If
                End If
            End If
            ' The wall-spec group is shown only for post-and-beam construction with
            ' TutiKABEBairituChk off, in WorkStyle 35, and with a multiplier of 1.0 or more
            ' selected. With the other construction method, or with that flag on, spec 1 is forced
            ' instead. Post-and-beam with the flag off in any other case leaves the spec radios as
            ' they were.
            If maincad.Radio軸組工法.Checked And TutiKABEBairituChk = False Then
                If WorkStyle = 35 And (RadioButton壁10.Checked Or RadioButton壁15.Checked Or RadioButton壁20.Checked Or RadioButton壁25.Checked Or RadioButton壁30.Checked Or RadioButton壁35.Checked Or RadioButton壁40.Checked Or RadioButton壁45.Checked Or RadioButton壁50.Checked) Then
                    Group壁仕様.Visible = True '20140407
                    ' KabeSiyoNo values 1 to 8 each select one spec radio. Any other value leaves
                    ' the spec radios unchanged.
                    If KabeSiyoNo = 1 Then Radio壁仕様1.Checked = True
                    If KabeSiyoNo = 2 Then Radio壁仕様2.Checked = True
                    If KabeSiyoNo = 3 Then Radio壁仕様3.Checked = True
                    If KabeSiyoNo = 4 Then Radio壁仕様4.Checked = True
                    If KabeSiyoNo = 5 Then Radio壁仕様5.Checked = True
                    If KabeSiyoNo = 6 Then Radio壁仕様6.Checked = True
                    If KabeSiyoNo = 7 Then Radio壁仕様7.Checked = True
                    If KabeSiyoNo = 8 Then Radio壁仕様8.Checked = True
                End If
            Else
                ' In this case spec 1 is forced, and Group壁仕様 is not made visible.
                Radio壁仕様1.Checked = True '20140311
            End If
            ' The spec list follows SutiNyurokuData(5) in every wall layout, including edits where
            ' the radios were set from CadData. Below 10 it lists specs for the construction
            ' method, 10 hides it, and above 10, which includes 100, lists the special walls.
            If SutiNyurokuData(5) < 10 Then
                ' Even below 10, TutiKABEBairituChk makes the list be emptied and hidden instead
                ' of filled.
                If TutiKABEBairituChk = False Then
                    If maincad.Radio軸組工法.Checked = True Then
                        壁仕様リスト表示()
                    Else
                        ' WakuKabeSiyoHyoji fills the list when the post-and-beam button is not
                        ' checked.
                        WakuKabeSiyoHyoji()
                    End If
                Else
                    ' The items are cleared as well as hidden, so a later showing starts from an
                    ' empty list.
                    ListBox8.Items.Clear()
                    ListBox8.Visible = False
                End If
            ElseIf SutiNyurokuData(5) = 10 Then
                ListBox8.Items.Clear()
                ListBox8.Visible = False
            Else
                ' KabeSiyoHyoji handles every value above 10, including 100 and any code above 30.
                KabeSiyoHyoji()
            End If
            ' This final check runs after every wall layout, so for the frame-wall method the
            ' bracing-direction and floor-height groups end hidden whatever the branches above
            ' set.
            If maincad.Radio枠組壁工法.Checked = True Then
                Group筋かい方向.Visible = False
                Group階高変更.Visible = False
            End If
            Exit Sub
        End If
        ' Kind 0 layout, with the room-name and floor-attribute groups. It uses KoFormSettei row
        ' 0, the same row the closing handler saves for this kind.
        If WorkSentakuSyile = 0 Then
            If KoFormSettei(0, 0) = 0 Then
                Me.Left = maincad.Left + 30
            Else
                Me.Left = KoFormSettei(0, 0)
            End If
            If KoFormSettei(0, 1) = 0 Then
                Me.Top = maincad.Top + 30
            Else
                Me.Top = KoFormSettei(0, 1)
            End If
            ' The size is fixed before the fit test. WorkStyle 35 later enlarges the form to 416
            ' by 375 without testing again.
            Me.Width = 363
            Me.Height = 330
            If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                KoFormSettei(0, 0) = 0
                Me.Left = maincad.Left + 30
                KoFormSettei(0, 1) = 0
                Me.Top = maincad.Top + 30
            End If
            ' The two buttons sit side by side at y 267, below the floor-attribute group.
            Button設定.Left = 56
            Button設定.Top = 267
            Button終了.Left = 190
            Button終了.Top = 267
            ' The left column runs from the top as Group基準点 at y 6, Group部屋名 at 97 and Group床属性 at
            ' 184.
            Group床属性.Left = 6
            Group床属性.Top = 184
            Group部屋名.Left = 6
            Group部屋名.Top = 97
            Group基準点.Visible = True
            Group大きさ.Visible = True
            Group基準座標.Visible = True
            Group部屋名.Visible = True
            Group床属性.Visible = True
            Button計算.Visible = True
            ' When Kaisu is 1, the floor-attribute group is disabled.
            If Kaisu = 1 Then
                Group床属性.Enabled = False
            End If
            ' YukaZokuSei 1 selects Radio面積考慮有重心考慮無, 2 selects Radio面積重心考慮無, and any other value
            ' selects Radio面積重心考慮有.
            If YukaZokuSei = 1 Then
                Radio面積考慮有重心考慮無.Checked = True
            ElseIf YukaZokuSei = 1 Or YukaZokuSei = 2 Then
                Radio面積重心考慮無.Checked = True
            Else
                Radio面積重心考慮有.Checked = True
            End If
            ' With OwnerDrawFixed, the items are painted only by the DrawItem handler attached
            ' next; without it the list would show blank rows.
            Combo部屋名.DrawMode = DrawMode.OwnerDrawFixed
            ' This is the row height for the owner-drawn items.
            Combo部屋名.ItemHeight = 15
            AddHandler Combo部屋名.DrawItem, AddressOf コンボボックス描画
            ' The list is cleared before the file is read, so items are not added twice when the
            ' dialog is loaded again.
            Combo部屋名.Items.Clear()
            ' Dir returns an empty string when the room-name file does not exist. In that case the
            ' list stays empty and only the current name is shown. Each line of the file becomes
            ' one item, blank lines included.
            If Dir(KihonFolder & ml.ұ()) = "" Then
            Else
                Dim filen As Integer
                filen = FreeFile()
                FileOpen(filen, KihonFolder & ml.ұ(), OpenMode.Input)
                Do Until EOF(filen)
                    Combo部屋名.Items.Add(LineInput(filen))
                Loop
                FileClose(filen)
            End If
            ' The combo text is set directly, so a name that is not in the file still shows.
            Combo部屋名.Text = Situmei

            ' The free special-wall controls are hidden in this layout.
            TextBox1.Text = ""
            TextBox1.Visible = False
            Label1.Visible = False
            RadioButton特殊壁.Visible = False
            ' SutiNyurokuData(16) values 0 to 4 select RadioButton9 to RadioButton13.
            If SutiNyurokuData(16) + 3 = 3 Then RadioButton9.Checked = True
            If SutiNyurokuData(16) + 3 = 4 Then RadioButton10.Checked = True
            If SutiNyurokuData(16) + 3 = 5 Then RadioButton11.Checked = True
            If SutiNyurokuData(16) + 3 = 6 Then RadioButton12.Checked = True
            If SutiNyurokuData(16) + 3 = 7 Then RadioButton13.Checked = True
            ' jzq is True only when the element type in column 0 is 1.
            If CadData(WWorkLine, 0) = 1 Then
                jzq = True
            Else
                jzq = False
            End If
            ' WorkStyle 35 widens the form to 416 so that Group帖数 fits at x 354. It also moves the
            ' buttons down to y 311, below Group回転 at 261.
            If WorkStyle = 35 Then
                Me.Width = 416
                Me.Height = 375
                Group回転.Visible = True
                Group回転.Left = 6
                Group回転.Top = 261
                Group部屋種類.Visible = True
                Group部屋種類.Left = 255
                Group部屋種類.Top = 184
                Group帖数.Visible = True
                Group帖数.Left = 354
                Group帖数.Top = 6
                Button設定.Top = 311
                Button終了.Top = 311
                Me.Text = ml.kkd()
                Button設定.Text = ml.kkb()
                Group基準座標.Text = ml.kkc()
                ' In WorkStyle 35, the room name from SutiNyurokuData(9) replaces the Situmei set
                ' above.
                Combo部屋名.Text = SutiNyurokuData(9)
                ' With no selected element, the shared line ends are zeroed here as in the wall
                ' numeric layout.
                WWxx1 = 0
                WWxx2 = 0
                WWyy1 = 0
                WWyy2 = 0
                TextＸ座標オフセット.Visible = False
                TextＹ座標オフセット.Visible = False
                ' Room lengths come from SutiNyurokuData(7) and (8), not from the (3) and (4) used
                ' for walls. They have no two-grid fallback, so a stored 0 shows as the formatted
                ' zero.
                TextＸ方向長.Text = Format(SutiNyurokuData(7), ml.җ())
                TextＹ方向長.Text = Format(SutiNyurokuData(8), ml.җ())
                TextＸ方向増減.Text = Format(SutiNyurokuData(21), ml.җ())
                TextＹ方向増減.Text = Format(SutiNyurokuData(22), ml.җ())
                Text回転角度.Text = HooiKaiten
                ' TatamiMai 0 to 13 each select one tatami-count button; other values select none.
                If TatamiMai = 0 Then Radio帖数直.Checked = True
                If TatamiMai = 1 Then Radio帖数05.Checked = True
                If TatamiMai = 2 Then Radio帖数1v.Checked = True
                If TatamiMai = 3 Then Radio帖数1h.Checked = True
                If TatamiMai = 4 Then Radio帖数2.Checked = True
                If TatamiMai = 5 Then Radio帖数3v.Checked = True
                If TatamiMai = 6 Then Radio帖数3h.Checked = True
                If TatamiMai = 7 Then Radio帖数45.Checked = True
                If TatamiMai = 8 Then Radio帖数6v.Checked = True
                If TatamiMai = 9 Then Radio帖数6h.Checked = True
                If TatamiMai = 10 Then Radio帖数8.Checked = True
                If TatamiMai = 11 Then Radio帖数10v.Checked = True
                If TatamiMai = 12 Then Radio帖数10h.Checked = True
                If TatamiMai = 13 Then Radio帖数125.Checked = True
                ' The diagonal-axis label and boxes and Button3, Button6 and Button7 are disabled
                ' in this layout.
                Label面材.Enabled = False
                Text斜め軸長.Enabled = False
                Text斜め軸増減.Enabled = False
                Button7.Enabled = False
                Button3.Enabled = False
                Button6.Enabled = False
            End If
            ' Reference-point codes: 8 LU, 3 LM, 7 LD, 1 CU, 0 CM, 2 CD, 5 RU, 4 RM, 6 RD.
            If Kijunten = 8 Then Radio基準ＬＵ.Checked = True
            If Kijunten = 3 Then Radio基準ＬＭ.Checked = True
            If Kijunten = 7 Then Radio基準ＬＤ.Checked = True
            If Kijunten = 1 Then Radio基準ＣＵ.Checked = True
            If Kijunten = 0 Then Radio基準ＣＭ.Checked = True
            If Kijunten = 2 Then Radio基準ＣＤ.Checked = True
            If Kijunten = 5 Then Radio基準ＲＵ.Checked = True
            If Kijunten = 4 Then Radio基準ＲＭ.Checked = True
            If Kijunten = 6 Then Radio基準ＲＤ.Checked = True

            Exit Sub
        End If
        ' Kind 2 is handled only with WorkStyle 6; with any other WorkStyle it reaches none of the
        ' branches.
        If WorkSentakuSyile = 2 And WorkStyle = 6 Then
            ' Kind 2 uses row 5, the row the closing handler also saves for this kind.
            If KoFormSettei(5, 0) = 0 Then
                Me.Left = maincad.Left + 30
            Else
                Me.Left = KoFormSettei(5, 0)
            End If
            If KoFormSettei(5, 1) = 0 Then
                Me.Top = maincad.Top + 30
            Else
                Me.Top = KoFormSettei(5, 1)
            End If
            Me.Text = ml.kke()
            Group通芯名.Visible = True
            Group通芯名.Top = 6
            Group通芯名.Left = 6
            ' This is the smallest layout, 291 by 159. It shows only the axis-name group and the
            ' two buttons at y 97.
            Me.Width = 291
            Me.Height = 159
            If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                KoFormSettei(5, 0) = 0
                Me.Left = maincad.Left + 30
                KoFormSettei(5, 1) = 0
                Me.Top = maincad.Top + 30
            End If
            Button設定.Left = 26
            Button設定.Top = 97
            Button終了.Left = 149
            Button終了.Top = 97
            Exit Sub
        End If
        If WorkSentakuSyile = 3 Then
            ' Kind 3 uses row 2 for its saved position.
            If KoFormSettei(2, 0) = 0 Then
                Me.Left = maincad.Left + 30
            Else
                Me.Left = KoFormSettei(2, 0)
            End If
            If KoFormSettei(2, 1) = 0 Then
                Me.Top = maincad.Top + 30
            Else
                Me.Top = KoFormSettei(2, 1)
            End If
            Me.Width = 276
            Me.Height = 235
            If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                KoFormSettei(2, 0) = 0
                Me.Left = maincad.Left + 30
                KoFormSettei(2, 1) = 0
                Me.Top = maincad.Top + 30
            End If

            ' Group基準座標 and Group胴差し柱接合 occupy the same place. The element type below makes at
            ' most one of them visible.
            Group基準座標.Left = 29
            Group基準座標.Top = 40
            Group胴差し柱接合.Left = 29
            Group胴差し柱接合.Top = 40
            Group接合金物.Left = 6
            Group接合金物.Top = 6
            Button設定.Left = 29
            Button設定.Top = 167
            Button終了.Left = 141
            Button終了.Top = 167
            Label出隅１.Text = ""
            Label出隅２.Text = ""
            ' Row 0 of KanaITIRAN supplies the eleven hardware labels, entries 0 to 10. The stored
            ' hardware of a type 400 element is matched against these same texts below.
            Label金符00.Text = KanaITIRAN(0, 0)
            Label金符065.Text = KanaITIRAN(0, 1)
            Label金符10.Text = KanaITIRAN(0, 2)
            Label金符14.Text = KanaITIRAN(0, 3)
            Label金符16.Text = KanaITIRAN(0, 4)
            Label金符18.Text = KanaITIRAN(0, 5)
            Label金符28.Text = KanaITIRAN(0, 6)
            Label金符37.Text = KanaITIRAN(0, 7)
            Label金符47.Text = KanaITIRAN(0, 8)
            Label金符56.Text = KanaITIRAN(0, 9)
            Label金符56超.Text = KanaITIRAN(0, 10)
            ' Point elements carry one coordinate, so the second x and y slots of LastShownSelection are zeroed.
            If CadData(WWorkLine, 0) = 6 Then
                LastShownSelection(0) = WWxx1
                LastShownSelection(1) = 0
                LastShownSelection(2) = WWyy1
                LastShownSelection(3) = 0
                TextＸ座標基準.Text = Format(WWxx1, ml.җ())
                TextＹ座標基準.Text = Format(WWyy1, ml.җ())
                Group基準座標.Visible = True
            ElseIf CadData(WWorkLine, 0) = 400 Then  '20130904
                LastShownSelection(0) = WWxx1
                LastShownSelection(1) = 0
                LastShownSelection(2) = WWyy1
                LastShownSelection(3) = 0
                ' Type 400 shows the hardware group, and the coordinate group stays hidden.
                Group接合金物.Visible = True
                ' The stored hardware is matched by its label text against KanaITIRAN row 0,
                ' entries 1 to 9. Entries 0 and 10 are shown as labels, but no radio is checked
                ' for them.
                If CadData(WWorkLine, 10) = KanaITIRAN(0, 1) Then Radio接金065.Checked = True
                If CadData(WWorkLine, 10) = KanaITIRAN(0, 2) Then Radio接金10.Checked = True
                If CadData(WWorkLine, 10) = KanaITIRAN(0, 3) Then Radio接金14.Checked = True
                If CadData(WWorkLine, 10) = KanaITIRAN(0, 4) Then Radio接金16.Checked = True
                If CadData(WWorkLine, 10) = KanaITIRAN(0, 5) Then Radio接金18.Checked = True
                If CadData(WWorkLine, 10) = KanaITIRAN(0, 6) Then Radio接金28.Checked = True
                If CadData(WWorkLine, 10) = KanaITIRAN(0, 7) Then Radio接金37.Checked = True
                If CadData(WWorkLine, 10) = KanaITIRAN(0, 8) Then Radio接金47.Checked = True
                If CadData(WWorkLine, 10) = KanaITIRAN(0, 9) Then Radio接金56.Checked = True
            ElseIf CadData(WWorkLine, 0) = 8 Then
                LastShownSelection(0) = WWxx1
                LastShownSelection(1) = 0
                LastShownSelection(2) = WWyy1
                LastShownSelection(3) = 0
                ' Type 8 shows the joint group, which occupies the same place as the coordinate
                ' group.
                Group胴差し柱接合.Visible = True
                Label出隅１.Text = ""
                Label出隅２.Text = ""
                ' Columns 9 and 10 each describe one side: 1 shows the kjb() text, and any other
                ' value shows the kjc() text.
                If CadData(WWorkLine, 9) = 1 Then
                    Label出隅１.Text = ml.kjb()
                Else
                    Label出隅１.Text = ml.kjc()
                End If
                If CadData(WWorkLine, 10) = 1 Then
                    Label出隅２.Text = ml.kjb()
                Else
                    Label出隅２.Text = ml.kjc()
                End If
                ' Joint codes 1 and 31 both mean T1, 2 and 32 mean T2, and 33 means T3. Everything
                ' else, including 3, falls to Radioなし.
                If CadData(WWorkLine, 11) = 1 Or CadData(WWorkLine, 11) = 31 Then
                    RadioT1.Checked = True
                ElseIf CadData(WWorkLine, 11) = 2 Or CadData(WWorkLine, 11) = 32 Then
                    RadioT2.Checked = True
                ElseIf CadData(WWorkLine, 11) = 33 Then
                    RadioT3.Checked = True
                Else
                    Radioなし.Checked = True
                End If
            End If
            ' Focus goes to Group基準座標 as the dialog opens.
            Group基準座標.Select()
            Exit Sub
        End If
        If WorkSentakuSyile = 4 Then
            ' Kind 4 uses row 3.
            If KoFormSettei(3, 0) = 0 Then
                Me.Left = maincad.Left + 30
            Else
                Me.Left = KoFormSettei(3, 0)
            End If
            If KoFormSettei(3, 1) = 0 Then
                Me.Top = maincad.Top + 30
            Else
                Me.Top = KoFormSettei(3, 1)
            End If
            Me.Width = 363
            Me.Height = 255
            If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                KoFormSettei(3, 0) = 0
                Me.Left = maincad.Left + 30
                KoFormSettei(3, 1) = 0
                Me.Top = maincad.Top + 30
            End If
            Button設定.Left = 56
            Button設定.Top = 186
            Button終了.Left = 190
            Button終了.Top = 186
            Group基準点.Visible = True
            Group大きさ.Visible = True
            Group基準座標.Visible = True
            Button計算.Visible = True
            ' All nine reference radios start hidden. Only a vertical or horizontal line shows
            ' three of them again.
            Radio基準ＬＵ.Visible = False
            Radio基準ＬＭ.Visible = False
            Radio基準ＬＤ.Visible = False
            Radio基準ＣＵ.Visible = False
            Radio基準ＣＭ.Visible = False
            Radio基準ＣＤ.Visible = False
            Radio基準ＲＵ.Visible = False
            Radio基準ＲＭ.Visible = False
            Radio基準ＲＤ.Visible = False
            ' The diagonal-axis label and boxes and Button3, Button6 and Button7 are disabled in
            ' this kind.
            Label面材.Enabled = False
            Text斜め軸長.Enabled = False
            Text斜め軸増減.Enabled = False
            Button3.Enabled = False
            Button6.Enabled = False
            Button7.Enabled = False
            ' Only vertical and horizontal lines are handled. For a sloped line no reference
            ' button is shown and Kijunten is left unchanged. Vertical lines edit only the Y
            ' length, and horizontal lines only the X length.
            If WWxx1 = WWxx2 Then
                Radio基準ＣＵ.Visible = True
                Radio基準ＣＭ.Visible = True
                Radio基準ＣＤ.Visible = True
                TextＸ方向長.Enabled = False
                TextＹ方向長.Enabled = True
                TextＸ方向増減.Enabled = False
                ' Both step boxes are reset to the ml.җ() value, whichever one is enabled.
                TextＸ方向増減.Text = ml.җ()
                TextＹ方向増減.Enabled = True
                TextＹ方向増減.Text = ml.җ()
                Button1.Enabled = False
                Button4.Enabled = False
                Button2.Enabled = True
                Button5.Enabled = True
                ' For example, a Kijunten of 5 kept from a sloped wall becomes 1 here.
                If Kijunten <> 1 And Kijunten <> 2 Then Kijunten = 1
            ElseIf WWyy1 = WWyy2 Then
                Radio基準ＬＭ.Visible = True
                Radio基準ＣＭ.Visible = True
                Radio基準ＲＭ.Visible = True
                TextＸ方向長.Enabled = True
                TextＹ方向長.Enabled = False
                TextＸ方向増減.Enabled = True
                TextＸ方向増減.Text = ml.җ()
                TextＹ方向増減.Enabled = False
                TextＹ方向増減.Text = ml.җ()
                Button1.Enabled = True
                Button4.Enabled = True
                Button2.Enabled = False
                Button5.Enabled = False
                ' Likewise, a Kijunten of 1 becomes 3 for a horizontal line.
                If Kijunten <> 3 And Kijunten <> 4 Then Kijunten = 3
            End If
            ' Codes map to radios as in kind 0. For a sloped line every radio is hidden, so the
            ' kept code checks a hidden radio.
            If Kijunten = 8 Then Radio基準ＬＵ.Checked = True
            If Kijunten = 3 Then Radio基準ＬＭ.Checked = True
            If Kijunten = 7 Then Radio基準ＬＤ.Checked = True
            If Kijunten = 1 Then Radio基準ＣＵ.Checked = True
            If Kijunten = 0 Then Radio基準ＣＭ.Checked = True
            If Kijunten = 2 Then Radio基準ＣＤ.Checked = True
            If Kijunten = 5 Then Radio基準ＲＵ.Checked = True
            If Kijunten = 4 Then Radio基準ＲＭ.Checked = True
            If Kijunten = 6 Then Radio基準ＲＤ.Checked = True
            ' Both endpoints are kept in LastShownSelection in the order x1, x2, y1, y2.
            LastShownSelection(0) = WWxx1
            LastShownSelection(1) = WWxx2
            LastShownSelection(2) = WWyy1
            LastShownSelection(3) = WWyy2
            Exit Sub
        End If
        If WorkSentakuSyile = 6 Then
            ' Kind 6 uses row 4 in both of its layouts.
            If KoFormSettei(4, 0) = 0 Then
                Me.Left = maincad.Left + 30
            Else
                Me.Left = KoFormSettei(4, 0)
            End If
            If KoFormSettei(4, 1) = 0 Then
                Me.Top = maincad.Top + 30
            Else
                Me.Top = KoFormSettei(4, 1)
            End If
            Group基準点.Visible = True
            Group大きさ.Visible = True
            Group基準座標.Visible = True
            Button計算.Visible = True
            ' Group物置高 sits at (6, 97) in both layouts of this kind.
            Group物置高.Visible = True
            Group物置高.Left = 6
            Group物置高.Top = 97
            Label面材.Enabled = False
            Text斜め軸長.Enabled = False
            Text斜め軸増減.Enabled = False
            Button3.Enabled = False
            Button6.Enabled = False
            Button7.Enabled = False
            ' Outside WorkStyle 35 the corners go into LastShownSelection and 基準位置表示 is called before the layout. In
            ' WorkStyle 35 the form is widened to 416 and the rotation and tatami groups are
            ' added.
            If WorkStyle <> 35 Then
                ' With KaitenChk set, the stored corners are cleared to 0 instead of copied.
                If KaitenChk = True Then
                    LastShownSelection(0) = 0
                    LastShownSelection(1) = 0
                    LastShownSelection(2) = 0
                    LastShownSelection(3) = 0
                Else
                    LastShownSelection(0) = WWxx1
                    LastShownSelection(1) = WWxx2
                    LastShownSelection(2) = WWyy1
                    LastShownSelection(3) = WWyy2
                End If
                ' 基準位置表示 is called only after LastShownSelection is filled, and before the form is
                ' sized and placed.
                Call 基準位置表示()

                ' Outside WorkStyle 35 the combo shows Situmei. The WorkStyle 35 layout clears it
                ' instead.
                Combo部屋名.Text = Situmei
                Me.Width = 363
                Me.Height = 311
                If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                    KoFormSettei(4, 0) = 0
                    Me.Left = maincad.Left + 30
                    KoFormSettei(4, 1) = 0
                    Me.Top = maincad.Top + 30
                End If
                Button設定.Left = 56
                Button設定.Top = 242
                Button終了.Left = 190
                Button終了.Top = 242
                ' Group小屋太陽 sits at y 184 here. In WorkStyle 35 it moves down to 233 to make room
                ' for Group回転.
                Group小屋太陽.Visible = True
                Group小屋太陽.Left = 6
                Group小屋太陽.Top = 184
                ' The group stays enabled only when KeisanHoho is 11 and 建物重量選択Chk is True.
                ' Otherwise option 1 is forced and the shared TaiyoPanel is reset to 0 as the
                ' dialog opens, before anything is confirmed.
                If KeisanHoho = 11 And 建物重量選択Chk = True Then '20140409
                Else
                    Group小屋太陽.Enabled = False
                    Radio小屋太陽１.Checked = True
                    TaiyoPanel = 0
                End If
            Else
                ' WorkStyle 35 widens the form to 416 by 351 for the rotation and tatami groups.
                Me.Width = 416
                Me.Height = 351
                If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                    KoFormSettei(4, 0) = 0
                    Me.Left = maincad.Left + 30
                    KoFormSettei(4, 1) = 0
                    Me.Top = maincad.Top + 30
                End If
                Button設定.Left = 56
                Button設定.Top = 282
                Button終了.Left = 190
                Button終了.Top = 282
                Group回転.Visible = True
                Group回転.Left = 6
                Group回転.Top = 184
                Group小屋太陽.Visible = True
                Group小屋太陽.Left = 6
                Group小屋太陽.Top = 233
                ' The same KeisanHoho and 建物重量選択Chk rule applies as outside WorkStyle 35.
                If KeisanHoho = 11 And 建物重量選択Chk = True Then '20140409
                Else
                    Group小屋太陽.Enabled = False
                    Radio小屋太陽１.Checked = True
                    TaiyoPanel = 0
                End If
                Group帖数.Visible = True
                Group帖数.Left = 354
                Group帖数.Top = 6
                Text回転角度.Text = HooiKaiten
                Me.Text = ml.kkf()
                Button設定.Text = ml.kkb()
                Group基準座標.Text = ml.kkc()
                Combo部屋名.Text = ""
                WWxx1 = 0
                WWxx2 = 0
                WWyy1 = 0
                WWyy2 = 0
                TextＸ座標オフセット.Visible = False
                TextＹ座標オフセット.Visible = False
                ' Lengths come from SutiNyurokuData(10) and (11) here, with no fallback for 0.
                TextＸ方向長.Text = Format(SutiNyurokuData(10), ml.җ())
                TextＹ方向長.Text = Format(SutiNyurokuData(11), ml.җ())
                TextＸ方向増減.Text = Format(SutiNyurokuData(21), ml.җ())
                TextＹ方向増減.Text = Format(SutiNyurokuData(22), ml.җ())
                If TatamiMai = 0 Then Radio帖数直.Checked = True
                If TatamiMai = 1 Then Radio帖数05.Checked = True
                If TatamiMai = 2 Then Radio帖数1v.Checked = True
                If TatamiMai = 3 Then Radio帖数1h.Checked = True
                If TatamiMai = 4 Then Radio帖数2.Checked = True
                If TatamiMai = 5 Then Radio帖数3v.Checked = True
                If TatamiMai = 6 Then Radio帖数3h.Checked = True
                If TatamiMai = 7 Then Radio帖数45.Checked = True
                If TatamiMai = 8 Then Radio帖数6v.Checked = True
                If TatamiMai = 9 Then Radio帖数6h.Checked = True
                If TatamiMai = 10 Then Radio帖数8.Checked = True
                If TatamiMai = 11 Then Radio帖数10v.Checked = True
                If TatamiMai = 12 Then Radio帖数10h.Checked = True
                If TatamiMai = 13 Then Radio帖数125.Checked = True
                If Kijunten = 8 Then Radio基準ＬＵ.Checked = True
                If Kijunten = 3 Then Radio基準ＬＭ.Checked = True
                If Kijunten = 7 Then Radio基準ＬＤ.Checked = True
                If Kijunten = 1 Then Radio基準ＣＵ.Checked = True
                If Kijunten = 0 Then Radio基準ＣＭ.Checked = True
                If Kijunten = 2 Then Radio基準ＣＤ.Checked = True
                If Kijunten = 5 Then Radio基準ＲＵ.Checked = True
                If Kijunten = 4 Then Radio基準ＲＭ.Checked = True
                If Kijunten = 6 Then Radio基準ＲＤ.Checked = True
            End If
            ' This block runs for both layouts. Outside WorkStyle 35 it is where the reference
            ' radio is set from Kijunten, and in WorkStyle 35 it checks the same radio again.
            If Kijunten = 8 Then Radio基準ＬＵ.Checked = True
            If Kijunten = 3 Then Radio基準ＬＭ.Checked = True
            If Kijunten = 7 Then Radio基準ＬＤ.Checked = True
            If Kijunten = 1 Then Radio基準ＣＵ.Checked = True
            If Kijunten = 0 Then Radio基準ＣＭ.Checked = True
            If Kijunten = 2 Then Radio基準ＣＤ.Checked = True
            If Kijunten = 5 Then Radio基準ＲＵ.Checked = True
            If Kijunten = 4 Then Radio基準ＲＭ.Checked = True
            If Kijunten = 6 Then Radio基準ＲＤ.Checked = True
            ' KoyaTakasa 0 shows the kkg() text; otherwise the value is multiplied by 1000, so 1.4
            ' shows as 1400. The maximum label uses the same scale, taken for the current Kaisu.
            If KoyaTakasa = 0 Then
                Text物置高.Text = ml.kkg()
            Else
                Text物置高.Text = Format(KoyaTakasa * 1000, ml.җ())
            End If
            ' MaxKoyaTakasa is indexed by Kaisu, so the current floor count picks which limit is
            ' shown.
            Label物置最大高.Text = Format(MaxKoyaTakasa(Kaisu) * 1000, ml.җ())
            ' Option 2 is re-enabled here, but when the group was disabled above, TaiyoPanel is
            ' already 0, so option 1 stays selected.
            Radio小屋太陽２.Enabled = True
            If TaiyoPanel = 1 Then
                Radio小屋太陽２.Checked = True
            Else
                Radio小屋太陽１.Checked = True
            End If
            Exit Sub
        End If
        If WorkSentakuSyile = 8 Then
            ' Kind 8 uses row 9, the row the closing handler saves for this kind.
            If KoFormSettei(9, 0) = 0 Then
                Me.Left = maincad.Left + 30
            Else
                Me.Left = KoFormSettei(9, 0)
            End If
            If KoFormSettei(9, 1) = 0 Then
                Me.Top = maincad.Top + 30
            Else
                Me.Top = KoFormSettei(9, 1)
            End If
            ' A tall 290 by 405 form, with the zone group on the left and the buttons along the
            ' bottom at y 335.
            Me.Width = 290
            Me.Height = 405
            If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                KoFormSettei(9, 0) = 0
                Me.Left = maincad.Left + 30
                KoFormSettei(9, 1) = 0
                Me.Top = maincad.Top + 30
            End If
            ' Button終了 follows Button設定 with a 3-pixel gap.
            Button設定.Left = 6
            Button設定.Top = 335
            Button終了.Left = Button設定.Left + Button設定.Width + 3
            Button終了.Top = 335
            ' Button呼出 and Button呼出2 stack at x 210, 20 pixels apart.
            Button呼出.Left = 210
            Button呼出.Top = 331
            Button呼出.Visible = True
            Button呼出2.Left = 210
            Button呼出2.Top = 351
            Button呼出2.Visible = True
            Button床剛性表示.Width = 20
            ' The side button spans both call buttons: bottom of Button呼出2 minus top of Button呼出.
            ' For example, 351 + 20 - 331 = 40.
            Button床剛性表示.Height = Button呼出2.Top + Button呼出2.Height - Button呼出.Top
            Button床剛性表示.Top = 331
            ' The button is placed 1 pixel left of Button呼出. With a width of 20 it lands at 210 -
            ' 20 - 1 = 189.
            Button床剛性表示.Left = Button呼出.Left - Button床剛性表示.Width - 1

            Group床区画.Visible = True
            Group床区画.Left = 6
            Group床区画.Top = 6
            ' Group床倍率合成, Group壁線方向距離 and Group火打床倍率 start at x 283. At a form width of 290, only
            ' their first few pixels fall inside the form.
            Group床倍率合成.Left = 283
            Group床倍率合成.Top = 6
            ' Button合成 starts 10 pixels inside Group床倍率合成, at 293. The next three buttons follow
            ' it with 3-pixel gaps on the y 335 row.
            Button合成.Left = Group床倍率合成.Left + 10
            Button合成.Top = 335
            Button転写.Left = Button合成.Left + Button合成.Width + 3
            Button転写.Top = 335
            Button初期.Left = Button転写.Left + Button転写.Width + 3
            Button初期.Top = 335
            Buttonエリア入替.Left = Button初期.Left + Button初期.Width + 3
            Buttonエリア入替.Top = 335
            Group壁線方向距離.Left = 283
            Group壁線方向距離.Top = 6
            Group火打床倍率.Left = 283
            ' Group火打床倍率 stacks 6 pixels below Group壁線方向距離.
            Group火打床倍率.Top = Group壁線方向距離.Top + Group壁線方向距離.Height + 6
            Button計算.Visible = True
            ' Button計算 is right-aligned 10 pixels inside the right edge of Group床区画.
            Button計算.Left = Group床区画.Left + Group床区画.Width - Button計算.Width - 10
            ' Both distance labels start blank. Only column 6 values 1 and 2 fill them further
            ' down.
            Label区画線間距離.Text = ""
            Label最短距離.Text = ""
            ' For floor zones, LastShownSelection(0) holds the row index rather than a coordinate.
            LastShownSelection(0) = WWorkLine
            ' Column 5 holds the zone name.
            Text区画名称.Text = CadData(WWorkLine, 5)
            ' Column 11 may hold two distances split by the khh() separator. The part before it
            ' goes to Text最短距離２ and the part after to Text最短距離１. A single value goes to Text最短距離２
            ' only, and zero shows as blank.
            If InStr(CadData(WWorkLine, 11), ml.khh()) > 0 Then
                ' For example, with 1820 before the separator and 910 after it, Text最短距離２ shows
                ' 1820 and Text最短距離１ shows 910. Mid starts one character after the separator's
                ' position, which assumes khh() is one character long.
                Text最短距離２.Text = Format(Strings.Left(CadData(WWorkLine, 11), InStr(CadData(WWorkLine, 11), ml.khh()) - 1), ml.җ())
                Text最短距離１.Text = Format(Mid(CadData(WWorkLine, 11), InStr(CadData(WWorkLine, 11), ml.khh()) + 1), ml.җ())
                If Val(Text最短距離２.Text) = 0 Then Text最短距離２.Text = ""
                If Val(Text最短距離１.Text) = 0 Then Text最短距離１.Text = ""
            ElseIf Val(CadData(WWorkLine, 11)) > 0 Then
                Text最短距離２.Text = Format(CadData(WWorkLine, 11), ml.җ())
                Text最短距離１.Text = ""
            Else
                Text最短距離２.Text = ""
                Text最短距離１.Text = ""
            End If
            ' Both variables start as the same copy of column 12. WZAI1 stays whole for the tests,
            ' and WZAI2 is consumed field by field.
            WZAI1 = CadData(WWorkLine, 12)
            WZAI2 = CadData(WWorkLine, 12)
            ' Columns 12 and 13 hold either nothing, the kfb() marker, a single correction
            ' distance, or twelve fields joined by khh(). The fields are the correction distance,
            ' then type, ratio, distance and amount for the first zone, the same four for the
            ' second, and type, ratio and distance for the combined zone. Each step cuts off the
            ' field just read, and the last field has no trailing separator.
            If WZAI1 = ml.kfb() Or WZAI1 = "" Then
                Textゾーン１補正距離.Text = ""
            ElseIf InStr(WZAI1, ml.khh()) > 0 Then
                ' If a field is missing, InStr returns 0, Left is asked for -1 characters and
                ' raises an error. Under On Error Resume Next that assignment is skipped.
                Textゾーン１補正距離.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.җ())
                ' Each Mid drops the field just read together with its separator, so the next Left
                ' reads the following field.
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                ' Type fields are kept as trimmed text. The numeric fields go through Val, so
                ' non-numeric text there becomes 0 and is then shown blank.
                Text合成ゾーン１種類.Text = Trim(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1))
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                ' Ratios and amounts use the ml.kfa() format, and distances use ml.җ().
                Text合成ゾーン１床倍.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.kfa())
                ' Zero ratios, distances and amounts are shown blank rather than as 0.
                If Val(Text合成ゾーン１床倍.Text) = 0 Then Text合成ゾーン１床倍.Text = ""
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン１距離.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.җ())
                If Val(Text合成ゾーン１距離.Text) = 0 Then Text合成ゾーン１距離.Text = ""
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン１床量.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.kfa())
                If Val(Text合成ゾーン１床量.Text) = 0 Then Text合成ゾーン１床量.Text = ""
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン３種類.Text = Trim(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1))
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン３床倍.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.kfa())
                If Val(Text合成ゾーン３床倍.Text) = 0 Then Text合成ゾーン３床倍.Text = ""
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン３距離.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.җ())
                If Val(Text合成ゾーン３距離.Text) = 0 Then Text合成ゾーン３距離.Text = ""
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン３床量.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.kfa())
                If Val(Text合成ゾーン３床量.Text) = 0 Then Text合成ゾーン３床量.Text = ""
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン１３種類.Text = Trim(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1))
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン１３床倍.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.kfa())
                If Val(Text合成ゾーン１３床倍.Text) = 0 Then Text合成ゾーン１３床倍.Text = ""
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                ' The twelfth field is whatever remains after the last separator, so Val reads it
                ' whole.
                Text合成ゾーン１３距離.Text = Format(Val(WZAI2), ml.җ())
                If Val(Text合成ゾーン１３距離.Text) = 0 Then Text合成ゾーン１３距離.Text = ""
            Else
                ' A value with no separator holds only the correction distance, and the composite
                ' boxes keep what they had.
                Textゾーン１補正距離.Text = Format(Val(WZAI1), ml.җ())
            End If
            ' Column 13 repeats the column 12 layout for the second zone and fills the zone 2,
            ' zone 4 and combined 2-4 boxes.
            WZAI1 = CadData(WWorkLine, 13)
            WZAI2 = CadData(WWorkLine, 13)
            If WZAI1 = ml.kfb() Or WZAI1 = "" Then
                Textゾーン２補正距離.Text = ""
            ElseIf InStr(WZAI1, ml.khh()) > 0 Then
                Textゾーン２補正距離.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.җ())
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン２種類.Text = Trim(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1))
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン２床倍.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.kfa())
                If Val(Text合成ゾーン２床倍.Text) = 0 Then Text合成ゾーン２床倍.Text = ""
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン２距離.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.җ())
                If Val(Text合成ゾーン２距離.Text) = 0 Then Text合成ゾーン２距離.Text = ""
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン２床量.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.kfa())
                If Val(Text合成ゾーン２床量.Text) = 0 Then Text合成ゾーン２床量.Text = ""
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン４種類.Text = Trim(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1))
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン４床倍.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.kfa())
                If Val(Text合成ゾーン４床倍.Text) = 0 Then Text合成ゾーン４床倍.Text = ""
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン４距離.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.җ())
                If Val(Text合成ゾーン４距離.Text) = 0 Then Text合成ゾーン４距離.Text = ""
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン４床量.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.kfa())
                If Val(Text合成ゾーン４床量.Text) = 0 Then Text合成ゾーン４床量.Text = ""
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン２４種類.Text = Trim(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1))
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン２４床倍.Text = Format(Val(Strings.Left(WZAI2, InStr(WZAI2, ml.khh()) - 1)), ml.kfa())
                If Val(Text合成ゾーン２４床倍.Text) = 0 Then Text合成ゾーン２４床倍.Text = ""
                WZAI2 = Mid(WZAI2, InStr(WZAI2, ml.khh()) + 1)
                Text合成ゾーン２４距離.Text = Format(Val(WZAI2), ml.җ())
                If Val(Text合成ゾーン２４距離.Text) = 0 Then Text合成ゾーン２４距離.Text = ""
            Else
                Textゾーン２補正距離.Text = Format(Val(WZAI1), ml.җ())
            End If

            ' Column 14 is ratio then type, split at the first separator.
            If InStr(CadData(WWorkLine, 14), ml.khh()) > 0 Then
                ' Both parts are copied as text, without Val or Format.
                Textゾーン１補正床倍.Text = Strings.Left(CadData(WWorkLine, 14), InStr(CadData(WWorkLine, 14), ml.khh()) - 1)
                Textゾーン１補正種類.Text = Mid(CadData(WWorkLine, 14), InStr(CadData(WWorkLine, 14), ml.khh()) + 1)
            Else
                Textゾーン１補正床倍.Text = ""
                Textゾーン１補正種類.Text = ""
            End If
            ' Column 15 is ratio, type and an optional flag. Zone 2 is enabled when the flag
            ' equals Γ(), when no flag is stored, or when the column has no separator at all. Any
            ' other flag disables zone 2 and clears its inputs.
            If InStr(CadData(WWorkLine, 15), ml.khh()) > 0 Then
                Textゾーン２補正床倍.Text = Strings.Left(CadData(WWorkLine, 15), InStr(CadData(WWorkLine, 15), ml.khh()) - 1)
                ' WZAI1 is reused to hold the part of column 15 that follows the ratio.
                WZAI1 = Mid(CadData(WWorkLine, 15), InStr(CadData(WWorkLine, 15), ml.khh()) + 1)
                If InStr(WZAI1, ml.khh()) > 0 Then
                    Textゾーン２補正種類.Text = Strings.Left(WZAI1, InStr(WZAI1, ml.khh()) - 1)
                    WZAI1 = Mid(WZAI1, InStr(WZAI1, ml.khh()) + 1)
                    If WZAI1 = ml.Γ() Then
                        Checkゾーン２.Checked = True
                        Textゾーン２補正距離.Enabled = True
                        Textゾーン２補正床倍.Enabled = True
                        Textゾーン２補正種類.Enabled = True
                        Label67.Enabled = True
                        Label71.Enabled = True
                        Label72.Enabled = True
                    Else
                        Checkゾーン２.Checked = False
                        ' This also clears the correction distance read from column 13 above.
                        ' Column 13 must therefore be parsed before column 15 for a disabled zone
                        ' to end blank.
                        Textゾーン２補正距離.Text = ""
                        Textゾーン２補正床倍.Text = ""
                        Textゾーン２補正種類.Text = ""
                        Textゾーン２補正距離.Enabled = False
                        Textゾーン２補正床倍.Enabled = False
                        Textゾーン２補正種類.Enabled = False
                        Label67.Enabled = False
                        Label71.Enabled = False
                        Label72.Enabled = False
                    End If
                Else
                    ' With no second separator, the whole remainder is the type, and zone 2 stays
                    ' enabled.
                    Textゾーン２補正種類.Text = WZAI1
                    Checkゾーン２.Checked = True
                    Textゾーン２補正距離.Enabled = True
                    Textゾーン２補正床倍.Enabled = True
                    Textゾーン２補正種類.Enabled = True
                    Label67.Enabled = True
                    Label71.Enabled = True
                    Label72.Enabled = True
                End If
            Else
                ' A column 15 with no separator at all blanks both boxes. Zone 2 stays enabled and
                ' keeps the distance read from column 13.
                Textゾーン２補正床倍.Text = ""
                Textゾーン２補正種類.Text = ""
                Checkゾーン２.Checked = True
                Textゾーン２補正距離.Enabled = True
                Textゾーン２補正床倍.Enabled = True
                Textゾーン２補正種類.Enabled = True
                Label67.Enabled = True
                Label71.Enabled = True
                Label72.Enabled = True
            End If
            ' Column 10 is the zone area, shown in the ml.kfa() format.
            Text区画面積.Text = Format(Val(CadData(WWorkLine, 10)), ml.kfa())

            ' FindKukakuSenBounds is called ahead of the direction block, which reads KukakuSenX
            ' and KukakuSenY.
            Call FindKukakuSenBounds()

            ' Column 6 gives the section direction. Values 1 and 2 swap the roles of KukakuSenX and KukakuSenY
            ' and use different label texts.
            If CadData(WWorkLine, 6) = 1 Then
                Label60.Text = ml.kkh()
                Label61.Text = ml.kki()
                Label62.Text = ml.kkj()
                Label63.Text = ml.kkk()
                Label68.Text = ml.kkl()
                Label67.Text = ml.kkm()
                Label69.Text = ml.kkn()
                Label71.Text = ml.kko()
                Label70.Text = ml.kkp()
                Label72.Text = ml.kkq()
                ' This is the distance between the two section lines. For example, KukakuSenY
                ' values of 910 and 4550 give 3640.
                Label区画線間距離.Text = Math.Abs(KukakuSenY(0) - KukakuSenY(1))
                ' Each side's span is a single segment when its extra pair of values is equal, and
                ' otherwise the sum of two segments. The larger of KukakuSpanX(0) and KukakuSpanX(1) is shown. For
                ' example, 3640 against 2730 + 1820 = 4550 shows 4550, and the same figure seeds
                ' Text壁線方向距離変更.
                If KukakuSenX(4) = KukakuSenX(5) Then
                    KukakuSpanX(0) = Math.Abs(KukakuSenX(0) - KukakuSenX(1))
                Else
                    KukakuSpanX(0) = Math.Abs(KukakuSenX(0) - KukakuSenX(1)) + Math.Abs(KukakuSenX(4) - KukakuSenX(5))
                End If
                If KukakuSenX(6) = KukakuSenX(7) Then
                    KukakuSpanX(1) = Math.Abs(KukakuSenX(2) - KukakuSenX(3))
                Else
                    KukakuSpanX(1) = Math.Abs(KukakuSenX(2) - KukakuSenX(3)) + Math.Abs(KukakuSenX(6) - KukakuSenX(7))
                End If
                If KukakuSpanX(0) < KukakuSpanX(1) Then
                    ' When the two spans are equal, KukakuSpanX(0) is the one shown.
                    Label最短距離.Text = KukakuSpanX(1)
                Else
                    Label最短距離.Text = KukakuSpanX(0)
                End If
                Radio壁線方向基点1.Text = ml.kjd()
                Radio壁線方向基点2.Text = ml.kje()
                ' The editable distance starts from the displayed span.
                Text壁線方向距離変更.Text = Label最短距離.Text
            ElseIf CadData(WWorkLine, 6) = 2 Then
                Label60.Text = ml.kkr()
                Label61.Text = ml.kks()
                Label62.Text = ml.kkt()
                Label63.Text = ml.kku()
                Label68.Text = ml.kkv()
                Label67.Text = ml.kkw()
                Label69.Text = ml.kkx()
                Label71.Text = ml.kky()
                Label70.Text = ml.kkz()
                Label72.Text = ml.kla()
                ' Direction 2 measures the distance between the X section lines.
                Label区画線間距離.Text = Math.Abs(KukakuSenX(0) - KukakuSenX(1))
                ' The same rule applies for direction 2, using KukakuSenY and KukakuSpanY.
                If KukakuSenY(4) = KukakuSenY(5) Then
                    KukakuSpanY(0) = Math.Abs(KukakuSenY(0) - KukakuSenY(1))
                Else
                    KukakuSpanY(0) = Math.Abs(KukakuSenY(0) - KukakuSenY(1)) + Math.Abs(KukakuSenY(4) - KukakuSenY(5))
                End If
                If KukakuSenY(6) = KukakuSenY(7) Then
                    KukakuSpanY(1) = Math.Abs(KukakuSenY(2) - KukakuSenY(3))
                Else
                    KukakuSpanY(1) = Math.Abs(KukakuSenY(2) - KukakuSenY(3)) + Math.Abs(KukakuSenY(6) - KukakuSenY(7))
                End If
                If KukakuSpanY(0) < KukakuSpanY(1) Then
                    Label最短距離.Text = KukakuSpanY(1)
                Else
                    Label最短距離.Text = KukakuSpanY(0)
                End If
                Radio壁線方向基点1.Text = ml.kjf()
                Radio壁線方向基点2.Text = ml.kjg()
                Text壁線方向距離変更.Text = Label最短距離.Text
            End If
            ' Column 12 is read again to choose between CheckGoseiZone3 and FillGoseiZoneFields by the same empty-or-kfb()
            ' test used above.
            WZAI1 = CadData(WWorkLine, 12)
            If WZAI1 = ml.kfb() Or WZAI1 = "" Then
                Call CheckGoseiZone3()
            Else
                Call FillGoseiZoneFields()
            End If
            ' Base point 1 is checked on every opening, whatever was chosen before.
            Radio壁線方向基点1.Checked = True
            ' The chosen base point is highlighted in light cyan, RGB 192, 255, 255.
            Radio壁線方向基点1.BackColor = Color.FromArgb(192, 255, 255)
            ' Focus goes to Group床区画.
            Group床区画.Select()
            Exit Sub
        End If
        If WorkSentakuSyile = 9 Then
            ' Kind 9 uses row 7 in both of its layouts.
            If KoFormSettei(7, 0) = 0 Then
                Me.Left = maincad.Left + 30
            Else
                Me.Left = KoFormSettei(7, 0)
            End If
            If KoFormSettei(7, 1) = 0 Then
                Me.Top = maincad.Top + 30
            Else
                Me.Top = KoFormSettei(7, 1)
            End If
            ' WorkStyle 112 gives a compact 281 by 270 form without the reference-point, size and
            ' coordinate groups.
            If WorkStyle = 112 Then
                Me.Width = 281
                Me.Height = 270
                If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                    KoFormSettei(7, 0) = 0
                    Me.Left = maincad.Left + 30
                    KoFormSettei(7, 1) = 0
                    Me.Top = maincad.Top + 30
                End If
                ' The two buttons stack at x 20, and ListBox8 follows 10 pixels below Button終了.
                Button設定.Left = 20
                Button設定.Top = 114
                Button終了.Left = 20
                Button終了.Top = 145
                ListBox8.Visible = True
                ListBox8.Left = 20
                ListBox8.Top = Button終了.Top + Button終了.Height + 10
                ' The material-kind group is on the left, and the wall-kind and multiplier groups
                ' are stacked at x 136.
                Group面材種類.Visible = True
                Group壁種類.Visible = True
                Group性能壁倍率.Visible = True
                Group面材種類.Left = 6
                Group面材種類.Top = 6
                Group壁種類.Left = 136
                Group壁種類.Top = 6
                Group性能壁倍率.Left = 136
                Group性能壁倍率.Top = 131
                ' Column 10 minus 1 gives the quasi-wall: 0 to 5 select 準壁1 to 準壁6, and 53 (stored
                ' 54) selects 準壁7. Column 9 minus 1, from 0 to 4, selects the performance-wall
                ' kind.
                If CadData(WWorkLine, 10) - 1 = 0 Then RadioButton準壁1.Checked = True
                If CadData(WWorkLine, 10) - 1 = 1 Then RadioButton準壁2.Checked = True
                If CadData(WWorkLine, 10) - 1 = 2 Then RadioButton準壁3.Checked = True
                If CadData(WWorkLine, 10) - 1 = 3 Then RadioButton準壁4.Checked = True
                If CadData(WWorkLine, 10) - 1 = 4 Then RadioButton準壁5.Checked = True
                If CadData(WWorkLine, 10) - 1 = 5 Then RadioButton準壁6.Checked = True
                If CadData(WWorkLine, 10) - 1 = 53 Then RadioButton準壁7.Checked = True
                If CadData(WWorkLine, 9) - 1 = 0 Then Radio性能壁準耐.Checked = True
                If CadData(WWorkLine, 9) - 1 = 1 Then Radio性能壁掃出.Checked = True
                If CadData(WWorkLine, 9) - 1 = 2 Then Radio性能壁腰大.Checked = True
                If CadData(WWorkLine, 9) - 1 = 3 Then Radio性能壁腰中.Checked = True
                If CadData(WWorkLine, 9) - 1 = 4 Then Radio性能壁小窓.Checked = True
                ' In this compact layout the multiplier uses the khl() format; the full layout
                ' uses kfa().
                Label性能壁倍率.Text = Format(CadData(WWorkLine, 5), ml.khl())
            Else
                ' Full layout, 502 by 310, with the numeric-input groups on the left and the
                ' wall-kind and multiplier groups at x 356.
                Me.Width = 502
                Me.Height = 310
                If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                    KoFormSettei(7, 0) = 0
                    Me.Left = maincad.Left + 30
                    KoFormSettei(7, 1) = 0
                    Me.Top = maincad.Top + 30
                End If
                Button設定.Left = 98
                Button設定.Top = 184
                Button終了.Left = 269
                Button終了.Top = 184
                ListBox8.Visible = True
                ListBox8.Left = 98
                ListBox8.Top = Button設定.Top + Button設定.Height + 8
                Group基準点.Visible = True
                Group大きさ.Visible = True
                Group基準座標.Visible = True
                Group壁種類.Visible = True
                Group性能壁倍率.Visible = True
                Group面材種類.Visible = True
                Button計算.Visible = True
                Group面材種類.Left = 6
                Group面材種類.Top = 97
                Group壁種類.Top = 6
                Group壁種類.Left = 356
                Group性能壁倍率.Top = 135
                Group性能壁倍率.Left = 356
                Text斜め軸長.Visible = True
                Button2.Visible = True
                ' Outside WorkStyle 35, the reference radios and Kijunten follow the selected line
                ' by the same rules as the wall layout.
                If WorkStyle <> 35 Then
                    Radio基準ＬＵ.Visible = False
                    Radio基準ＬＭ.Visible = False
                    Radio基準ＬＤ.Visible = False
                    Radio基準ＣＵ.Visible = False
                    Radio基準ＣＭ.Visible = False
                    Radio基準ＣＤ.Visible = False
                    Radio基準ＲＵ.Visible = False
                    Radio基準ＲＭ.Visible = False
                    Radio基準ＲＤ.Visible = False
                    If WWxx1 = WWxx2 Then
                        Radio基準ＣＵ.Visible = True
                        Radio基準ＣＭ.Visible = True
                        Radio基準ＣＤ.Visible = True
                        If Kijunten <> 1 And Kijunten <> 2 Then
                            Kijunten = 1
                        End If
                    ElseIf WWyy1 = WWyy2 Then
                        Radio基準ＣＭ.Visible = True
                        Radio基準ＬＭ.Visible = True
                        Radio基準ＲＭ.Visible = True
                        If Kijunten <> 3 And Kijunten <> 4 Then
                            Kijunten = 3
                        End If
                    ElseIf WWyy1 < WWyy2 Then
                        If WWxx1 < WWxx2 Then
                            Radio基準ＬＤ.Visible = True
                            Radio基準ＣＭ.Visible = True
                            Radio基準ＲＵ.Visible = True
                            If Kijunten <> 5 And Kijunten <> 7 Then
                                Kijunten = 5
                            End If
                        Else
                            Radio基準ＬＵ.Visible = True
                            Radio基準ＣＭ.Visible = True
                            Radio基準ＲＤ.Visible = True
                            If Kijunten <> 6 And Kijunten <> 8 Then
                                Kijunten = 6
                            End If
                        End If
                    ElseIf WWyy1 > WWyy2 Then
                        If WWxx1 < WWxx2 Then
                            Radio基準ＬＵ.Visible = True
                            Radio基準ＣＭ.Visible = True
                            Radio基準ＲＤ.Visible = True
                            If Kijunten <> 6 And Kijunten <> 8 Then
                                Kijunten = 6
                            End If
                        Else
                            Radio基準ＬＤ.Visible = True
                            Radio基準ＣＭ.Visible = True
                            Radio基準ＲＵ.Visible = True
                            If Kijunten <> 5 And Kijunten <> 7 Then
                                Kijunten = 5
                            End If
                        End If
                    End If
                    If Kijunten = 8 Then Radio基準ＬＵ.Checked = True
                    If Kijunten = 3 Then Radio基準ＬＭ.Checked = True
                    If Kijunten = 7 Then Radio基準ＬＤ.Checked = True
                    If Kijunten = 1 Then Radio基準ＣＵ.Checked = True
                    If Kijunten = 0 Then Radio基準ＣＭ.Checked = True
                    If Kijunten = 2 Then Radio基準ＣＤ.Checked = True
                    If Kijunten = 5 Then Radio基準ＲＵ.Checked = True
                    If Kijunten = 4 Then Radio基準ＲＭ.Checked = True
                    If Kijunten = 6 Then Radio基準ＲＤ.Checked = True
                    ' Radio性能壁準耐 is disabled when column 10 is below 3 or equal to 6, which covers
                    ' 準壁1, 準壁2 and 準壁6.
                    If CadData(WWorkLine, 10) < 3 Or CadData(WWorkLine, 10) = 6 Then Radio性能壁準耐.Enabled = False
                    ' This layout sets the quasi-wall radios from column 10 but, unlike the
                    ' WorkStyle 112 layout, not the performance-wall radios from column 9.
                    If CadData(WWorkLine, 10) - 1 = 0 Then RadioButton準壁1.Checked = True
                    If CadData(WWorkLine, 10) - 1 = 1 Then RadioButton準壁2.Checked = True
                    If CadData(WWorkLine, 10) - 1 = 2 Then RadioButton準壁3.Checked = True
                    If CadData(WWorkLine, 10) - 1 = 3 Then RadioButton準壁4.Checked = True
                    If CadData(WWorkLine, 10) - 1 = 4 Then RadioButton準壁5.Checked = True
                    If CadData(WWorkLine, 10) - 1 = 5 Then RadioButton準壁6.Checked = True
                    If CadData(WWorkLine, 10) - 1 = 53 Then RadioButton準壁7.Checked = True
                    Label性能壁倍率.Text = Format(CadData(WWorkLine, 5), ml.kfa())
                Else
                    ' WorkStyle 35 makes the form taller, puts the buttons at y 231 below Group回転
                    ' at 184, and places ListBox8 8 pixels below them.
                    Me.Height = 355
                    Button設定.Top = 231
                    Button終了.Top = 231
                    ListBox8.Visible = True
                    ListBox8.Top = Button設定.Top + Button設定.Height + 8
                    Group回転.Visible = True
                    Group回転.Left = 6
                    Group回転.Top = 184
                    Me.Text = ml.tpy()
                    Panel1.Visible = True
                    Button設定.Text = ml.kkb()
                    Group基準座標.Text = ml.kkc()
                    ' With no selected element, the shared line ends are zeroed.
                    WWxx1 = 0
                    WWxx2 = 0
                    WWyy1 = 0
                    WWyy2 = 0
                    ' New quasi-walls start as 準壁3 with Radio性能壁準耐.
                    RadioButton準壁3.Checked = True
                    Radio性能壁準耐.Checked = True
                    TextＸ座標オフセット.Visible = False
                    TextＹ座標オフセット.Visible = False
                    If SutiNyurokuData(0) = 0 Then RadioButtonＸ方向.Checked = True
                    If SutiNyurokuData(0) = 1 Then RadioButtonＹ方向.Checked = True
                    ' This is the same two-grid fallback as the wall numeric layout. With a GRID
                    ' of 910, a stored 0 shows 1820.
                    If SutiNyurokuData(3) = 0 Then
                        TextＸ方向長.Text = Format(GRID * 2, ml.җ())
                    Else
                        TextＸ方向長.Text = Format(SutiNyurokuData(3), ml.җ())
                    End If
                    If SutiNyurokuData(4) = 0 Then
                        TextＹ方向長.Text = Format(GRID * 2, ml.җ())
                    Else
                        TextＹ方向長.Text = Format(SutiNyurokuData(4), ml.җ())
                    End If
                    TextＸ方向増減.Text = Format(SutiNyurokuData(21), ml.җ())
                    TextＹ方向増減.Text = Format(SutiNyurokuData(22), ml.җ())
                    ' The centre-middle point is not offered here either.
                    Radio基準ＣＭ.Enabled = False
                    Radio基準ＣＭ.BackColor = Color.Gray
                    Text回転角度.Text = HooiKaiten
                    If RadioButtonＸ方向.Checked = True Then
                        If 設定軸名記憶 = 3 Or 設定軸名記憶 = 4 Then
                            If 設定軸名記憶 = 3 Then Radio基準ＬＭ.Checked = True
                            If 設定軸名記憶 = 4 Then Radio基準ＲＭ.Checked = True
                        End If
                    ElseIf RadioButtonＹ方向.Checked = True Then
                        If 設定軸名記憶 = 1 Or 設定軸名記憶 = 2 Then
                            If 設定軸名記憶 = 1 Then Radio基準ＣＵ.Checked = True
                            If 設定軸名記憶 = 2 Then Radio基準ＣＤ.Checked = True
                        End If
                    End If
                    ' MenZaiSeinoHyoji runs last, after the quasi-wall and direction radios are
                    ' set.
                    MenZaiSeinoHyoji()
                End If
            End If
            Exit Sub
        End If
        If WorkSentakuSyile = 11 Then
            ' Kind 11 uses row 8.
            If KoFormSettei(8, 0) = 0 Then
                Me.Left = maincad.Left + 30
            Else
                Me.Left = KoFormSettei(8, 0)
            End If
            If KoFormSettei(8, 1) = 0 Then
                Me.Top = maincad.Top + 30
            Else
                Me.Top = KoFormSettei(8, 1)
            End If
            ' The form is 304 by 250, with Group水平構面 at (6, 6), Group火打梁 at (189, 6) and the
            ' buttons at y 179.
            Me.Width = 304
            Me.Height = 250
            If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                KoFormSettei(8, 0) = 0
                Me.Left = maincad.Left + 30
                KoFormSettei(8, 1) = 0
                Me.Top = maincad.Top + 30
            End If
            Button設定.Left = 29
            Button終了.Left = 162
            Button設定.Top = 179
            Button終了.Top = 179
            Group火打梁.Visible = True
            Group火打梁.Left = 189
            Group火打梁.Top = 6
            Group水平構面.Visible = True
            Group水平構面.Left = 6
            Group水平構面.Top = 6
            ' Both offset boxes are reset on every opening.
            Text火打Ｘオフセット.Text = ml.җ()
            Text火打Ｙオフセット.Text = ml.җ()
            ' With YukaBairituChk on, materials 15 to 20 get the alternative tooltips, and
            ' Radio面材０ gets none from this handler.
            If YukaBairituChk = False Then
                ToolTip1.SetToolTip(Radio面材０, ml.klb())
                ToolTip1.SetToolTip(Radio面材１, ml.klc())
                ToolTip1.SetToolTip(Radio面材２, ml.kld())
                ToolTip1.SetToolTip(Radio面材３, ml.kle())
                ToolTip1.SetToolTip(Radio面材４, ml.klf())
                ToolTip1.SetToolTip(Radio面材５, ml.klg())
                ToolTip1.SetToolTip(Radio面材６, ml.klh())
                ToolTip1.SetToolTip(Radio面材７, ml.kli())
                ToolTip1.SetToolTip(Radio面材８, ml.klj())
                ToolTip1.SetToolTip(Radio面材９, ml.klk())
                ToolTip1.SetToolTip(Radio面材１０, ml.kll())
                ToolTip1.SetToolTip(Radio面材１１, ml.klm())
                ToolTip1.SetToolTip(Radio面材１２, ml.kln())
                ToolTip1.SetToolTip(Radio面材１３, ml.klo())
                ToolTip1.SetToolTip(Radio面材１４, ml.klp())
                ToolTip1.SetToolTip(Radio面材１５, ml.klq())
                ToolTip1.SetToolTip(Radio面材１６, ml.klr())
                ToolTip1.SetToolTip(Radio面材１７, ml.kls())
                ToolTip1.SetToolTip(Radio面材１８, ml.klt())
                ToolTip1.SetToolTip(Radio面材１９, ml.klu())
                ToolTip1.SetToolTip(Radio面材２０, ml.klv())
            Else
                ToolTip1.SetToolTip(Radio面材１, ml.klc())
                ToolTip1.SetToolTip(Radio面材２, ml.kld())
                ToolTip1.SetToolTip(Radio面材３, ml.kle())
                ToolTip1.SetToolTip(Radio面材４, ml.klf())
                ToolTip1.SetToolTip(Radio面材５, ml.klg())
                ToolTip1.SetToolTip(Radio面材６, ml.klh())
                ToolTip1.SetToolTip(Radio面材７, ml.kli())
                ToolTip1.SetToolTip(Radio面材８, ml.klj())
                ToolTip1.SetToolTip(Radio面材９, ml.klk())
                ToolTip1.SetToolTip(Radio面材１０, ml.kll())
                ToolTip1.SetToolTip(Radio面材１１, ml.klm())
                ToolTip1.SetToolTip(Radio面材１２, ml.kln())
                ToolTip1.SetToolTip(Radio面材１３, ml.klo())
                ToolTip1.SetToolTip(Radio面材１４, ml.klp())
                ToolTip1.SetToolTip(Radio面材１５, ml.klw())
                ToolTip1.SetToolTip(Radio面材１６, ml.klx())
                ToolTip1.SetToolTip(Radio面材１７, ml.kly())
                ToolTip1.SetToolTip(Radio面材１８, ml.klz())
                ToolTip1.SetToolTip(Radio面材１９, ml.kma())
                ToolTip1.SetToolTip(Radio面材２０, ml.kmb())
            End If
            ' With YukaBairituChk on, only the three metal options are offered, with other texts
            ' and tooltips, and the three wooden options are hidden.
            If YukaBairituChk = False Then
                Radio火打金１.Text = ml.kmc()
                Radio火打金２.Text = ml.kmd()
                Radio火打金３.Text = ml.kme()
                Radio火打木１.Text = ml.kmf()
                Radio火打木２.Text = ml.tpz()
                Radio火打木３.Text = ml.kmg()
                ToolTip1.SetToolTip(Radio火打金１, ml.kmh())
                ToolTip1.SetToolTip(Radio火打金２, ml.kmi())
                ToolTip1.SetToolTip(Radio火打金３, ml.kmj())
                ToolTip1.SetToolTip(Radio火打木１, ml.kmk())
                ToolTip1.SetToolTip(Radio火打木２, ml.kml())
                ToolTip1.SetToolTip(Radio火打木３, ml.kmm())
            Else
                Radio火打金１.Text = ml.kmn()
                Radio火打金２.Text = ml.kmo()
                Radio火打金３.Text = ml.kmp()
                ToolTip1.SetToolTip(Radio火打金１, ml.kmq())
                ToolTip1.SetToolTip(Radio火打金２, ml.kmr())
                ToolTip1.SetToolTip(Radio火打金３, ml.kms())
                Radio火打木１.Visible = False
                Radio火打木２.Visible = False
                Radio火打木３.Visible = False
            End If
            ' A special floor spec is offered only when both its name and a non-zero value are
            ' stored. The tooltip joins the name, the Ю() separator, the kmt() label and the
            ' value.
            If TokuYukaSiyo(0, 0) = "" Or Val(TokuYukaSiyo(0, 1)) = 0 Then
                Radio面材４１.Enabled = False
                ToolTip1.SetToolTip(Radio面材４１, "")
            Else
                ToolTip1.SetToolTip(Radio面材４１, TokuYukaSiyo(0, 0) & ml.Ю() & ml.kmt() & Format(TokuYukaSiyo(0, 1), ml.kfa()))
            End If
            If TokuYukaSiyo(1, 0) = "" Or Val(TokuYukaSiyo(1, 1)) = 0 Then
                Radio面材４２.Enabled = False
                ToolTip1.SetToolTip(Radio面材４２, "")
            Else
                ToolTip1.SetToolTip(Radio面材４２, TokuYukaSiyo(1, 0) & ml.Ю() & ml.kmt() & Format(TokuYukaSiyo(1, 1), ml.kfa()))
            End If
            If TokuYukaSiyo(2, 0) = "" Or Val(TokuYukaSiyo(2, 1)) = 0 Then
                Radio面材４３.Enabled = False
                ToolTip1.SetToolTip(Radio面材４３, "")
            Else
                ToolTip1.SetToolTip(Radio面材４３, TokuYukaSiyo(2, 0) & ml.Ю() & ml.kmt() & Format(TokuYukaSiyo(2, 1), ml.kfa()))
            End If
            If TokuYukaSiyo(3, 0) = "" Or Val(TokuYukaSiyo(3, 1)) = 0 Then
                Radio面材４４.Enabled = False
                ToolTip1.SetToolTip(Radio面材４４, "")
            Else
                ToolTip1.SetToolTip(Radio面材４４, TokuYukaSiyo(3, 0) & ml.Ю() & ml.kmt() & Format(TokuYukaSiyo(3, 1), ml.kfa()))
            End If
            If TokuYukaSiyo(4, 0) = "" Or Val(TokuYukaSiyo(4, 1)) = 0 Then
                Radio面材４５.Enabled = False
                ToolTip1.SetToolTip(Radio面材４５, "")
            Else
                ToolTip1.SetToolTip(Radio面材４５, TokuYukaSiyo(4, 0) & ml.Ю() & ml.kmt() & Format(TokuYukaSiyo(4, 1), ml.kfa()))
            End If
            ' Type 12 enables Group火打梁 and type 13 enables Group水平構面; other types leave both
            ' groups as they were.
            If CadData(WWorkLine, 0) = 12 Then
                Group火打梁.Enabled = True
                Group水平構面.Enabled = False
            ElseIf CadData(WWorkLine, 0) = 13 Then
                Group火打梁.Enabled = False
                Group水平構面.Enabled = True
            End If
            ' WorkStyle 112 and ZokuseiHensyuChk 1 both enable Group火打梁 and disable GroupBox25 and
            ' Group水平構面.
            If WorkStyle = 112 Then
                Me.Text = ml.kmu()
                Button設定.Text = ml.kmv()
                ToolTip1.SetToolTip(Button設定, ml.kmw())
                Group火打梁.Enabled = True
                GroupBox25.Enabled = False
                Group水平構面.Enabled = False
            ElseIf ZokuseiHensyuChk = 1 Then
                Me.Text = ml.kmx()
                Button設定.Text = ml.kmv()
                ToolTip1.SetToolTip(Button設定, ml.kmw())
                Group火打梁.Enabled = True
                GroupBox25.Enabled = False
                Group水平構面.Enabled = False
            End If
            ' This block runs last, so the element type has the final say. Type 12 keeps Group水平構面
            ' disabled, and type 13 disables Group火打梁 even after the block above enabled it.
            If CadData(WWorkLine, 0) = 12 Then
                Group水平構面.Enabled = False
                ' Column 9 values 0 to 2 pick the metal options and 3 to 5 the wooden ones. Values
                ' 3 to 5 check a wooden option even when YukaBairituChk has hidden it.
                If CadData(WWorkLine, 9) = 0 Then Radio火打金１.Checked = True
                If CadData(WWorkLine, 9) = 1 Then Radio火打金２.Checked = True
                If CadData(WWorkLine, 9) = 2 Then Radio火打金３.Checked = True
                If CadData(WWorkLine, 9) = 3 Then Radio火打木１.Checked = True
                If CadData(WWorkLine, 9) = 4 Then Radio火打木２.Checked = True
                If CadData(WWorkLine, 9) = 5 Then Radio火打木３.Checked = True
            ElseIf CadData(WWorkLine, 0) = 13 Then
                Group火打梁.Enabled = False
                ' Stored values 1 to 20 select 面材１ to 面材２０, 21 selects 面材０, and 22 to 26 select
                ' the special specs 面材４１ to 面材４５. For example, 21 - 1 = 20 picks 面材０.
                If CadData(WWorkLine, 10) - 1 = 0 Then Radio面材１.Checked = True
                If CadData(WWorkLine, 10) - 1 = 1 Then Radio面材２.Checked = True
                If CadData(WWorkLine, 10) - 1 = 2 Then Radio面材３.Checked = True
                If CadData(WWorkLine, 10) - 1 = 3 Then Radio面材４.Checked = True
                If CadData(WWorkLine, 10) - 1 = 4 Then Radio面材５.Checked = True
                If CadData(WWorkLine, 10) - 1 = 5 Then Radio面材６.Checked = True
                If CadData(WWorkLine, 10) - 1 = 6 Then Radio面材７.Checked = True
                If CadData(WWorkLine, 10) - 1 = 7 Then Radio面材８.Checked = True
                If CadData(WWorkLine, 10) - 1 = 8 Then Radio面材９.Checked = True
                If CadData(WWorkLine, 10) - 1 = 9 Then Radio面材１０.Checked = True
                If CadData(WWorkLine, 10) - 1 = 10 Then Radio面材１１.Checked = True
                If CadData(WWorkLine, 10) - 1 = 11 Then Radio面材１２.Checked = True
                If CadData(WWorkLine, 10) - 1 = 12 Then Radio面材１３.Checked = True
                If CadData(WWorkLine, 10) - 1 = 13 Then Radio面材１４.Checked = True
                If CadData(WWorkLine, 10) - 1 = 14 Then Radio面材１５.Checked = True
                If CadData(WWorkLine, 10) - 1 = 15 Then Radio面材１６.Checked = True
                If CadData(WWorkLine, 10) - 1 = 16 Then Radio面材１７.Checked = True
                If CadData(WWorkLine, 10) - 1 = 17 Then Radio面材１８.Checked = True
                If CadData(WWorkLine, 10) - 1 = 18 Then Radio面材１９.Checked = True
                If CadData(WWorkLine, 10) - 1 = 19 Then Radio面材２０.Checked = True
                If CadData(WWorkLine, 10) - 1 = 20 Then Radio面材０.Checked = True
                If CadData(WWorkLine, 10) - 1 = 21 Then Radio面材４１.Checked = True
                If CadData(WWorkLine, 10) - 1 = 22 Then Radio面材４２.Checked = True
                If CadData(WWorkLine, 10) - 1 = 23 Then Radio面材４３.Checked = True
                If CadData(WWorkLine, 10) - 1 = 24 Then Radio面材４４.Checked = True
                If CadData(WWorkLine, 10) - 1 = 25 Then Radio面材４５.Checked = True
            End If
            ' 読込設定1 keeps the edited row.
            読込設定1 = WWorkLine
            Exit Sub
        End If
        If WorkSentakuSyile = 12 Then
            ' Kind 12 uses row 17.
            If KoFormSettei(17, 0) = 0 Then
                Me.Left = maincad.Left + 30
            Else
                Me.Left = KoFormSettei(17, 0)
            End If
            If KoFormSettei(17, 1) = 0 Then
                Me.Top = maincad.Top + 30
            Else
                Me.Top = KoFormSettei(17, 1)
            End If
            Me.Width = 360
            Me.Height = 220
            If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                KoFormSettei(17, 0) = 0
                Me.Left = maincad.Left + 30
                KoFormSettei(17, 1) = 0
                Me.Top = maincad.Top + 30
            End If
            ' The groups take the positions of the shared default grid, and the buttons stack at x
            ' 19 on the left.
            Group基準点.Visible = True
            Panel1.Visible = False
            Group基準点.Top = 6
            Group基準点.Left = 6
            Button計算.Visible = True
            Group大きさ.Visible = True
            Group大きさ.Top = 6
            Group大きさ.Left = 136
            Group基準座標.Visible = True
            Group基準座標.Top = 97
            Group基準座標.Left = 136
            Button設定.Top = 115
            Button設定.Left = 19
            Button終了.Top = 149
            Button終了.Left = 19
            Exit Sub
        End If
        If WorkSentakuSyile = 13 Then
            ' Kind 13 uses row 16.
            If KoFormSettei(16, 0) = 0 Then
                Me.Left = maincad.Left + 30
            Else
                Me.Left = KoFormSettei(16, 0)
            End If
            If KoFormSettei(16, 1) = 0 Then
                Me.Top = maincad.Top + 30
            Else
                Me.Top = KoFormSettei(16, 1)
            End If
            ' This is the narrowest layout, 170 by 210, holding only Group布基礎仕様 and the two
            ' stacked buttons.
            Me.Width = 170
            Me.Height = 210
            If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                KoFormSettei(16, 0) = 0
                Me.Left = maincad.Left + 30
                KoFormSettei(16, 1) = 0
                Me.Top = maincad.Top + 30
            End If
            Group布基礎仕様.Visible = True
            Group布基礎仕様.Left = 6
            Group布基礎仕様.Top = 6
            Button設定.Top = 115
            Button設定.Left = 34
            Button終了.Top = 149
            Button終了.Left = 34
            ' Button設定 and Button呼出 are enabled explicitly, so a disabled state left on them does
            ' not carry into this kind.
            Button設定.Enabled = True
            Button呼出.Enabled = True
            ' With Kaidate 0, the two-storey-or-more option is disabled.
            If Kaidate = 0 Then Radio布２階建以上.Enabled = False

            壁長さ属性編集()

            Exit Sub
        End If
        If WorkSentakuSyile = 20 Then
            ' Kind 20 uses row 20.
            If KoFormSettei(20, 0) = 0 Then
                Me.Left = maincad.Left + 30
            Else
                Me.Left = KoFormSettei(20, 0)
            End If
            If KoFormSettei(20, 1) = 0 Then
                Me.Top = maincad.Top + 30
            Else
                Me.Top = KoFormSettei(20, 1)
            End If
            Me.Width = 363
            Me.Height = 237
            ' Group壁仕様 is moved to 300, below the 237-pixel form height, so it cannot be seen in
            ' this layout.
            Group壁仕様.Top = 300
            If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
                KoFormSettei(20, 0) = 0
                Me.Left = maincad.Left + 30
                KoFormSettei(20, 1) = 0
                Me.Top = maincad.Top + 30
            End If
            Button設定.Top = 142
            Button設定.Left = 19
            Button終了.Top = 171
            Button終了.Left = 19
            Button設定.Enabled = True
            Button呼出.Enabled = True
            Group基準点.Visible = True
            Group大きさ.Visible = True
            Group基準座標.Visible = True
            Group基準点.Enabled = True
            Group大きさ.Enabled = True
            Group基準座標.Enabled = True
            ' Group柱負担部材種類 takes the spot below Group基準点, at (6, 97).
            Group柱負担部材種類.Top = 97
            Group柱負担部材種類.Left = 6
            Group柱負担部材種類.Visible = True
            Exit Sub
        End If
    End Sub
End Class
