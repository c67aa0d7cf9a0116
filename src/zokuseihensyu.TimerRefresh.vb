Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Timer handler that re-syncs the dialog with the current selection on every tick.
    ''' WorkSentakuSyile selects the element kind. LastShownSelection, or 読込設定1 for mode 11, holds what was last
    ''' shown, so the heavy refresh runs only when that changes. At the end it draws the
    ''' reference-point marker unless an earlier branch exits.
    ''' </summary>
    Private Sub タイマー処理(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' WorkFami and WorkFami2 are scratch strings. In mode 8, WorkFami keeps the whole column
        ' value for the empty and separator tests, while WorkFami2 is consumed field by field. In
        ' the axis-name branch, WorkFami holds the name built before it is shown. Both are reset
        ' on each tick, so nothing carries over between ticks.
        Dim WorkFami, WorkFami2 As String

        Dim i As Integer
        ' These locals reset on every tick. i is only used as the FillGoseiZoneFields-already-called flag in mode
        ' 8.
        WorkFami = "" : WorkFami2 = "" : i = 0
        ' With nothing selected every input group is disabled and the handler returns before any
        ' marker is drawn.
        If SentakuZumiChk = False Then
            ' The geometry groups are disabled together with every attribute group, so with
            ' nothing selected the dialog accepts no input at all.
            Group基準点.Enabled = False
            Group壁倍率.Enabled = False
            Check仕様読込.Enabled = False
            Group大きさ.Enabled = False
            Group基準座標.Enabled = False
            Group部屋名.Enabled = False : Group床属性.Enabled = False : Group物置高.Enabled = False : Group用途.Enabled = False : Group性能壁倍率.Enabled = False : Group壁種類.Enabled = False : Group面材種類.Enabled = False : Group床区画.Enabled = False
            ' The Exit Sub at the end of this line skips every mode branch and the marker drawing.
            ' LastShownSelection is not reset on this path, so if the same element is selected
            ' again with unchanged coordinates, the cached values still match and no refresh runs.
            ' The controls keep what they showed before the selection was lost, only re-enabled.
            Button設定.Enabled = False : Group筋かい方向.Enabled = False : Group階高変更.Enabled = False : Exit Sub
        Else
            ' Triangle or polygon floor selections cannot be resized or moved by reference point.
            ' Only the room-name group stays enabled, and all nine reference buttons are shown
            ' unchecked in grey.
            If SentakuKaku3Count > 0 Or SentakuTakakuYukaCount > 0 Then
                ' This runs on every tick, ahead of the mode branches. A branch that wants these
                ' groups enabled must therefore set them again after this point, as the wall
                ' branch does.
                Group基準点.Enabled = False
                Group壁倍率.Enabled = False
                Check仕様読込.Enabled = False
                Group大きさ.Enabled = False
                Group基準座標.Enabled = False
                Group部屋名.Enabled = True
                ' Unchecking all nine leaves no reference shown, but Kijunten itself is not
                ' changed. The stored code is still there when the next plain selection runs the
                ' restore logic.
                Radio基準ＬＵ.Checked = False : Radio基準ＬＭ.Checked = False : Radio基準ＬＤ.Checked = False
                Radio基準ＣＵ.Checked = False : Radio基準ＣＭ.Checked = False : Radio基準ＣＤ.Checked = False
                Radio基準ＲＵ.Checked = False : Radio基準ＲＭ.Checked = False : Radio基準ＲＤ.Checked = False
                Radio基準ＬＵ.Visible = True : Radio基準ＬＭ.Visible = True : Radio基準ＬＤ.Visible = True
                Radio基準ＣＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＣＤ.Visible = True
                Radio基準ＲＵ.Visible = True : Radio基準ＲＭ.Visible = True : Radio基準ＲＤ.Visible = True
                ' Silver resets every button's highlight, including a light-cyan centre left by
                ' the area branch, so no button looks current while the reference point cannot be
                ' used.
                Radio基準ＬＵ.BackColor = Color.Silver : Radio基準ＬＭ.BackColor = Color.Silver : Radio基準ＬＤ.BackColor = Color.Silver
                Radio基準ＣＵ.BackColor = Color.Silver : Radio基準ＣＭ.BackColor = Color.Silver : Radio基準ＣＤ.BackColor = Color.Silver
                Radio基準ＲＵ.BackColor = Color.Silver : Radio基準ＲＭ.BackColor = Color.Silver : Radio基準ＲＤ.BackColor = Color.Silver
                ' Only the diagonal increment box is cleared here. The other size and coordinate
                ' boxes are emptied by the mode 0 block further down, which repeats on every tick
                ' while such a selection lasts.
                Text斜め軸増減.Text = ""
            Else
                ' And binds tighter than Or, so this reads Kaku3>0 Or TakakuYuka>0 Or (Kaku4>0 And
                ' KaitenChk). The first two are already zero in this Else, so only a rotated
                ' four-point selection leaves the groups as they are.
                If SentakuKaku3Count > 0 Or SentakuTakakuYukaCount > 0 Or SentakuKaku4Count > 0 And KaitenChk Then
                Else
                    ' For a plain selection these five are enabled on every tick, before any mode
                    ' branch runs. Whatever a branch disabled only on a selection change is
                    ' enabled again from the next tick.
                    Group基準点.Enabled = True
                    Group壁倍率.Enabled = True
                    Check仕様読込.Enabled = True
                    Group大きさ.Enabled = True
                    Group基準座標.Enabled = True
                    ' Combo部屋名's back colour is returned to the system window colour here; no
                    ' other line in this handler gives it a different colour.
                    Combo部屋名.BackColor = Color.FromKnownColor(KnownColor.Window)
                End If
            End If

            ' The floor-attribute group is enabled only from two storeys up. With one storey it
            ' keeps whatever state it had.
            If Kaisu >= 2 Then
                Group床属性.Enabled = True
            End If
            ' These groups, and the three controls on the next line, are enabled for any
            ' selection, including triangles, polygons and rotated shapes. Only the geometry
            ' groups set above depend on the selection's shape.
            Group物置高.Enabled = True : Group部屋名.Enabled = True : Group用途.Enabled = True : Group性能壁倍率.Enabled = True : Group壁種類.Enabled = True : Group面材種類.Enabled = True : Group床区画.Enabled = True
            Button設定.Enabled = True : Group筋かい方向.Enabled = True : Group階高変更.Enabled = True
        End If
        ' This block handles a wall or partition selection outside spec-loading mode. Its Enabled
        ' settings override the ones made above on the same tick.
        If WWorkLine <> 0 And WorkSentakuSyile = 1 And SiyoYomikomiChk = False Then
            ' Group壁倍率 and Check仕様読込 are not set in this block. For a wall they keep the state
            ' chosen in the selection block above: enabled for a plain selection, disabled if a
            ' triangle or polygon is included.
            Group基準点.Enabled = True
            Group大きさ.Enabled = True
            Group基準座標.Enabled = True
            ' LastShownSelection caches the endpoints last shown. The refresh below resets the increment boxes
            ' and reference radios, so it runs only when the selection moves. Without this check
            ' every tick would overwrite what the user is typing.
            If LastShownSelection(0) <> WWxx1 Or LastShownSelection(1) <> WWxx2 Or LastShownSelection(2) <> WWyy1 Or LastShownSelection(3) <> WWyy2 Then
                ' The cache is written before any of the refresh work. If a later step raises an
                ' exception, the next tick already sees matching values and does not attempt the
                ' refresh again for this selection.
                LastShownSelection(0) = WWxx1 : LastShownSelection(1) = WWxx2 : LastShownSelection(2) = WWyy1 : LastShownSelection(3) = WWyy2
                ' 基準位置表示 runs before the nine radios are hidden and selectively shown again below.
                ' The buttons' final visibility therefore comes from this branch's orientation
                ' test, whatever that call set.
                Call 基準位置表示()
                ' Only type 4 shows the multiplier, spec-load, brace and storey-height controls.
                ' Type 1 hides them.
                If CadData(WWorkLine, 0) = 4 Then
                    Group壁倍率.Visible = True
                    Check仕様読込.Visible = True
                    Group筋かい方向.Visible = True
                    ' ListBox8 is shown and hidden together with Group筋かい方向. Unlike that group, it
                    ' stays visible in 枠組壁工法 mode, because only the brace-direction and
                    ' storey-height groups are hidden there.
                    ListBox8.Visible = True
                    Group階高変更.Visible = True
                    ' The N-value label is shown only when column 10 equals 30, and its text is
                    ' cleared otherwise.
                    If CadData(WWorkLine, 10) = 30 Then
                        Label25.Visible = True
                        Label階高Ｎ値用.Visible = True
                    Else
                        ' When column 10 is not 30, the N-value text is cleared here. The height
                        ' block below writes it only under the same column 10 test, so it stays
                        ' empty for those walls.
                        Label25.Visible = False
                        Label階高Ｎ値用.Visible = False
                        Label階高Ｎ値用.Text = ""
                    End If
                    ' Storey heights above 3.2 are shown multiplied by 1000, so 3.5 appears as
                    ' 3500. At or below 3.2 this display refresh also writes 0 into columns 5 and
                    ' 6 of the record itself, not just the text boxes.
                    If Val(CadData(WWorkLine, 5)) > 3.2 Then
                        Text階高変更.Text = Val(CadData(WWorkLine, 5)) * 1000
                        ' The height and multiplier share the 3.2 test, so the column 6 multiplier
                        ' is shown only when the column 5 height passes it. Column 13 fills the
                        ' N-value label only when column 10 is also 30.
                        Label階高壁倍率.Text = Format(Val(CadData(WWorkLine, 6)), ml.җ)
                        If CadData(WWorkLine, 10) = 30 Then
                            Label階高Ｎ値用.Text = Format(Val(CadData(WWorkLine, 13)), ml.җ)
                        End If
                    Else
                        CadData(WWorkLine, 5) = 0
                        CadData(WWorkLine, 6) = 0
                        Text階高変更.Text = ""
                        Label階高壁倍率.Text = ""
                        Label階高Ｎ値用.Text = ""
                    End If
                    ' This must follow the Visible=True lines above. In the 枠組壁工法 mode the
                    ' brace-direction and storey-height groups stay hidden whatever the wall type.
                    If maincad.Radio枠組壁工法.Checked = True Then
                        Group筋かい方向.Visible = False
                        Group階高変更.Visible = False
                    End If

                ElseIf CadData(WWorkLine, 0) = 1 Then      '間仕切壁
                    ' Type 1 also hides Group筋かい, which no line in this handler makes visible
                    ' again. A record type other than 1 or 4 sets none of these controls, so they
                    ' keep the visibility from the previous selection.
                    Group壁倍率.Visible = False
                    Check仕様読込.Visible = False
                    Group筋かい方向.Visible = False
                    Group筋かい.Visible = False
                    ListBox8.Visible = False
                    Group階高変更.Visible = False
                End If
                ' All nine are hidden first, and only the three that fit the orientation are shown
                ' again. The Enabled state of the eight outer buttons is never set in this
                ' handler; only the centre's is.
                Radio基準ＬＵ.Visible = False : Radio基準ＬＭ.Visible = False : Radio基準ＬＤ.Visible = False
                Radio基準ＣＵ.Visible = False : Radio基準ＣＭ.Visible = False : Radio基準ＣＤ.Visible = False
                Radio基準ＲＵ.Visible = False : Radio基準ＲＭ.Visible = False : Radio基準ＲＤ.Visible = False

                ' The centre button is greyed and disabled for line elements. That is why Kijunten
                ' 0 is treated as invalid below.
                Radio基準ＣＭ.Enabled = False
                Radio基準ＣＭ.BackColor = Color.Gray
                ' A zero-length line, where both coordinates match, takes this vertical branch.
                ' The centre button is visible but disabled in every case here.
                If WWxx1 = WWxx2 Then
                    Radio基準ＣＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＣＤ.Visible = True
                    ' A vertical line has no X extent, so only the Y length and Y increment boxes
                    ' are editable. The X and diagonal increment boxes are set to ml.җ and
                    ' disabled, and any value typed there for the previous selection is lost.
                    TextＹ方向長.Enabled = True : TextＸ方向長.Enabled = False : Text斜め軸長.Enabled = False
                    TextＸ方向増減.Enabled = False : TextＸ方向増減.Text = ml.җ : TextＹ方向増減.Enabled = True : TextＹ方向増減.Text = ml.җ : Text斜め軸増減.Enabled = False : Text斜め軸増減.Text = ml.җ
                    ' Button1 and Button4 follow the X boxes, Button2 and Button5 the Y boxes, and
                    ' Button3 and Button6 the diagonal boxes. In each of the three orientations, a
                    ' button pair is enabled exactly when its text boxes are.
                    Button1.Enabled = False : Button2.Enabled = True : Button3.Enabled = False : Button4.Enabled = False : Button5.Enabled = True : Button6.Enabled = False
                    ' Label面材 is enabled only in the diagonal case, while Label性能壁倍率 and Label6
                    ' are enabled in all three orientations.
                    Label2.Enabled = False : Label3.Enabled = True : Label性能壁倍率.Enabled = True : Label6.Enabled = True : Label面材.Enabled = False
                ElseIf WWyy1 = WWyy2 Then
                    ' A horizontal line shows the middle row LM, CM and RM. A stored 3 or 4 passes
                    ' the visibility checks below, while a code for the top or bottom row falls
                    ' back to LM.
                    Radio基準ＬＭ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＭ.Visible = True
                    TextＸ方向長.Enabled = True : TextＹ方向長.Enabled = False : Text斜め軸長.Enabled = False
                    TextＸ方向増減.Enabled = True : TextＸ方向増減.Text = ml.җ : TextＹ方向増減.Enabled = False : TextＹ方向増減.Text = ml.җ : Text斜め軸増減.Enabled = False : Text斜め軸増減.Text = ml.җ
                    Button1.Enabled = True : Button2.Enabled = False : Button3.Enabled = False : Button4.Enabled = True : Button5.Enabled = False : Button6.Enabled = False
                    Label2.Enabled = True : Label3.Enabled = False : Label性能壁倍率.Enabled = True : Label6.Enabled = True : Label面材.Enabled = False
                Else
                    ' The diagonal pair depends on slope, not on which end comes first.
                    ' (0,0)-(10,10) and (10,10)-(0,0) both show LD and RU, while (0,10)-(10,0) and
                    ' (10,0)-(0,10) both show LU and RD.
                    If WWyy1 < WWyy2 Then
                        If WWxx1 < WWxx2 Then
                            Radio基準ＬＤ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＵ.Visible = True
                        Else
                            Radio基準ＬＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＤ.Visible = True
                        End If
                    ElseIf WWyy1 > WWyy2 Then
                        If WWxx1 < WWxx2 Then
                            Radio基準ＬＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＤ.Visible = True
                        Else
                            Radio基準ＬＤ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＵ.Visible = True
                        End If
                    End If
                    ' Only a diagonal enables all three length boxes together. The increment boxes
                    ' are set to ml.җ in every orientation, so each refresh starts them from that
                    ' value.
                    TextＸ方向長.Enabled = True : TextＹ方向長.Enabled = True : Text斜め軸長.Enabled = True
                    TextＸ方向増減.Enabled = True : TextＸ方向増減.Text = ml.җ : TextＹ方向増減.Enabled = True : TextＹ方向増減.Text = ml.җ : Text斜め軸増減.Enabled = True : Text斜め軸増減.Text = ml.җ
                    Button1.Enabled = True : Button2.Enabled = True : Button3.Enabled = True : Button4.Enabled = True : Button5.Enabled = True : Button6.Enabled = True
                    Label2.Enabled = True : Label3.Enabled = True : Label性能壁倍率.Enabled = True : Label6.Enabled = True : Label面材.Enabled = True
                End If
                ' Length is truncated to one decimal after adding 0.01, so a value that falls just
                ' short of a tenth is bumped up. For dx=3, dy=4 the result is Fix(5.01*10)/10 =
                ' 5.0. A computed 2.999 gives Fix(30.09)/10 = 3.0 rather than 2.9. For dx=dy=1 it
                ' gives Fix(14.24)/10 = 1.4.
                StoredNanameLength = Fix((Math.Sqrt(Math.Abs(WWxx1 - WWxx2) ^ 2 + Math.Abs(WWyy1 - WWyy2) ^ 2) + 0.01) * 10) / 10
                ' StoredXLength and StoredYLength keep their sign, as second point minus first,
                ' while StoredNanameLength is never negative. For (0,0)-(3,-4) they are 3, -4 and
                ' 5.0. They are not locals, so they outlive this tick.
                StoredXLength = WWxx2 - WWxx1 : StoredYLength = WWyy2 - WWyy1
                Text斜め軸長.Text = Format(StoredNanameLength, ml.җ)
                ' The diagonal-length button needs a line that is neither horizontal, vertical nor
                ' zero length.
                If StoredXLength = 0 Or StoredYLength = 0 Or StoredNanameLength = 0 Then Button7.Enabled = False Else Button7.Enabled = True
                ' A stored reference point survives only if its button is both enabled and visible
                ' for this orientation. Otherwise Line1 picks a default. Kijunten 0 always falls
                ' through to Line1 because the centre button is disabled for lines above. Codes:
                ' 8=LU 3=LM 7=LD 1=CU 0=CM 2=CD 5=RU 4=RM 6=RD.
                If Kijunten <> 0 Then
                    ' The Enabled checks run before the Visible checks, and either failure sends
                    ' the code to Line1. A code outside 0 to 8 matches no check and reaches Line2,
                    ' where it checks no button, so the previously checked button stays.
                    If Kijunten = 8 And Radio基準ＬＵ.Enabled = False Then GoTo Line1
                    If Kijunten = 3 And Radio基準ＬＭ.Enabled = False Then GoTo Line1
                    If Kijunten = 7 And Radio基準ＬＤ.Enabled = False Then GoTo Line1
                    If Kijunten = 1 And Radio基準ＣＵ.Enabled = False Then GoTo Line1
                    If Kijunten = 2 And Radio基準ＣＤ.Enabled = False Then GoTo Line1
                    If Kijunten = 5 And Radio基準ＲＵ.Enabled = False Then GoTo Line1
                    If Kijunten = 4 And Radio基準ＲＭ.Enabled = False Then GoTo Line1
                    If Kijunten = 6 And Radio基準ＲＤ.Enabled = False Then GoTo Line1

                    If Kijunten = 8 And Radio基準ＬＵ.Visible = False Then GoTo Line1
                    If Kijunten = 3 And Radio基準ＬＭ.Visible = False Then GoTo Line1
                    If Kijunten = 7 And Radio基準ＬＤ.Visible = False Then GoTo Line1
                    If Kijunten = 1 And Radio基準ＣＵ.Visible = False Then GoTo Line1
                    If Kijunten = 2 And Radio基準ＣＤ.Visible = False Then GoTo Line1
                    If Kijunten = 5 And Radio基準ＲＵ.Visible = False Then GoTo Line1
                    If Kijunten = 4 And Radio基準ＲＭ.Visible = False Then GoTo Line1
                    If Kijunten = 6 And Radio基準ＲＤ.Visible = False Then GoTo Line1
                    GoTo Line2
                End If
' The fallback for vertical lines is CU (1) and for horizontal lines is LM (3). The centre is
' never chosen for these elements.
Line1:          If WWxx1 = WWxx2 Then
                    ' Kijunten itself is overwritten, so the default persists. The next selection
                    ' starts from 1 or 3 rather than from the code held before this one.
                    Kijunten = 1 : Radio基準ＣＵ.Checked = True
                    GoTo Line3
                ElseIf WWyy1 = WWyy2 Then
                    Kijunten = 3 : Radio基準ＬＭ.Checked = True
                    GoTo Line3
                End If
                ' For a diagonal only the two end buttons shown above are valid. Rising
                ' left-to-right shows LD and RU, so 5 or 7 is kept and anything else becomes 5.
                ' The mirrored cases accept 6 or 8 and default to 6. A kept value is not
                ' re-checked here.
                If WWyy1 < WWyy2 Then
                    ' For (0,0)-(10,10), a stored 8 fails because LU is hidden, reaches this point
                    ' and becomes 5 with RU checked. A stored 0, which always comes this way, also
                    ' becomes 5.
                    If WWxx1 < WWxx2 Then
                        If Kijunten <> 5 And Kijunten <> 7 Then
                            Kijunten = 5
                            Radio基準ＲＵ.Checked = True
                        End If
                    Else
                        ' This is a line falling to the right with its first point on the right,
                        ' such as (10,0)-(0,10), which shows LU and RD. Here 6 or 8 is kept and
                        ' anything else becomes 6.
                        If Kijunten <> 6 And Kijunten <> 8 Then
                            Kijunten = 6
                            Radio基準ＲＤ.Checked = True
                        End If
                    End If
                ElseIf WWyy1 > WWyy2 Then
                    If WWxx1 < WWxx2 Then
                        ' (0,10)-(10,0) lands here. It shows the same LU and RD pair as the case
                        ' above, so the same 6-or-8 rule applies.
                        If Kijunten <> 6 And Kijunten <> 8 Then
                            Kijunten = 6
                            Radio基準ＲＤ.Checked = True
                        End If
                    Else
                        ' (10,10)-(0,0) lands here. Like (0,0)-(10,10), it shows LD and RU, so 5
                        ' or 7 is kept and anything else becomes 5.
                        If Kijunten <> 5 And Kijunten <> 7 Then
                            Kijunten = 5
                            Radio基準ＲＵ.Checked = True
                        End If
                    End If
                End If
                GoTo Line3
' Line2 is reached only when the stored code passed both sets of checks, so the button checked
' here is enabled and visible for this orientation.
Line2:          If Kijunten = 8 Then Radio基準ＬＵ.Checked = True
                If Kijunten = 3 Then Radio基準ＬＭ.Checked = True
                If Kijunten = 7 Then Radio基準ＬＤ.Checked = True
                If Kijunten = 1 Then Radio基準ＣＵ.Checked = True
                If Kijunten = 0 Then Radio基準ＣＭ.Checked = True
                If Kijunten = 2 Then Radio基準ＣＤ.Checked = True
                If Kijunten = 5 Then Radio基準ＲＵ.Checked = True
                If Kijunten = 4 Then Radio基準ＲＭ.Checked = True
                If Kijunten = 6 Then Radio基準ＲＤ.Checked = True
' Line3 is reached from both the fallback and the restore paths. The type-specific controls are
' refreshed only after the reference point is settled.
Line3:          If CadData(WWorkLine, 0) = 4 Then
                    ' Column 10 equal to 30 selects the 特殊 handling, split by column 15. Any other
                    ' column 10 value uses the ten 0.5-step multiplier buttons in the Else branch.
                    If CadData(WWorkLine, 10) = 30 Then
                        ' Val makes an empty or non-numeric column 15 count as 0, so it takes this
                        ' branch. A negative value takes neither branch and leaves the 特殊 and
                        ' brace controls from the previous selection.
                        If Val(CadData(WWorkLine, 15)) = 0 Then
                            ' The button is unchecked first so the True assignment always changes
                            ' state and raises CheckedChanged, even if it was already checked.
                            RadioButton特殊壁.Checked = False
                            RadioButton特殊壁.Checked = True
                            RadioButton特殊壁.Visible = True
                            ' TextBox1 shows column 9 with ml.kfa only in this branch. The
                            ' lettered and ordinary paths empty and hide it, so the numeric entry
                            ' appears only when column 15 reads as 0.
                            TextBox1.Visible = True : TextBox1.Text = Format(CadData(WWorkLine, 9), ml.kfa)
                            Label1.Visible = True

                            ' Column 11 pairs share a button: 1 or 2, 4 or 5, and 7 or 8. Values
                            ' outside 0 to 9 leave the previous brace selection checked.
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
                            ' Radio筋かい変更無 is checked on every refresh, so a brace-direction change
                            ' picked for the previous selection is not carried over to this one.
                            Group筋かい方向.Visible = True
                            Radio筋かい変更無.Checked = True
                            Group階高変更.Visible = True
                            ' The same 3.2 threshold and write-back to columns 5 and 6 as above
                            ' apply on this path.
                            If Val(CadData(WWorkLine, 5)) > 3.2 Then
                                Text階高変更.Text = Val(CadData(WWorkLine, 5)) * 1000
                            Else
                                CadData(WWorkLine, 5) = 0
                                CadData(WWorkLine, 6) = 0
                                Text階高変更.Text = ""
                            End If
                            ' As in the first type 4 block, this check must follow the
                            ' Visible=True lines just above, or 枠組壁工法 mode would show the two
                            ' groups.
                            If maincad.Radio枠組壁工法.Checked = True Then
                                Group筋かい方向.Visible = False
                                Group階高変更.Visible = False
                            End If

                        ElseIf Val(CadData(WWorkLine, 15)) > 0 Then
                            RadioButton特殊A.Checked = False : RadioButton特殊B.Checked = False : RadioButton特殊C.Checked = False : RadioButton特殊D.Checked = False : RadioButton特殊E.Checked = False
                            RadioButton特殊F.Checked = False : RadioButton特殊G.Checked = False : RadioButton特殊H.Checked = False : RadioButton特殊I.Checked = False : RadioButton特殊J.Checked = False
                            RadioButton特殊K.Checked = False : RadioButton特殊L.Checked = False : RadioButton特殊M.Checked = False : RadioButton特殊N.Checked = False : RadioButton特殊O.Checked = False
                            RadioButton特殊P.Checked = False : RadioButton特殊Q.Checked = False : RadioButton特殊R.Checked = False : RadioButton特殊S.Checked = False : RadioButton特殊T.Checked = False
                            ' Column 15 values 1 to 20 map to buttons A to T; for example 3+10=13
                            ' selects C. All twenty are cleared first, so any other value leaves
                            ' none checked.
                            If CadData(WWorkLine, 15) + 10 = 11 Then RadioButton特殊A.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 12 Then RadioButton特殊B.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 13 Then RadioButton特殊C.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 14 Then RadioButton特殊D.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 15 Then RadioButton特殊E.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 16 Then RadioButton特殊F.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 17 Then RadioButton特殊G.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 18 Then RadioButton特殊H.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 19 Then RadioButton特殊I.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 20 Then RadioButton特殊J.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 21 Then RadioButton特殊K.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 22 Then RadioButton特殊L.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 23 Then RadioButton特殊M.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 24 Then RadioButton特殊N.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 25 Then RadioButton特殊O.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 26 Then RadioButton特殊P.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 27 Then RadioButton特殊Q.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 28 Then RadioButton特殊R.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 29 Then RadioButton特殊S.Checked = True
                            If CadData(WWorkLine, 15) + 10 = 30 Then RadioButton特殊T.Checked = True
                            ' TextBox1, Label1 and RadioButton特殊壁 are hidden and the text emptied,
                            ' so the numeric 特殊 entry from a column 15 = 0 record does not stay on
                            ' screen.
                            TextBox1.Text = "" : TextBox1.Visible = False : Label1.Visible = False : RadioButton特殊壁.Visible = False

                            ' The brace mapping repeats the column 15 = 0 path. The 3.2 height
                            ' rule and the 枠組壁工法 hiding also appear in the ordinary multiplier
                            ' path, so a change to any of them must be made in each copy.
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
                            Group階高変更.Visible = True
                            If Val(CadData(WWorkLine, 5)) > 3.2 Then
                                Text階高変更.Text = Val(CadData(WWorkLine, 5)) * 1000
                            Else
                                CadData(WWorkLine, 5) = 0
                                CadData(WWorkLine, 6) = 0
                                Text階高変更.Text = ""
                            End If
                            If maincad.Radio枠組壁工法.Checked = True Then
                                Group筋かい方向.Visible = False
                                Group階高変更.Visible = False
                            End If
                        End If
                    Else
                        ' Column 9 holds the multiplier in 0.5 steps; v*2-1 picks the button. 0.5
                        ' gives 0 and 壁05, 1.0 gives 1 and 壁10, 5.0 gives 9 and 壁50. All ten are
                        ' cleared first, so a value off the 0.5 grid leaves none checked.
                        RadioButton壁05.Checked = False : RadioButton壁10.Checked = False : RadioButton壁15.Checked = False : RadioButton壁20.Checked = False : RadioButton壁25.Checked = False : RadioButton壁30.Checked = False : RadioButton壁35.Checked = False : RadioButton壁40.Checked = False : RadioButton壁45.Checked = False : RadioButton壁50.Checked = False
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
                        ' For ordinary multipliers the 特殊 entry is hidden and emptied, so
                        ' selecting this wall after a column 10 = 30 wall leaves none of that
                        ' wall's numeric value on screen. This path sets no brace button from
                        ' column 11.
                        TextBox1.Text = "" : TextBox1.Visible = False : Label1.Visible = False : RadioButton特殊壁.Visible = False
                        Group筋かい方向.Visible = True
                        Radio筋かい変更無.Checked = True
                        Group階高変更.Visible = True
                        If Val(CadData(WWorkLine, 5)) > 3.2 Then
                            Text階高変更.Text = Val(CadData(WWorkLine, 5)) * 1000
                        Else
                            CadData(WWorkLine, 5) = 0
                            CadData(WWorkLine, 6) = 0
                            Text階高変更.Text = ""
                        End If
                        If maincad.Radio枠組壁工法.Checked = True Then
                            Group筋かい方向.Visible = False
                            Group階高変更.Visible = False
                        End If

                        ' サンプル種選択記憶 follows the checked 壁仕様 button. With none checked it keeps its
                        ' previous value.
                        If Radio壁仕様1.Checked = True Then サンプル種選択記憶 = 1
                        If Radio壁仕様2.Checked = True Then サンプル種選択記憶 = 2
                        If Radio壁仕様3.Checked = True Then サンプル種選択記憶 = 3
                        If Radio壁仕様4.Checked = True Then サンプル種選択記憶 = 4
                        If Radio壁仕様5.Checked = True Then サンプル種選択記憶 = 5
                        If Radio壁仕様6.Checked = True Then サンプル種選択記憶 = 6
                        If Radio壁仕様7.Checked = True Then サンプル種選択記憶 = 7
                        If Radio壁仕様8.Checked = True Then サンプル種選択記憶 = 8
                    End If
                End If
                ' Focus moves to Button終了 after the refresh, away from any input box whose text
                ' the refresh just rewrote.
                Button終了.Focus()
            End If
            ' This runs on every tick, outside the change check. It only ever shows Group壁仕様, and
            ' only for multipliers of 1.0 and up in 軸組工法 mode. Hiding is done in the 20 branch.
            If maincad.Radio軸組工法.Checked = True And TutiKABEBairituChk = False Then
                ' With 壁05 or no multiplier button checked, this test fails and the group keeps
                ' whatever visibility it had on the previous tick.
                If RadioButton壁10.Checked = True Or RadioButton壁15.Checked = True Or RadioButton壁20.Checked = True Or RadioButton壁25.Checked = True Or RadioButton壁30.Checked = True Or RadioButton壁35.Checked = True Or RadioButton壁40.Checked = True Or RadioButton壁45.Checked = True Or RadioButton壁50.Checked = True Then
                    Group壁仕様.Visible = True
                End If
            End If
        ElseIf WorkSentakuSyile = 0 Then
            ' Type 1 records in this mode skip the refresh entirely. The clearing block below
            ' still runs on every tick.
            If CadData(WWorkLine, 0) = 1 Then
            ElseIf LastShownSelection(0) <> WWxx1 Or LastShownSelection(1) <> WWxx2 Or LastShownSelection(2) <> WWyy1 Or LastShownSelection(3) <> WWyy2 Then
                ' jzq is reset to False on each refresh; nothing else in this handler reads or
                ' writes it.
                LastShownSelection(0) = WWxx1 : LastShownSelection(1) = WWxx2 : LastShownSelection(2) = WWyy1 : LastShownSelection(3) = WWyy2
                jzq = False
                ' Diagonal editing, Label面材 and Button7 are turned off for every area selection,
                ' rotated or not, before the two cases below.
                Text斜め軸長.Enabled = False : Label面材.Enabled = False : Button7.Enabled = False
                Text斜め軸増減.Enabled = False

                ' Group部屋名 and Group床属性 are made visible on each area refresh. Group床属性 may still
                ' be disabled, because the top of the handler enables it only for two or more
                ' storeys.
                Group部屋名.Visible = True
                Group床属性.Visible = True
                ' Same precedence as above: a rotated four-point selection counts only when
                ' KaitenChk is set.
                If SentakuKaku3Count > 0 Or SentakuTakakuYukaCount > 0 Or SentakuKaku4Count > 0 And KaitenChk Then
                    ' The rotated or polygon case blanks every size and coordinate box, disables
                    ' all seven buttons and the geometry groups, and leaves only the room-name
                    ' group usable.
                    TextＸ方向長.Text = "" : TextＹ方向長.Text = "" : TextＸ方向増減.Text = "" : TextＹ方向増減.Text = "" : Text斜め軸長.Text = "" : Text斜め軸増減.Text = ""
                    TextＸ座標基準.Text = "" : TextＹ座標基準.Text = "" : TextＸ座標オフセット.Text = "" : TextＹ座標オフセット.Text = ""
                    Button1.Enabled = False : Button4.Enabled = False : Button2.Enabled = False : Button5.Enabled = False : Button3.Enabled = False : Button6.Enabled = False : Button7.Enabled = False
                    Group基準点.Enabled = False : Group壁倍率.Enabled = False : Check仕様読込.Enabled = False : Group大きさ.Enabled = False : Group基準座標.Enabled = False
                    Group部屋名.Enabled = True
                Else
                    ' An unrotated area gets only the X and Y buttons (1, 2, 4 and 5). Button3,
                    ' Button6 and Button7, which go with the diagonal, stay off, and Text斜め軸長 is
                    ' set to ml.җ.
                    Button1.Enabled = True : Button4.Enabled = True : Button2.Enabled = True : Button5.Enabled = True : Button3.Enabled = False : Button6.Enabled = False : Button7.Enabled = False
                    TextＸ方向長.Enabled = True : TextＹ方向長.Enabled = True : TextＸ方向増減.Enabled = True : TextＹ方向増減.Enabled = True : Text斜め軸長.Text = ml.җ
                    Label2.Enabled = True : Label3.Enabled = True : Label性能壁倍率.Enabled = True : Label6.Enabled = True
                    ' Group壁倍率 and Check仕様読込 are disabled only on the refresh. On the next tick,
                    ' the selection block at the top enables them again for a plain selection,
                    ' because that block runs on every tick.
                    Group基準点.Enabled = True : Group壁倍率.Enabled = False : Check仕様読込.Enabled = False : Group大きさ.Enabled = True : Group基準座標.Enabled = True
                    Group部屋名.Enabled = True
                End If
                ' The nine reference buttons are offered only for an unrotated selection with no
                ' triangle or polygon. Here the centre button is enabled, unlike for lines.
                If SentakuKaku3Count = 0 And SentakuTakakuYukaCount = 0 And KaitenChk = False Then
                    ' 基準位置表示 is called only when the selection holds at least one four-point item.
                    ' Without one, the nine buttons are still shown and checked from Kijunten.
                    If SentakuKaku4Count > 0 And KaitenChk = False Then
                        Call 基準位置表示()
                    End If
                    Radio基準ＬＵ.Visible = True : Radio基準ＬＭ.Visible = True : Radio基準ＬＤ.Visible = True
                    Radio基準ＣＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＣＤ.Visible = True
                    Radio基準ＲＵ.Visible = True : Radio基準ＲＭ.Visible = True : Radio基準ＲＤ.Visible = True
                    ' With the centre enabled, no stored code is rejected in this branch. A stored
                    ' 0 is restored as CM instead of being replaced by a default, as happens in
                    ' the line branches.
                    Radio基準ＣＭ.Enabled = True
                    ' The light-cyan back colour marks the centre when it is the current
                    ' reference. Otherwise it is shown in silver.
                    If Kijunten = 0 Then
                        Radio基準ＣＭ.BackColor = Color.FromArgb(192, 255, 255)
                    Else
                        Radio基準ＣＭ.BackColor = Color.Silver
                    End If
                    ' These lines only check a button. A code outside 0 to 8 matches none, so the
                    ' previous check remains.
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
                ' Room name, hide flag and floor attribute come from Situmei, SitumeiHyoji and
                ' YukaZokuSei rather than from CadData. Like the rest of this block, they are read
                ' only when the selection's coordinates change.
                Combo部屋名.Text = Situmei
                ' Only SitumeiHyoji = 1 checks the hide box; every other value, including 0,
                ' clears it.
                If SitumeiHyoji = 1 Then Check部屋名非表示.Checked = True Else Check部屋名非表示.Checked = False
                ' YukaZokuSei 1 and 2 pick specific options. Any other value, including 0, selects
                ' the default that considers both area and centre of gravity.
                If YukaZokuSei = 1 Then
                    Radio面積考慮有重心考慮無.Checked = True
                ElseIf YukaZokuSei = 2 Then
                    Radio面積重心考慮無.Checked = True
                Else
                    Radio面積重心考慮有.Checked = True
                End If
                Button終了.Focus()
            End If
            ' This runs on every tick, so the size and coordinate boxes stay blank and the radios
            ' unchecked for as long as such a selection is held.
            If SentakuKaku3Count > 0 Or SentakuTakakuYukaCount > 0 Or SentakuKaku4Count > 0 And KaitenChk Then
                TextＸ方向長.Text = "" : TextＹ方向長.Text = "" : TextＸ方向増減.Text = "" : TextＹ方向増減.Text = "" : Text斜め軸長.Text = "" : Text斜め軸増減.Text = ""
                TextＸ座標基準.Text = "" : TextＹ座標基準.Text = "" : TextＸ座標オフセット.Text = "" : TextＹ座標オフセット.Text = ""
                Radio基準ＬＵ.Checked = False : Radio基準ＬＭ.Checked = False : Radio基準ＬＤ.Checked = False
                Radio基準ＣＵ.Checked = False : Radio基準ＣＭ.Checked = False : Radio基準ＣＤ.Checked = False
                Radio基準ＲＵ.Checked = False : Radio基準ＲＭ.Checked = False : Radio基準ＲＤ.Checked = False
                Radio基準ＬＵ.BackColor = Color.Silver : Radio基準ＬＭ.BackColor = Color.Silver : Radio基準ＬＤ.BackColor = Color.Silver
                Radio基準ＣＵ.BackColor = Color.Silver : Radio基準ＣＭ.BackColor = Color.Silver : Radio基準ＣＤ.BackColor = Color.Silver
                Radio基準ＲＵ.BackColor = Color.Silver : Radio基準ＲＭ.BackColor = Color.Silver : Radio基準ＲＤ.BackColor = Color.Silver
            End If
        ElseIf WorkSentakuSyile = 6 Then
            ' All four coordinates are compared, so moving either end refreshes the reference
            ' controls, Text物置高 and the 小屋太陽 choice together.
            If LastShownSelection(0) <> WWxx1 Or LastShownSelection(1) <> WWxx2 Or LastShownSelection(2) <> WWyy1 Or LastShownSelection(3) <> WWyy2 Then
                LastShownSelection(0) = WWxx1 : LastShownSelection(1) = WWxx2 : LastShownSelection(2) = WWyy1 : LastShownSelection(3) = WWyy2
                If KaitenChk = True Then
                    ' A rotated selection disables the geometry groups and blanks every size and
                    ' coordinate box, while Button1 to Button6 are set enabled.
                    Group基準点.Enabled = False : Group壁倍率.Enabled = False : Check仕様読込.Enabled = False : Group大きさ.Enabled = False : Group基準座標.Enabled = False
                    TextＸ方向長.Text = "" : TextＹ方向長.Text = "" : TextＸ方向増減.Text = "" : TextＹ方向増減.Text = "" : Text斜め軸長.Text = "" : Text斜め軸増減.Text = ""
                    TextＸ座標基準.Text = "" : TextＹ座標基準.Text = "" : TextＸ座標オフセット.Text = "" : TextＹ座標オフセット.Text = ""
                    Button1.Enabled = True : Button2.Enabled = True : Button3.Enabled = True : Button4.Enabled = True : Button5.Enabled = True : Button6.Enabled = True
                Else
                    ' An unrotated selection re-enables the reference, size and coordinate groups
                    ' but keeps Group壁倍率 and Check仕様読込 disabled until the selection block at the
                    ' top runs on the next tick.
                    Group基準点.Enabled = True : Group壁倍率.Enabled = False : Check仕様読込.Enabled = False : Group大きさ.Enabled = True : Group基準座標.Enabled = True
                End If
                ' All nine buttons are shown, but none is checked here and Kijunten is not tested
                ' against them, so the previous check stays.
                Call 基準位置表示()
                Radio基準ＬＵ.Visible = True : Radio基準ＬＭ.Visible = True : Radio基準ＬＤ.Visible = True
                Radio基準ＣＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＣＤ.Visible = True
                Radio基準ＲＵ.Visible = True : Radio基準ＲＭ.Visible = True : Radio基準ＲＤ.Visible = True
                ' KoyaTakasa is scaled by 1000 before formatting, so a value of 1.2 is passed to
                ' Format as 1200.
                Text物置高.Text = Format(KoyaTakasa * 1000, ml.җ)
                ' The solar-panel choice is honoured only for KeisanHoho 11 with building-weight
                ' selection on. Otherwise option 1 is forced and TaiyoPanel is written back to 0.
                If KeisanHoho = 11 And 建物重量選択Chk = True Then
                    ' Only TaiyoPanel = 1 selects option 2. A value of 0, or any other value,
                    ' selects option 1 without changing TaiyoPanel on this path.
                    If TaiyoPanel = 1 Then
                        Radio小屋太陽２.Checked = True
                    Else
                        Radio小屋太陽１.Checked = True
                    End If
                Else
                    Radio小屋太陽１.Checked = True : TaiyoPanel = 0
                End If
                Button終了.Focus()
            End If
            ' This runs on every tick. The label is rewritten only when its value differs from
            ' MaxKoyaTakasa for the current storey count times 1000.
            If Val(Label物置最大高.Text) <> MaxKoyaTakasa(Kaisu) * 1000 Then Label物置最大高.Text = Format(MaxKoyaTakasa(Kaisu) * 1000, ml.җ)
        ElseIf WorkSentakuSyile = 3 Then
            ' Point elements have one coordinate, so only LastShownSelection(0) and LastShownSelection(2) are compared. For type
            ' 6 the visibility lines run on every tick; for types 400 and 8 they run only on
            ' change.
            If CadData(WWorkLine, 0) = 6 Then
                Group基準座標.Visible = True : Group接合金物.Visible = False : Group胴差し柱接合.Visible = False
                If LastShownSelection(0) <> WWxx1 Or LastShownSelection(2) <> WWyy1 Then
                    LastShownSelection(0) = WWxx1 : LastShownSelection(2) = WWyy1
                    ' Both coordinate boxes get the point itself and both offsets are set to ml.җ,
                    ' so selecting another point discards any offset typed for the previous one.
                    TextＸ座標基準.Text = Format(WWxx1, ml.җ) : TextＹ座標基準.Text = Format(WWyy1, ml.җ)
                    TextＸ座標オフセット.Text = ml.җ : TextＹ座標オフセット.Text = ml.җ
                    ' Select gives Group基準座標 the focus, instead of Button終了 as in most other
                    ' modes.
                    Group基準座標.Select()
                End If

            ElseIf CadData(WWorkLine, 0) = 400 Then
                ' Only the position is cached. If column 10 of the same point changes while the
                ' point stays put, the hardware buttons are not updated until the point moves or
                ' another one is selected.
                If LastShownSelection(0) <> WWxx1 Or LastShownSelection(2) <> WWyy1 Then
                    LastShownSelection(0) = WWxx1 : LastShownSelection(2) = WWyy1
                    Group基準座標.Visible = False : Group接合金物.Visible = True : Group胴差し柱接合.Visible = False
                    ' The hardware code is matched against the nine entries of KanaITIRAN row 0.
                    ' No match leaves the previous button checked.
                    If CadData(WWorkLine, 10) = KanaITIRAN(0, 1) Then Radio接金065.Checked = True
                    If CadData(WWorkLine, 10) = KanaITIRAN(0, 2) Then Radio接金10.Checked = True
                    If CadData(WWorkLine, 10) = KanaITIRAN(0, 3) Then Radio接金14.Checked = True
                    If CadData(WWorkLine, 10) = KanaITIRAN(0, 4) Then Radio接金16.Checked = True
                    If CadData(WWorkLine, 10) = KanaITIRAN(0, 5) Then Radio接金18.Checked = True
                    If CadData(WWorkLine, 10) = KanaITIRAN(0, 6) Then Radio接金28.Checked = True
                    If CadData(WWorkLine, 10) = KanaITIRAN(0, 7) Then Radio接金37.Checked = True
                    If CadData(WWorkLine, 10) = KanaITIRAN(0, 8) Then Radio接金47.Checked = True
                    If CadData(WWorkLine, 10) = KanaITIRAN(0, 9) Then Radio接金56.Checked = True
                    Group基準座標.Select()
                End If

            ElseIf CadData(WWorkLine, 0) = 8 Then
                If LastShownSelection(0) <> WWxx1 Or LastShownSelection(2) <> WWyy1 Then
                    LastShownSelection(0) = WWxx1 : LastShownSelection(2) = WWyy1
                    ' Type 8 shows only Group胴差し柱接合 of the three panels. Both corner labels are
                    ' emptied before being refilled from columns 9 and 10.
                    Group基準座標.Visible = False : Group接合金物.Visible = False : Group胴差し柱接合.Visible = True
                    Label出隅１.Text = "" : Label出隅２.Text = ""
                    ' A corner code of 1 shows 管柱. Every other value shows 間柱.
                    If CadData(WWorkLine, 9) = 1 Then Label出隅１.Text = ml.kjb Else Label出隅１.Text = ml.kjc
                    If CadData(WWorkLine, 10) = 1 Then Label出隅２.Text = ml.kjb Else Label出隅２.Text = ml.kjc
                    ' Codes 1 and 31 select T1, and 2 and 32 select T2. Only 33 selects T3, and
                    ' any other value selects なし.
                    If CadData(WWorkLine, 11) = 1 Or CadData(WWorkLine, 11) = 31 Then
                        RadioT1.Checked = True
                    ElseIf CadData(WWorkLine, 11) = 2 Or CadData(WWorkLine, 11) = 32 Then
                        RadioT2.Checked = True
                    ElseIf CadData(WWorkLine, 11) = 33 Then
                        RadioT3.Checked = True
                    Else
                        Radioなし.Checked = True
                    End If
                    Group基準座標.Select()
                End If
            End If

        ElseIf WorkSentakuSyile = 4 Then
            ' Mode 4 handles only vertical and horizontal lines. For a diagonal all nine reference
            ' buttons stay hidden.
            If LastShownSelection(0) <> WWxx1 Or LastShownSelection(1) <> WWxx2 Or LastShownSelection(2) <> WWyy1 Or LastShownSelection(3) <> WWyy2 Then
                LastShownSelection(0) = WWxx1 : LastShownSelection(1) = WWxx2 : LastShownSelection(2) = WWyy1 : LastShownSelection(3) = WWyy2
                Call 基準位置表示()
                Radio基準ＬＵ.Visible = False : Radio基準ＬＭ.Visible = False : Radio基準ＬＤ.Visible = False
                Radio基準ＣＵ.Visible = False : Radio基準ＣＭ.Visible = False : Radio基準ＣＤ.Visible = False
                Radio基準ＲＵ.Visible = False : Radio基準ＲＭ.Visible = False : Radio基準ＲＤ.Visible = False
                If WWxx1 = WWxx2 Then
                    Radio基準ＣＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＣＤ.Visible = True
                    TextＸ方向長.Enabled = False : TextＹ方向長.Enabled = True : TextＸ方向増減.Enabled = False : TextＸ方向増減.Text = ml.җ : TextＹ方向増減.Enabled = True : TextＹ方向増減.Text = ml.җ
                    Button1.Enabled = False : Button2.Enabled = True : Button4.Enabled = False : Button5.Enabled = True
                ElseIf WWyy1 = WWyy2 Then
                    Radio基準ＣＭ.Visible = True : Radio基準ＬＭ.Visible = True : Radio基準ＲＭ.Visible = True
                    TextＸ方向長.Enabled = True : TextＹ方向長.Enabled = False : TextＸ方向増減.Enabled = True : TextＸ方向増減.Text = ml.җ : TextＹ方向増減.Enabled = False : TextＹ方向増減.Text = ml.җ
                    Button1.Enabled = True : Button2.Enabled = False : Button4.Enabled = True : Button5.Enabled = False
                End If
                ' Unlike the wall modes, the fallback here is the centre (Kijunten 0). A stored 0
                ' goes straight to Line6.
                If Kijunten <> 0 Then
                    If Kijunten = 8 And Radio基準ＬＵ.Enabled = False Then GoTo Line6
                    If Kijunten = 3 And Radio基準ＬＭ.Enabled = False Then GoTo Line6
                    If Kijunten = 7 And Radio基準ＬＤ.Enabled = False Then GoTo Line6
                    If Kijunten = 1 And Radio基準ＣＵ.Enabled = False Then GoTo Line6
                    If Kijunten = 2 And Radio基準ＣＤ.Enabled = False Then GoTo Line6
                    If Kijunten = 5 And Radio基準ＲＵ.Enabled = False Then GoTo Line6
                    If Kijunten = 4 And Radio基準ＲＭ.Enabled = False Then GoTo Line6
                    If Kijunten = 6 And Radio基準ＲＤ.Enabled = False Then GoTo Line6

                    If Kijunten = 8 And Radio基準ＬＵ.Visible = False Then GoTo Line6
                    If Kijunten = 3 And Radio基準ＬＭ.Visible = False Then GoTo Line6
                    If Kijunten = 7 And Radio基準ＬＤ.Visible = False Then GoTo Line6
                    If Kijunten = 1 And Radio基準ＣＵ.Visible = False Then GoTo Line6
                    If Kijunten = 2 And Radio基準ＣＤ.Visible = False Then GoTo Line6
                    If Kijunten = 5 And Radio基準ＲＵ.Visible = False Then GoTo Line6
                    If Kijunten = 4 And Radio基準ＲＭ.Visible = False Then GoTo Line6
                    If Kijunten = 6 And Radio基準ＲＤ.Visible = False Then GoTo Line6
                    GoTo Line7
                End If
Line6:          Kijunten = 0 : Radio基準ＣＭ.Checked = True
                GoTo Line8
Line7:          If Kijunten = 8 Then Radio基準ＬＵ.Checked = True
                If Kijunten = 3 Then Radio基準ＬＭ.Checked = True
                If Kijunten = 7 Then Radio基準ＬＤ.Checked = True
                If Kijunten = 1 Then Radio基準ＣＵ.Checked = True
                If Kijunten = 0 Then Radio基準ＣＭ.Checked = True
                If Kijunten = 2 Then Radio基準ＣＤ.Checked = True
                If Kijunten = 5 Then Radio基準ＲＵ.Checked = True
                If Kijunten = 4 Then Radio基準ＲＭ.Checked = True
                If Kijunten = 6 Then Radio基準ＲＤ.Checked = True
Line8:          Button終了.Focus()
            End If
        ElseIf WorkSentakuSyile = 8 Then    '床区画作成
            ' In this mode LastShownSelection(0) caches the record index, not a coordinate. The composite-zone
            ' boxes are cleared first so a record without composite data does not show the
            ' previous record's values.
            If LastShownSelection(0) <> WWorkLine Then
                Text合成ゾーン１種類.Text = "" : Text合成ゾーン１床倍.Text = "" : Text合成ゾーン１距離.Text = "" : Text合成ゾーン１床量.Text = ""
                Text合成ゾーン２種類.Text = "" : Text合成ゾーン２床倍.Text = "" : Text合成ゾーン２距離.Text = "" : Text合成ゾーン２床量.Text = ""
                Text合成ゾーン３種類.Text = "" : Text合成ゾーン３床倍.Text = "" : Text合成ゾーン３距離.Text = "" : Text合成ゾーン３床量.Text = ""
                Text合成ゾーン４種類.Text = "" : Text合成ゾーン４床倍.Text = "" : Text合成ゾーン４距離.Text = "" : Text合成ゾーン４床量.Text = ""
                Text合成ゾーン１３種類.Text = "" : Text合成ゾーン１３床倍.Text = "" : Text合成ゾーン１３距離.Text = "" : Text合成ゾーン２４種類.Text = ""
                Text合成ゾーン２４床倍.Text = "" : Text合成ゾーン２４距離.Text = ""
                ' The cache is set to the record index here. Later ticks on the same record skip
                ' this whole block, so edits typed into these boxes are not overwritten.
                LastShownSelection(0) = WWorkLine
                ' Text区画名称 takes column 5 as it stands, without Format or Val.
                Text区画名称.Text = CadData(WWorkLine, 5)
                ' Column 11 as "a, b" puts a into 最短距離２ and b into 最短距離１. A single value goes to
                ' 最短距離２. Zero is shown blank.
                If InStr(CadData(WWorkLine, 11), ml.khh) > 0 Then
                    ' With the separator at position 5 of an 11-character value, Left takes
                    ' characters 1 to 4 for 最短距離２ and Mid takes character 6 onward for 最短距離１, so
                    ' the separator lands in neither box.
                    Text最短距離２.Text = Format(Microsoft.VisualBasic.Left(CadData(WWorkLine, 11), InStr(CadData(WWorkLine, 11), ml.khh) - 1), ml.җ)
                    Text最短距離１.Text = Format(Mid(CadData(WWorkLine, 11), InStr(CadData(WWorkLine, 11), ml.khh) + 1), ml.җ)
                    ' The zero tests use Val of the formatted text, so a part that reads as 0,
                    ' including one that is not numeric, is shown blank.
                    If Val(Text最短距離２.Text) = 0 Then Text最短距離２.Text = ""
                    If Val(Text最短距離１.Text) = 0 Then Text最短距離１.Text = ""
                Else
                    ' A single value is shown only when it reads above 0. Zero, negative or
                    ' non-numeric values leave both boxes blank.
                    If Val(CadData(WWorkLine, 11)) > 0 Then
                        Text最短距離２.Text = Format(CadData(WWorkLine, 11), ml.җ)
                        Text最短距離１.Text = ""
                    Else
                        Text最短距離２.Text = ""
                        Text最短距離１.Text = ""
                    End If
                End If
                ' Column 12 is either empty or ml.kfb, a single distance, or twelve fields split by
                ' ml.khh. The twelve fields are: correction distance, zone1
                ' type/multiplier/distance/amount, zone3 type/multiplier/distance/amount, zone13
                ' type/multiplier/distance. Each step strips the leading field. The last field has
                ' no trailing separator. A record with fewer fields makes InStr return 0, and Left
                ' is then called with length -1, which raises an exception.
                WorkFami = CadData(WWorkLine, 12)
                WorkFami2 = CadData(WWorkLine, 12)
                ' An unset or empty value leaves the distance blank. A value without a separator
                ' is the distance alone.
                If WorkFami = ml.kfb Or WorkFami = "" Then
                    Textゾーン１補正距離.Text = ""
                ElseIf InStr(WorkFami, ml.khh) > 0 Then
                    ' Each step pairs Left up to the next separator with Mid from just past it, so
                    ' WorkFami2 always begins with the field about to be read. For a separator at
                    ' position 4, Left takes 3 characters and Mid starts at 5.
                    Textゾーン１補正距離.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.җ)
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    ' Type fields are trimmed text only. Unlike the numeric fields around them,
                    ' they are never formatted or blanked on zero.
                    Text合成ゾーン１種類.Text = Trim(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1))
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    ' Multipliers and amounts are formatted with ml.kfa and distances with ml.җ.
                    ' Each numeric box is blanked when its formatted text reads as 0.
                    Text合成ゾーン１床倍.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.kfa)
                    If Val(Text合成ゾーン１床倍.Text) = 0 Then Text合成ゾーン１床倍.Text = ""
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン１距離.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.җ)
                    If Val(Text合成ゾーン１距離.Text) = 0 Then Text合成ゾーン１距離.Text = ""
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン１床量.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.kfa)
                    If Val(Text合成ゾーン１床量.Text) = 0 Then Text合成ゾーン１床量.Text = ""

                    ' Zone 3's fields start right after the zone 1 amount. Nothing marks the start
                    ' of a zone except the field count, so fields are identified only by position.
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン３種類.Text = Trim(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1))
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン３床倍.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.kfa)
                    If Val(Text合成ゾーン３床倍.Text) = 0 Then Text合成ゾーン３床倍.Text = ""
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン３距離.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.җ)
                    If Val(Text合成ゾーン３距離.Text) = 0 Then Text合成ゾーン３距離.Text = ""
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン３床量.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.kfa)
                    If Val(Text合成ゾーン３床量.Text) = 0 Then Text合成ゾーン３床量.Text = ""
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン１３種類.Text = Trim(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1))
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン１３床倍.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.kfa)
                    If Val(Text合成ゾーン１３床倍.Text) = 0 Then Text合成ゾーン１３床倍.Text = ""
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    ' Val reads only the leading number of the remainder, so any text after the
                    ' last field's number is ignored.
                    Text合成ゾーン１３距離.Text = Format(Val(WorkFami2), ml.җ)
                    If Val(Text合成ゾーン１３距離.Text) = 0 Then Text合成ゾーン１３距離.Text = ""

                Else
                    Textゾーン１補正距離.Text = Format(Val(WorkFami), ml.җ)
                End If
                ' Column 13 has the same layout as column 12, for the zone2 correction distance
                ' and composite zones 2, 4 and 24.
                WorkFami = CadData(WWorkLine, 13)
                WorkFami2 = CadData(WWorkLine, 13)
                If WorkFami = ml.kfb Or WorkFami = "" Then
                    Textゾーン２補正距離.Text = ""
                ElseIf InStr(WorkFami, ml.khh) > 0 Then
                    ' This parse mirrors column 12 field for field, so a change to the field order
                    ' must be made in both blocks.
                    Textゾーン２補正距離.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.җ)
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン２種類.Text = Trim(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1))
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン２床倍.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.kfa)
                    If Val(Text合成ゾーン２床倍.Text) = 0 Then Text合成ゾーン２床倍.Text = ""
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン２距離.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.җ)
                    If Val(Text合成ゾーン２距離.Text) = 0 Then Text合成ゾーン２距離.Text = ""
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン２床量.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.kfa)
                    If Val(Text合成ゾーン２床量.Text) = 0 Then Text合成ゾーン２床量.Text = ""
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン４種類.Text = Trim(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1))
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン４床倍.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.kfa)
                    If Val(Text合成ゾーン４床倍.Text) = 0 Then Text合成ゾーン４床倍.Text = ""
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン４距離.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.җ)
                    If Val(Text合成ゾーン４距離.Text) = 0 Then Text合成ゾーン４距離.Text = ""
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン４床量.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.kfa)
                    If Val(Text合成ゾーン４床量.Text) = 0 Then Text合成ゾーン４床量.Text = ""
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン２４種類.Text = Trim(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1))
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン２４床倍.Text = Format(Val(Microsoft.VisualBasic.Left(WorkFami2, InStr(WorkFami2, ml.khh) - 1)), ml.kfa)
                    If Val(Text合成ゾーン２４床倍.Text) = 0 Then Text合成ゾーン２４床倍.Text = ""
                    WorkFami2 = Mid(WorkFami2, InStr(WorkFami2, ml.khh) + 1)
                    Text合成ゾーン２４距離.Text = Format(Val(WorkFami2), ml.җ)
                    If Val(Text合成ゾーン２４距離.Text) = 0 Then Text合成ゾーン２４距離.Text = ""
                Else
                    Textゾーン２補正距離.Text = Format(Val(WorkFami), ml.җ)
                End If
                ' Column 14 is "multiplier, type". Without a separator both boxes are blank.
                If InStr(CadData(WWorkLine, 14), ml.khh) > 0 Then
                    ' The multiplier and type are stored as raw text, with no formatting or zero
                    ' blanking, unlike the zone distances.
                    Textゾーン１補正床倍.Text = Microsoft.VisualBasic.Left(CadData(WWorkLine, 14), InStr(CadData(WWorkLine, 14), ml.khh) - 1)
                    Textゾーン１補正種類.Text = Microsoft.VisualBasic.Mid(CadData(WWorkLine, 14), InStr(CadData(WWorkLine, 14), ml.khh) + 1)
                Else
                    Textゾーン１補正床倍.Text = "" : Textゾーン１補正種類.Text = ""
                End If

                ' Column 15 is "multiplier, type, flag" or "multiplier, type". Only a flag equal
                ' to ml.Γ keeps zone 2 enabled when three fields are present. The two-field
                ' form and a value with no separator both enable zone 2.
                If InStr(CadData(WWorkLine, 15), ml.khh) > 0 Then
                    Textゾーン２補正床倍.Text = Microsoft.VisualBasic.Left(CadData(WWorkLine, 15), InStr(CadData(WWorkLine, 15), ml.khh) - 1)
                    WorkFami = Microsoft.VisualBasic.Mid(CadData(WWorkLine, 15), InStr(CadData(WWorkLine, 15), ml.khh) + 1)
                    ' A second separator in the tail splits it into type and flag. The flag is
                    ' then compared as text with ml.Γ, so any other text, including an empty flag,
                    ' disables zone 2.
                    If InStr(WorkFami, ml.khh) > 0 Then
                        Textゾーン２補正種類.Text = Microsoft.VisualBasic.Left(WorkFami, InStr(WorkFami, ml.khh) - 1)
                        WorkFami = Microsoft.VisualBasic.Mid(WorkFami, InStr(WorkFami, ml.khh) + 1)
                        If WorkFami = ml.Γ Then
                            Checkゾーン２.Checked = True
                            Textゾーン２補正距離.Enabled = True
                            Textゾーン２補正床倍.Enabled = True
                            Textゾーン２補正種類.Enabled = True
                            Label67.Enabled = True
                            Label71.Enabled = True
                            Label72.Enabled = True
                        Else
                            Checkゾーン２.Checked = False
                            ' This clears the zone 2 distance filled from column 13 above. Column
                            ' 13 must therefore be parsed before column 15, or a disabled zone
                            ' would show a stale distance.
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
                        Textゾーン２補正種類.Text = WorkFami
                        Checkゾーン２.Checked = True
                        Textゾーン２補正距離.Enabled = True
                        Textゾーン２補正床倍.Enabled = True
                        Textゾーン２補正種類.Enabled = True
                        Label67.Enabled = True
                        Label71.Enabled = True
                        Label72.Enabled = True
                    End If
                Else
                    ' Without any separator, the multiplier and type are blanked, but zone 2 stays
                    ' enabled and keeps the distance parsed from column 13.
                    Textゾーン２補正床倍.Text = "" : Textゾーン２補正種類.Text = ""
                    Checkゾーン２.Checked = True
                    Textゾーン２補正距離.Enabled = True
                    Textゾーン２補正床倍.Enabled = True
                    Textゾーン２補正種類.Enabled = True
                    Label67.Enabled = True
                    Label71.Enabled = True
                    Label72.Enabled = True
                End If
                ' Column 10 goes through Val, so an empty or non-numeric area is formatted as 0.
                Text区画面積.Text = Format(Val(CadData(WWorkLine, 10)), ml.kfa)
                ' FindKukakuSenBounds is called right before the span calculation, which reads
                ' KukakuSenX and KukakuSenY, so the spans use the values present after that call.
                Call FindKukakuSenBounds()
                ' Column 6 selects the direction. Each side sums two spans unless the second pair
                ' coincides, and the larger side is shown. For example, KukakuSenX 0,3640,0,2730 with
                ' (4,5) equal and (6,7) 100 apart gives 3640 against 2830, so 3640 is shown.
                If CadData(WWorkLine, 6) = 1 Then
                    ' For column 6 equal to 1, the gap between the first two Y entries is the line
                    ' spacing and the X spans give the displayed side. For column 6 equal to 2,
                    ' the roles of X and Y swap.
                    Label区画線間距離.Text = Math.Abs(KukakuSenY(0) - KukakuSenY(1))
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
                        Label最短距離.Text = KukakuSpanX(1)
                    Else
                        Label最短距離.Text = KukakuSpanX(0)
                    End If
                    Radio壁線方向基点1.Text = ml.kjd
                    Radio壁線方向基点2.Text = ml.kje
                    ' Text壁線方向距離変更 starts from the displayed span, so an edit begins from the
                    ' larger of the two sides.
                    Text壁線方向距離変更.Text = Label最短距離.Text
                ElseIf CadData(WWorkLine, 6) = 2 Then
                    Label区画線間距離.Text = Math.Abs(KukakuSenX(0) - KukakuSenX(1))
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
                    Radio壁線方向基点1.Text = ml.kjf
                    Radio壁線方向基点2.Text = ml.kjg
                    Text壁線方向距離変更.Text = Label最短距離.Text
                End If
                ' These lines run for any column 6 value. When it is neither 1 nor 2, both
                ' distance labels, the base-point captions and Text壁線方向距離変更 keep the previous
                ' record's values.
                Button呼出.Enabled = True : Button呼出2.Enabled = True
                ' Base point 1 is always selected and given the light-cyan highlight on each new
                ' record, whatever was chosen for the previous one.
                Radio壁線方向基点1.Checked = True
                Radio壁線方向基点1.BackColor = Color.FromArgb(192, 255, 255)
                Button終了.Focus()
                ' WorkFami was overwritten with the tail of column 15 above, so column 12 is
                ' reloaded before deciding which loader to call.
                WorkFami = CadData(WWorkLine, 12)

                ' An empty or ml.kfb column 12 calls CheckGoseiZone3 and skips the 呼出2 test, but
                ' the 呼出 test below can still call FillGoseiZoneFields.
                If WorkFami = ml.kfb Or WorkFami = "" Then
                    Call CheckGoseiZone3()
                ElseIf Button呼出2.Text = ml.ґ Then
                    i = 1
                    Call FillGoseiZoneFields()
                End If
                ' i records that FillGoseiZoneFields already ran through the 呼出2 branch, so it is not called a
                ' second time here.
                If i = 0 And Button呼出.Text = ml.ү Then Call FillGoseiZoneFields()
                ' FindKukakuSenRange runs last, after the zone fields, whenever Button呼出2's
                ' caption is ml.ң at that moment.
                If Button呼出2.Text = ml.ң Then Call FindKukakuSenRange()

                ' The secondary attribute form is closed whenever a new floor zone is loaded.
                If ZokuseiHensyu1FormChk = True Then
                    zokuseihensyu1.Close()
                End If

                Group床区画.Select()
            End If

        ElseIf WorkSentakuSyile = 9 Then
            ' Mode 9 follows the same orientation, length and reference-point rules as the wall
            ' branch.
            If LastShownSelection(0) <> WWxx1 Or LastShownSelection(1) <> WWxx2 Or LastShownSelection(2) <> WWyy1 Or LastShownSelection(3) <> WWyy2 Then
                LastShownSelection(0) = WWxx1 : LastShownSelection(1) = WWxx2 : LastShownSelection(2) = WWyy1 : LastShownSelection(3) = WWyy2
                Call 基準位置表示()
                Radio基準ＬＵ.Visible = False : Radio基準ＬＭ.Visible = False : Radio基準ＬＤ.Visible = False
                Radio基準ＣＵ.Visible = False : Radio基準ＣＭ.Visible = False : Radio基準ＣＤ.Visible = False
                Radio基準ＲＵ.Visible = False : Radio基準ＲＭ.Visible = False : Radio基準ＲＤ.Visible = False
                ' As in the wall branch, the centre is disabled and greyed. A stored 0 therefore
                ' goes to Line9 and becomes CU, LM or a diagonal end.
                Radio基準ＣＭ.Enabled = False
                Radio基準ＣＭ.BackColor = Color.Gray

                If WWxx1 = WWxx2 Then
                    Radio基準ＣＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＣＤ.Visible = True
                    TextＹ方向長.Enabled = True : TextＸ方向長.Enabled = False : Text斜め軸長.Enabled = False
                    TextＸ方向増減.Enabled = False : TextＸ方向増減.Text = ml.җ : TextＹ方向増減.Enabled = True : TextＹ方向増減.Text = ml.җ : Text斜め軸増減.Enabled = False : Text斜め軸増減.Text = ml.җ
                    ' This mode sets no Label2, Label3 or Label6 state, unlike the wall, mode 12
                    ' and mode 20 branches.
                    Button1.Enabled = False : Button2.Enabled = True : Button3.Enabled = False : Button4.Enabled = False : Button5.Enabled = True : Button6.Enabled = False
                ElseIf WWyy1 = WWyy2 Then
                    Radio基準ＣＭ.Visible = True : Radio基準ＬＭ.Visible = True : Radio基準ＲＭ.Visible = True
                    TextＸ方向長.Enabled = True : TextＹ方向長.Enabled = False : Text斜め軸長.Enabled = False
                    TextＸ方向増減.Enabled = True : TextＸ方向増減.Text = ml.җ : TextＹ方向増減.Enabled = False : TextＹ方向増減.Text = ml.җ : Text斜め軸増減.Enabled = False : Text斜め軸増減.Text = ml.җ
                    Button1.Enabled = True : Button2.Enabled = False : Button3.Enabled = False : Button4.Enabled = True : Button5.Enabled = False : Button6.Enabled = False
                Else
                    If WWyy1 < WWyy2 Then
                        If WWxx1 < WWxx2 Then
                            Radio基準ＬＤ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＵ.Visible = True
                        Else
                            Radio基準ＬＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＤ.Visible = True
                        End If
                    ElseIf WWyy1 > WWyy2 Then
                        If WWxx1 < WWxx2 Then
                            Radio基準ＬＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＤ.Visible = True
                        Else
                            Radio基準ＬＤ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＵ.Visible = True
                        End If
                    End If
                    TextＸ方向長.Enabled = True : TextＹ方向長.Enabled = True : Text斜め軸長.Enabled = True
                    TextＸ方向増減.Enabled = True : TextＸ方向増減.Text = ml.җ : TextＹ方向増減.Enabled = True : TextＹ方向増減.Text = ml.җ : Text斜め軸増減.Enabled = True : Text斜め軸増減.Text = ml.җ
                    Button1.Enabled = True : Button2.Enabled = True : Button3.Enabled = True : Button4.Enabled = True : Button5.Enabled = True : Button6.Enabled = True
                End If
                StoredNanameLength = Fix((Math.Sqrt(Math.Abs(WWxx1 - WWxx2) ^ 2 + Math.Abs(WWyy1 - WWyy2) ^ 2) + 0.01) * 10) / 10
                StoredXLength = WWxx2 - WWxx1 : StoredYLength = WWyy2 - WWyy1
                Text斜め軸長.Text = Format(StoredNanameLength, ml.җ)
                ' Only Button7 is toggled here; mode 12 toggles Label4 along with it.
                If StoredXLength = 0 Or StoredYLength = 0 Or StoredNanameLength = 0 Then Button7.Enabled = False Else Button7.Enabled = True
                If Kijunten <> 0 Then
                    If Kijunten = 8 And Radio基準ＬＵ.Enabled = False Then GoTo Line9
                    If Kijunten = 3 And Radio基準ＬＭ.Enabled = False Then GoTo Line9
                    If Kijunten = 7 And Radio基準ＬＤ.Enabled = False Then GoTo Line9
                    If Kijunten = 1 And Radio基準ＣＵ.Enabled = False Then GoTo Line9
                    If Kijunten = 2 And Radio基準ＣＤ.Enabled = False Then GoTo Line9
                    If Kijunten = 5 And Radio基準ＲＵ.Enabled = False Then GoTo Line9
                    If Kijunten = 4 And Radio基準ＲＭ.Enabled = False Then GoTo Line9
                    If Kijunten = 6 And Radio基準ＲＤ.Enabled = False Then GoTo Line9

                    If Kijunten = 8 And Radio基準ＬＵ.Visible = False Then GoTo Line9
                    If Kijunten = 3 And Radio基準ＬＭ.Visible = False Then GoTo Line9
                    If Kijunten = 7 And Radio基準ＬＤ.Visible = False Then GoTo Line9
                    If Kijunten = 1 And Radio基準ＣＵ.Visible = False Then GoTo Line9
                    If Kijunten = 2 And Radio基準ＣＤ.Visible = False Then GoTo Line9
                    If Kijunten = 5 And Radio基準ＲＵ.Visible = False Then GoTo Line9
                    If Kijunten = 4 And Radio基準ＲＭ.Visible = False Then GoTo Line9
                    If Kijunten = 6 And Radio基準ＲＤ.Visible = False Then GoTo Line9
                    GoTo Line10
                End If
' Line9 applies the wall defaults: CU (1) for a vertical line, LM (3) for a horizontal one, and 5
' or 6 for a diagonal unless the stored end code already fits.
Line9:          If WWxx1 = WWxx2 Then
                    Kijunten = 1 : Radio基準ＣＵ.Checked = True
                    GoTo Line11
                ElseIf WWyy1 = WWyy2 Then
                    Kijunten = 3 : Radio基準ＬＭ.Checked = True
                    GoTo Line11
                End If
                If WWyy1 < WWyy2 Then
                    If WWxx1 < WWxx2 Then
                        If Kijunten <> 5 And Kijunten <> 7 Then
                            Kijunten = 5
                            Radio基準ＲＵ.Checked = True
                        End If
                    Else
                        If Kijunten <> 6 And Kijunten <> 8 Then
                            Kijunten = 6
                            Radio基準ＲＤ.Checked = True
                        End If
                    End If
                ElseIf WWyy1 > WWyy2 Then
                    If WWxx1 < WWxx2 Then
                        If Kijunten <> 6 And Kijunten <> 8 Then
                            Kijunten = 6
                            Radio基準ＲＤ.Checked = True
                        End If
                    Else
                        If Kijunten <> 5 And Kijunten <> 7 Then
                            Kijunten = 5
                            Radio基準ＲＵ.Checked = True
                        End If
                    End If
                End If
                GoTo Line11
Line10:         If Kijunten = 8 Then Radio基準ＬＵ.Checked = True
                If Kijunten = 3 Then Radio基準ＬＭ.Checked = True
                If Kijunten = 7 Then Radio基準ＬＤ.Checked = True
                If Kijunten = 1 Then Radio基準ＣＵ.Checked = True
                If Kijunten = 0 Then Radio基準ＣＭ.Checked = True
                If Kijunten = 2 Then Radio基準ＣＤ.Checked = True
                If Kijunten = 5 Then Radio基準ＲＵ.Checked = True
                If Kijunten = 4 Then Radio基準ＲＭ.Checked = True
                If Kijunten = 6 Then Radio基準ＲＤ.Checked = True
' Column 10 values 1 to 6 select 準壁1 to 6, and 54 selects 準壁7. Column 9 values 1 to 5 select the
' performance-wall kind.
Line11:         If CadData(WWorkLine, 10) - 1 = 0 Then RadioButton準壁1.Checked = True
                If CadData(WWorkLine, 10) - 1 = 1 Then RadioButton準壁2.Checked = True
                If CadData(WWorkLine, 10) - 1 = 2 Then RadioButton準壁3.Checked = True
                If CadData(WWorkLine, 10) - 1 = 3 Then RadioButton準壁4.Checked = True
                If CadData(WWorkLine, 10) - 1 = 4 Then RadioButton準壁5.Checked = True
                If CadData(WWorkLine, 10) - 1 = 5 Then RadioButton準壁6.Checked = True
                ' A column 10 value of 7 to 53, or above 54, matches none of these lines, so the
                ' previous 準壁 button stays checked.
                If CadData(WWorkLine, 10) - 1 = 53 Then RadioButton準壁7.Checked = True
                ' Column 9 values other than 1 to 5 leave the previous 性能壁 button checked.
                If CadData(WWorkLine, 9) - 1 = 0 Then Radio性能壁準耐.Checked = True
                If CadData(WWorkLine, 9) - 1 = 1 Then Radio性能壁掃出.Checked = True
                If CadData(WWorkLine, 9) - 1 = 2 Then Radio性能壁腰大.Checked = True
                If CadData(WWorkLine, 9) - 1 = 3 Then Radio性能壁腰中.Checked = True
                If CadData(WWorkLine, 9) - 1 = 4 Then Radio性能壁小窓.Checked = True
                ' Label性能壁倍率 shows column 5 formatted with ml.khl, and only when the coordinates
                ' change.
                Label性能壁倍率.Text = Format(CadData(WWorkLine, 5), ml.khl)
                Button終了.Focus()
            End If
        ElseIf WorkSentakuSyile = 11 Then
            ' Mode 11 caches the record index in 読込設定1 rather than LastShownSelection.
            If 読込設定1 <> WWorkLine Then
                ' Type 12 enables the 火打 controls and disables and clears every 面材 option; type 13
                ' does the reverse. Any other record type only updates the cached index, so the
                ' controls keep the previous record's state.
                If CadData(WWorkLine, 0) = 12 Then   '火打
                    Group火打梁.Enabled = True : GroupBox25.Enabled = True : Radio火打金１.Enabled = True : Radio火打金２.Enabled = True : Radio火打金３.Enabled = True
                    Radio火打木１.Enabled = True : Radio火打木２.Enabled = True : Radio火打木３.Enabled = True : Text火打Ｘオフセット.Enabled = True : Text火打Ｙオフセット.Enabled = True
                    Group水平構面.Enabled = False
                    Radio面材１.Enabled = False : Radio面材２.Enabled = False : Radio面材３.Enabled = False
                    Radio面材４.Enabled = False : Radio面材５.Enabled = False : Radio面材６.Enabled = False : Radio面材７.Enabled = False : Radio面材８.Enabled = False : Radio面材９.Enabled = False : Radio面材１０.Enabled = False
                    Radio面材１１.Enabled = False : Radio面材１２.Enabled = False : Radio面材１３.Enabled = False : Radio面材１４.Enabled = False : Radio面材１５.Enabled = False : Radio面材１６.Enabled = False : Radio面材１７.Enabled = False
                    Radio面材１８.Enabled = False : Radio面材１９.Enabled = False : Radio面材２０.Enabled = False : Radio面材０.Enabled = False
                    Radio面材４１.Enabled = False : Radio面材４２.Enabled = False : Radio面材４３.Enabled = False : Radio面材４４.Enabled = False : Radio面材４５.Enabled = False
                    ' Every 面材 button is unchecked and its back colour reset, so no floor choice
                    ' from an earlier type 13 record stays visible while a type 12 record is
                    ' shown.
                    Radio面材１.Checked = False : Radio面材２.Checked = False : Radio面材３.Checked = False
                    Radio面材４.Checked = False : Radio面材５.Checked = False : Radio面材６.Checked = False : Radio面材７.Checked = False : Radio面材８.Checked = False : Radio面材９.Checked = False : Radio面材１０.Checked = False
                    Radio面材１１.Checked = False : Radio面材１２.Checked = False : Radio面材１３.Checked = False : Radio面材１４.Checked = False : Radio面材１５.Checked = False : Radio面材１６.Checked = False : Radio面材１７.Checked = False
                    Radio面材１８.Checked = False : Radio面材１９.Checked = False : Radio面材２０.Checked = False : Radio面材０.Checked = False
                    Radio面材４１.Checked = False : Radio面材４２.Checked = False : Radio面材４３.Checked = False : Radio面材４４.Checked = False : Radio面材４５.Checked = False

                    Radio面材１.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材２.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材３.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Radio面材４.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材５.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材６.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材７.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材８.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材９.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材１０.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Radio面材１１.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材１２.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材１３.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材１４.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材１５.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材１６.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材１７.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Radio面材１８.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材１９.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材２０.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材０.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Radio面材４１.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材４２.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材４３.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材４４.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio面材４５.BackColor = Color.FromKnownColor(KnownColor.Control)

                    ' Column 9 values 0 to 2 are metal and 3 to 5 are timber. Any other value
                    ' leaves the previous check.
                    If CadData(WWorkLine, 9) = 0 Then Radio火打金１.Checked = True
                    If CadData(WWorkLine, 9) = 1 Then Radio火打金２.Checked = True
                    If CadData(WWorkLine, 9) = 2 Then Radio火打金３.Checked = True
                    If CadData(WWorkLine, 9) = 3 Then Radio火打木１.Checked = True
                    If CadData(WWorkLine, 9) = 4 Then Radio火打木２.Checked = True
                    If CadData(WWorkLine, 9) = 5 Then Radio火打木３.Checked = True

                ElseIf CadData(WWorkLine, 0) = 13 Then   '面材
                    ' The 火打 buttons are unchecked and recoloured, and the offsets are set to ml.җ
                    ' and disabled, so a 火打 offset typed earlier is discarded when a type 13
                    ' record is loaded.
                    Group火打梁.Enabled = False : GroupBox25.Enabled = False : Radio火打金１.Enabled = False : Radio火打金２.Enabled = False : Radio火打金３.Enabled = False
                    Radio火打木１.Enabled = False : Radio火打木２.Enabled = False : Radio火打木３.Enabled = False : Radio火打金１.Checked = False
                    Radio火打金２.Checked = False : Radio火打金３.Checked = False : Radio火打木１.Checked = False : Radio火打木２.Checked = False : Radio火打木３.Checked = False
                    Radio火打金１.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio火打金２.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio火打金３.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Radio火打木１.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio火打木２.BackColor = Color.FromKnownColor(KnownColor.Control) : Radio火打木３.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Text火打Ｘオフセット.Text = ml.җ : Text火打Ｙオフセット.Text = ml.җ
                    Text火打Ｘオフセット.Enabled = False : Text火打Ｙオフセット.Enabled = False
                    Group水平構面.Enabled = True

                    ' 面材１ to ２０ and ０ are enabled for every type 13 record, while 41 to 45 depend
                    ' on TokuYukaSiyo below.
                    Radio面材１.Enabled = True : Radio面材２.Enabled = True : Radio面材３.Enabled = True
                    Radio面材４.Enabled = True : Radio面材５.Enabled = True : Radio面材６.Enabled = True : Radio面材７.Enabled = True : Radio面材８.Enabled = True : Radio面材９.Enabled = True : Radio面材１０.Enabled = True
                    Radio面材１１.Enabled = True : Radio面材１２.Enabled = True : Radio面材１３.Enabled = True : Radio面材１４.Enabled = True : Radio面材１５.Enabled = True : Radio面材１６.Enabled = True : Radio面材１７.Enabled = True
                    Radio面材１８.Enabled = True : Radio面材１９.Enabled = True : Radio面材２０.Enabled = True : Radio面材０.Enabled = True

                    ' Special floor options 41 to 45 are enabled only when their TokuYukaSiyo row
                    ' has a name and a nonzero value.
                    If TokuYukaSiyo(0, 0) = "" Or Val(TokuYukaSiyo(0, 1)) = 0 Then Radio面材４１.Enabled = False Else Radio面材４１.Enabled = True
                    If TokuYukaSiyo(1, 0) = "" Or Val(TokuYukaSiyo(1, 1)) = 0 Then Radio面材４２.Enabled = False Else Radio面材４２.Enabled = True
                    If TokuYukaSiyo(2, 0) = "" Or Val(TokuYukaSiyo(2, 1)) = 0 Then Radio面材４３.Enabled = False Else Radio面材４３.Enabled = True
                    If TokuYukaSiyo(3, 0) = "" Or Val(TokuYukaSiyo(3, 1)) = 0 Then Radio面材４４.Enabled = False Else Radio面材４４.Enabled = True
                    If TokuYukaSiyo(4, 0) = "" Or Val(TokuYukaSiyo(4, 1)) = 0 Then Radio面材４５.Enabled = False Else Radio面材４５.Enabled = True

                    ' Column 10 values 1 to 20 select 面材１ to ２０ and 21 selects 面材０. Values 22 to
                    ' 26 select 41 to 45; for example 23-1=22 picks 面材４２.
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
                読込設定1 = WWorkLine
                Button終了.Focus()
            End If
        ElseIf WorkSentakuSyile = 2 And WorkStyle = 6 Then  '芯、任意線の名前編集
            ' This branch has no cache and rebuilds the label from SinData on every tick, and its
            ' Exit Sub skips the marker drawing. A SinWorkLine of 0 or less clears both the label
            ' and Text任意軸名.
            If SinWorkLine > 0 Then
                ' SinData column 0 of 1 uses the X naming settings and 2 uses the Y settings. Any
                ' other value leaves Label通り芯元 unchanged.
                If SinData(SinWorkLine, 0) = 1 Then
                    If maincad.デフォルトToolStripMenuItem.Checked = True Then
                        ' With the default menu item checked or XJikumei 0, the name is the prefix
                        ' plus the number. XJikumei 3 uses the number alone.
                        WorkFami = ml.kjh & SinData(SinWorkLine, 9)
                    ElseIf XJikumei = 0 Then
                        WorkFami = ml.kjh & SinData(SinWorkLine, 9)
                    ElseIf XJikumei = 3 Then
                        WorkFami = SinData(SinWorkLine, 9)
                    Else
                        ' JikumeiHoko and JikumeiSuji must be set before JikumeiHenko, whose
                        ' result is then read from JikuNameHen.
                        JikumeiHoko = 1 : JikumeiSuji = SinData(SinWorkLine, 9) : JikumeiHenko() : WorkFami = JikuNameHen
                    End If
                    Label通り芯元.Text = WorkFami
                ElseIf SinData(SinWorkLine, 0) = 2 Then
                    If maincad.デフォルトToolStripMenuItem.Checked = True Then
                        ' The Y side mirrors the X side with its own prefix and YJikumei. It sets
                        ' JikumeiHoko to 2 before the same conversion call.
                        WorkFami = ml.kji & SinData(SinWorkLine, 9)
                    ElseIf YJikumei = 0 Then
                        WorkFami = ml.kji & SinData(SinWorkLine, 9)
                    ElseIf YJikumei = 3 Then
                        WorkFami = SinData(SinWorkLine, 9)
                    Else
                        JikumeiHoko = 2 : JikumeiSuji = SinData(SinWorkLine, 9) : JikumeiHenko() : WorkFami = JikuNameHen
                    End If
                    Label通り芯元.Text = WorkFami
                End If
            Else
                Label通り芯元.Text = "" : Text任意軸名.Text = ""
            End If
            Exit Sub

        ElseIf WorkSentakuSyile = 12 Then
            ' Mode 12 follows the wall rules for orientation, length and reference point. It
            ' differs in tying Label4 to Button7 and in setting neither the 性能壁倍率 nor the 面材
            ' label.
            If LastShownSelection(0) <> WWxx1 Or LastShownSelection(1) <> WWxx2 Or LastShownSelection(2) <> WWyy1 Or LastShownSelection(3) <> WWyy2 Then
                LastShownSelection(0) = WWxx1 : LastShownSelection(1) = WWxx2 : LastShownSelection(2) = WWyy1 : LastShownSelection(3) = WWyy2
                Call 基準位置表示()
                Radio基準ＬＵ.Visible = False : Radio基準ＬＭ.Visible = False : Radio基準ＬＤ.Visible = False
                Radio基準ＣＵ.Visible = False : Radio基準ＣＭ.Visible = False : Radio基準ＣＤ.Visible = False
                Radio基準ＲＵ.Visible = False : Radio基準ＲＭ.Visible = False : Radio基準ＲＤ.Visible = False
                Radio基準ＣＭ.Enabled = False
                Radio基準ＣＭ.BackColor = Color.Gray
                If WWxx1 = WWxx2 Then
                    Radio基準ＣＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＣＤ.Visible = True
                    TextＹ方向長.Enabled = True : TextＸ方向長.Enabled = False : Text斜め軸長.Enabled = False
                    TextＸ方向増減.Enabled = False : TextＸ方向増減.Text = ml.җ : TextＹ方向増減.Enabled = True : TextＹ方向増減.Text = ml.җ : Text斜め軸増減.Enabled = False : Text斜め軸増減.Text = ml.җ
                    Button1.Enabled = False : Button2.Enabled = True : Button3.Enabled = False : Button4.Enabled = False : Button5.Enabled = True : Button6.Enabled = False
                    Label2.Enabled = False : Label3.Enabled = True : Label6.Enabled = True
                ElseIf WWyy1 = WWyy2 Then
                    Radio基準ＬＭ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＭ.Visible = True
                    TextＸ方向長.Enabled = True : TextＹ方向長.Enabled = False : Text斜め軸長.Enabled = False
                    TextＸ方向増減.Enabled = True : TextＸ方向増減.Text = ml.җ : TextＹ方向増減.Enabled = False : TextＹ方向増減.Text = ml.җ : Text斜め軸増減.Enabled = False : Text斜め軸増減.Text = ml.җ
                    Button1.Enabled = True : Button2.Enabled = False : Button3.Enabled = False : Button4.Enabled = True : Button5.Enabled = False : Button6.Enabled = False
                    Label2.Enabled = True : Label3.Enabled = False : Label6.Enabled = True
                Else
                    If WWyy1 < WWyy2 Then
                        If WWxx1 < WWxx2 Then
                            Radio基準ＬＤ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＵ.Visible = True
                        Else
                            Radio基準ＬＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＤ.Visible = True
                        End If
                    ElseIf WWyy1 > WWyy2 Then
                        If WWxx1 < WWxx2 Then
                            Radio基準ＬＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＤ.Visible = True
                        Else
                            Radio基準ＬＤ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＵ.Visible = True
                        End If
                    End If
                    TextＸ方向長.Enabled = True : TextＹ方向長.Enabled = True : Text斜め軸長.Enabled = True
                    TextＸ方向増減.Enabled = True : TextＸ方向増減.Text = ml.җ : TextＹ方向増減.Enabled = True : TextＹ方向増減.Text = ml.җ : Text斜め軸増減.Enabled = True : Text斜め軸増減.Text = ml.җ
                    Button1.Enabled = True : Button2.Enabled = True : Button3.Enabled = True : Button4.Enabled = True : Button5.Enabled = True : Button6.Enabled = True
                    Label2.Enabled = True : Label3.Enabled = True : Label6.Enabled = True
                End If
                StoredNanameLength = Fix((Math.Sqrt(Math.Abs(WWxx1 - WWxx2) ^ 2 + Math.Abs(WWyy1 - WWyy2) ^ 2) + 0.01) * 10) / 10
                StoredXLength = WWxx2 - WWxx1 : StoredYLength = WWyy2 - WWyy1
                Text斜め軸長.Text = Format(StoredNanameLength, ml.җ)
                ' In a single-line If, every statement after Then up to Else belongs to the Then
                ' part, so Label4 is disabled and enabled together with Button7.
                If StoredXLength = 0 Or StoredYLength = 0 Or StoredNanameLength = 0 Then Button7.Enabled = False : Label4.Enabled = False Else Button7.Enabled = True : Label4.Enabled = True
                If Kijunten <> 0 Then
                    If Kijunten = 8 And Radio基準ＬＵ.Enabled = False Then GoTo Line12
                    If Kijunten = 3 And Radio基準ＬＭ.Enabled = False Then GoTo Line12
                    If Kijunten = 7 And Radio基準ＬＤ.Enabled = False Then GoTo Line12
                    If Kijunten = 1 And Radio基準ＣＵ.Enabled = False Then GoTo Line12
                    If Kijunten = 2 And Radio基準ＣＤ.Enabled = False Then GoTo Line12
                    If Kijunten = 5 And Radio基準ＲＵ.Enabled = False Then GoTo Line12
                    If Kijunten = 4 And Radio基準ＲＭ.Enabled = False Then GoTo Line12
                    If Kijunten = 6 And Radio基準ＲＤ.Enabled = False Then GoTo Line12

                    If Kijunten = 8 And Radio基準ＬＵ.Visible = False Then GoTo Line12
                    If Kijunten = 3 And Radio基準ＬＭ.Visible = False Then GoTo Line12
                    If Kijunten = 7 And Radio基準ＬＤ.Visible = False Then GoTo Line12
                    If Kijunten = 1 And Radio基準ＣＵ.Visible = False Then GoTo Line12
                    If Kijunten = 2 And Radio基準ＣＤ.Visible = False Then GoTo Line12
                    If Kijunten = 5 And Radio基準ＲＵ.Visible = False Then GoTo Line12
                    If Kijunten = 4 And Radio基準ＲＭ.Visible = False Then GoTo Line12
                    If Kijunten = 6 And Radio基準ＲＤ.Visible = False Then GoTo Line12
                    GoTo Line13
                End If
Line12:         If WWxx1 = WWxx2 Then
                    Kijunten = 1 : Radio基準ＣＵ.Checked = True
                    GoTo Line14
                ElseIf WWyy1 = WWyy2 Then
                    Kijunten = 3 : Radio基準ＬＭ.Checked = True
                    GoTo Line14
                End If
                If WWyy1 < WWyy2 Then
                    If WWxx1 < WWxx2 Then
                        If Kijunten <> 5 And Kijunten <> 7 Then
                            Kijunten = 5
                            Radio基準ＲＵ.Checked = True
                        End If
                    Else
                        If Kijunten <> 6 And Kijunten <> 8 Then
                            Kijunten = 6
                            Radio基準ＲＤ.Checked = True
                        End If
                    End If
                ElseIf WWyy1 > WWyy2 Then
                    If WWxx1 < WWxx2 Then
                        If Kijunten <> 6 And Kijunten <> 8 Then
                            Kijunten = 6
                            Radio基準ＲＤ.Checked = True
                        End If
                    Else
                        If Kijunten <> 5 And Kijunten <> 7 Then
                            Kijunten = 5
                            Radio基準ＲＵ.Checked = True
                        End If
                    End If
                End If
                GoTo Line14
Line13:         If Kijunten = 8 Then Radio基準ＬＵ.Checked = True
                If Kijunten = 3 Then Radio基準ＬＭ.Checked = True
                If Kijunten = 7 Then Radio基準ＬＤ.Checked = True
                If Kijunten = 1 Then Radio基準ＣＵ.Checked = True
                If Kijunten = 0 Then Radio基準ＣＭ.Checked = True
                If Kijunten = 2 Then Radio基準ＣＤ.Checked = True
                If Kijunten = 5 Then Radio基準ＲＵ.Checked = True
                If Kijunten = 4 Then Radio基準ＲＭ.Checked = True
                If Kijunten = 6 Then Radio基準ＲＤ.Checked = True
Line14:         Button終了.Focus()
            End If

        ElseIf WorkSentakuSyile = 13 Then
            ' LastShownSelection(4) adds the KabetyoData value, so a change there alone also triggers a refresh.
            If LastShownSelection(0) <> WWxx1 Or LastShownSelection(1) <> WWxx2 Or LastShownSelection(2) <> WWyy1 Or LastShownSelection(3) <> WWyy2 Or LastShownSelection(4) <> KabetyoData(WWorkLine, 6) Then
                ' 壁長さ属性編集 runs only when the geometry or column 6 of KabetyoData for this record
                ' changes. This branch sets no other control, and the marker is still drawn below.
                LastShownSelection(0) = WWxx1 : LastShownSelection(1) = WWxx2 : LastShownSelection(2) = WWyy1 : LastShownSelection(3) = WWyy2 : LastShownSelection(4) = KabetyoData(WWorkLine, 6)
                Call 壁長さ属性編集()
            End If
        ElseIf WorkSentakuSyile = 20 Then
            ' Mode 20 re-enables these groups on every tick. Group壁仕様 is hidden both before and
            ' after the refresh.
            Group基準点.Enabled = True
            Group大きさ.Enabled = True
            Group基準座標.Enabled = True
            Group筋かい方向.Enabled = True
            Group壁仕様.Visible = False
            If LastShownSelection(0) <> WWxx1 Or LastShownSelection(1) <> WWxx2 Or LastShownSelection(2) <> WWyy1 Or LastShownSelection(3) <> WWyy2 Then
                LastShownSelection(0) = WWxx1 : LastShownSelection(1) = WWxx2 : LastShownSelection(2) = WWyy1 : LastShownSelection(3) = WWyy2
                Call 基準位置表示()

                ' Column 7 value 1 selects 分割. Column 7 and column 8 both equal to 2 select 小梁.
                ' Anything else selects 大梁.
                If BunkatuData(WWorkLine, 7) = 1 Then
                    Radio柱負担分割.Checked = True
                ElseIf BunkatuData(WWorkLine, 7) = 2 And BunkatuData(WWorkLine, 8) = 2 Then
                    Radio柱負担小梁.Checked = True
                Else
                    Radio柱負担大梁.Checked = True
                End If

                Radio基準ＬＵ.Visible = False : Radio基準ＬＭ.Visible = False : Radio基準ＬＤ.Visible = False
                Radio基準ＣＵ.Visible = False : Radio基準ＣＭ.Visible = False : Radio基準ＣＤ.Visible = False
                Radio基準ＲＵ.Visible = False : Radio基準ＲＭ.Visible = False : Radio基準ＲＤ.Visible = False
                Radio基準ＣＭ.Enabled = False
                Radio基準ＣＭ.BackColor = Color.Gray
                If WWxx1 = WWxx2 Then
                    Radio基準ＣＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＣＤ.Visible = True
                    TextＹ方向長.Enabled = True : TextＸ方向長.Enabled = False : Text斜め軸長.Enabled = False
                    TextＸ方向増減.Enabled = False : TextＸ方向増減.Text = ml.җ : TextＹ方向増減.Enabled = True : TextＹ方向増減.Text = ml.җ : Text斜め軸増減.Enabled = False : Text斜め軸増減.Text = ml.җ
                    Button1.Enabled = False : Button2.Enabled = True : Button3.Enabled = False : Button4.Enabled = False : Button5.Enabled = True : Button6.Enabled = False
                    Label2.Enabled = False : Label3.Enabled = True : Label6.Enabled = True
                ElseIf WWyy1 = WWyy2 Then
                    Radio基準ＬＭ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＭ.Visible = True
                    TextＸ方向長.Enabled = True : TextＹ方向長.Enabled = False : Text斜め軸長.Enabled = False
                    TextＸ方向増減.Enabled = True : TextＸ方向増減.Text = ml.җ : TextＹ方向増減.Enabled = False : TextＹ方向増減.Text = ml.җ : Text斜め軸増減.Enabled = False : Text斜め軸増減.Text = ml.җ
                    Button1.Enabled = True : Button2.Enabled = False : Button3.Enabled = False : Button4.Enabled = True : Button5.Enabled = False : Button6.Enabled = False
                    Label2.Enabled = True : Label3.Enabled = False : Label6.Enabled = True
                Else
                    If WWyy1 < WWyy2 Then
                        If WWxx1 < WWxx2 Then
                            Radio基準ＬＤ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＵ.Visible = True
                        Else
                            Radio基準ＬＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＤ.Visible = True
                        End If
                    ElseIf WWyy1 > WWyy2 Then
                        If WWxx1 < WWxx2 Then
                            Radio基準ＬＵ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＤ.Visible = True
                        Else
                            Radio基準ＬＤ.Visible = True : Radio基準ＣＭ.Visible = True : Radio基準ＲＵ.Visible = True
                        End If
                    End If
                    TextＸ方向長.Enabled = True : TextＹ方向長.Enabled = True : Text斜め軸長.Enabled = True
                    TextＸ方向増減.Enabled = True : TextＸ方向増減.Text = ml.җ : TextＹ方向増減.Enabled = True : TextＹ方向増減.Text = ml.җ : Text斜め軸増減.Enabled = True : Text斜め軸増減.Text = ml.җ
                    Button1.Enabled = True : Button2.Enabled = True : Button3.Enabled = True : Button4.Enabled = True : Button5.Enabled = True : Button6.Enabled = True
                    Label2.Enabled = True : Label3.Enabled = True : Label6.Enabled = True
                End If
                StoredNanameLength = Fix((Math.Sqrt(Math.Abs(WWxx1 - WWxx2) ^ 2 + Math.Abs(WWyy1 - WWyy2) ^ 2) + 0.01) * 10) / 10
                StoredXLength = WWxx2 - WWxx1 : StoredYLength = WWyy2 - WWyy1
                Text斜め軸長.Text = Format(StoredNanameLength, ml.җ)
                ' Mode 20 sets Label2, Label3 and Label6 as mode 12 does, but toggles Button7
                ' alone, without Label4. Its reference-point handling matches the wall branch,
                ' with Line15 as the fallback and Line17 as the common end.
                If StoredXLength = 0 Or StoredYLength = 0 Or StoredNanameLength = 0 Then Button7.Enabled = False Else Button7.Enabled = True
                If Kijunten <> 0 Then
                    If Kijunten = 8 And Radio基準ＬＵ.Enabled = False Then GoTo Line15
                    If Kijunten = 3 And Radio基準ＬＭ.Enabled = False Then GoTo Line15
                    If Kijunten = 7 And Radio基準ＬＤ.Enabled = False Then GoTo Line15
                    If Kijunten = 1 And Radio基準ＣＵ.Enabled = False Then GoTo Line15
                    If Kijunten = 2 And Radio基準ＣＤ.Enabled = False Then GoTo Line15
                    If Kijunten = 5 And Radio基準ＲＵ.Enabled = False Then GoTo Line15
                    If Kijunten = 4 And Radio基準ＲＭ.Enabled = False Then GoTo Line15
                    If Kijunten = 6 And Radio基準ＲＤ.Enabled = False Then GoTo Line15

                    If Kijunten = 8 And Radio基準ＬＵ.Visible = False Then GoTo Line15
                    If Kijunten = 3 And Radio基準ＬＭ.Visible = False Then GoTo Line15
                    If Kijunten = 7 And Radio基準ＬＤ.Visible = False Then GoTo Line15
                    If Kijunten = 1 And Radio基準ＣＵ.Visible = False Then GoTo Line15
                    If Kijunten = 2 And Radio基準ＣＤ.Visible = False Then GoTo Line15
                    If Kijunten = 5 And Radio基準ＲＵ.Visible = False Then GoTo Line15
                    If Kijunten = 4 And Radio基準ＲＭ.Visible = False Then GoTo Line15
                    If Kijunten = 6 And Radio基準ＲＤ.Visible = False Then GoTo Line15
                    GoTo Line16
                End If
Line15:         If WWxx1 = WWxx2 Then
                    Kijunten = 1 : Radio基準ＣＵ.Checked = True
                    GoTo Line17
                ElseIf WWyy1 = WWyy2 Then
                    Kijunten = 3 : Radio基準ＬＭ.Checked = True
                    GoTo Line17
                End If
                If WWyy1 < WWyy2 Then
                    If WWxx1 < WWxx2 Then
                        If Kijunten <> 5 And Kijunten <> 7 Then
                            Kijunten = 5
                            Radio基準ＲＵ.Checked = True
                        End If
                    Else
                        If Kijunten <> 6 And Kijunten <> 8 Then
                            Kijunten = 6
                            Radio基準ＲＤ.Checked = True
                        End If
                    End If
                ElseIf WWyy1 > WWyy2 Then
                    If WWxx1 < WWxx2 Then
                        If Kijunten <> 6 And Kijunten <> 8 Then
                            Kijunten = 6
                            Radio基準ＲＤ.Checked = True
                        End If
                    Else
                        If Kijunten <> 5 And Kijunten <> 7 Then
                            Kijunten = 5
                            Radio基準ＲＵ.Checked = True
                        End If
                    End If
                End If
                GoTo Line17
Line16:         If Kijunten = 8 Then Radio基準ＬＵ.Checked = True
                If Kijunten = 3 Then Radio基準ＬＭ.Checked = True
                If Kijunten = 7 Then Radio基準ＬＤ.Checked = True
                If Kijunten = 1 Then Radio基準ＣＵ.Checked = True
                If Kijunten = 0 Then Radio基準ＣＭ.Checked = True
                If Kijunten = 2 Then Radio基準ＣＤ.Checked = True
                If Kijunten = 5 Then Radio基準ＲＵ.Checked = True
                If Kijunten = 4 Then Radio基準ＲＭ.Checked = True
                If Kijunten = 6 Then Radio基準ＲＤ.Checked = True
Line17:         Button終了.Focus()
            End If
            Group壁仕様.Visible = False
        Else
            ' For modes not listed above, geometry editing is disabled unless spec loading is
            ' active.
            If SiyoYomikomiChk = False Then
                Group基準点.Enabled = False
                Group壁倍率.Enabled = False
                Check仕様読込.Enabled = False
                Group大きさ.Enabled = False
                Group基準座標.Enabled = False
                Button設定.Enabled = False
            End If
        End If
        ' No marker is drawn for triangle, polygon or rotated selections, for mode 10 with
        ' triangles, or for the zone, point and brace/panel modes.
        If WorkSentakuSyile = 0 And (SentakuKaku3Count > 0 Or SentakuTakakuYukaCount > 0 Or SentakuKaku4Count > 0 And KaitenChk) Then
            Exit Sub
        End If
        ' Mode 10 draws the marker unless a triangle is selected; polygons and rotated items in
        ' mode 10 still get it.
        If WorkSentakuSyile = 10 And SentakuKaku3Count > 0 Then Exit Sub
        ' Modes 3, 8 and 11 always return here. The marker is drawn for modes 0, 1, 4, 6, 9, 12,
        ' 13 and 20 and for unlisted modes, subject to the tests above and unless WorkStyle is 35.
        If WorkSentakuSyile = 3 Or WorkSentakuSyile = 8 Or WorkSentakuSyile = 11 Then
            Exit Sub
        End If
        ' CreateGraphics draws straight onto the board without persisting, so the next repaint
        ' erases the marker. It is redrawn on every tick.
        If WorkStyle <> 35 Then
            ' Only entries 1 and 2 of 基準点座標 are used, for X and Y; entry 0 stays 0.
            Dim 基準点座標(2) As Integer
            ' RGB(0, 0, 255) passed through ColorTranslator.FromOle gives pure blue.
            Dim 基準点ペン As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
            図面描画Graphics = maincad.main_bord.CreateGraphics()
            ' The board's current width and height are stored in X軸方向計数 and Y軸方向計数 on each draw,
            ' and the origin below is computed from them.
            X軸方向計数 = maincad.main_bord.Width
            ' Because the pen width and circle size are in model units, scaleFactor sets their
            ' size on screen. With a scaleFactor of 0.1, the 50-unit pen draws 5 pixels wide and
            ' the 100-unit circle appears 10 pixels across.
            Y軸方向計数 = maincad.main_bord.Height
            ' The origin moves to the board centre plus GentenX/GentenY fractions of its size. For
            ' a width of 800 and GentenX 0.1 that is 400+80=480.
            図面描画Graphics.TranslateTransform(CSng(X軸方向計数 / 2 + X軸方向計数 * GentenX), CSng(Y軸方向計数 / 2 + Y軸方向計数 * GentenY))
            ' The negative Y scale makes model Y increase upward. The pen width and circle size
            ' below are in model units.
            図面描画Graphics.ScaleTransform(CSng(scaleFactor), CSng(-scaleFactor))
            基準点座標(1) = Int(Val(TextＸ座標基準.Text))
            基準点座標(2) = Int(Val(TextＹ座標基準.Text))
            基準点ペン.Width = 50
            ' Int floors the text value, so "12.7" gives 12 and "-12.7" gives -13. A blank box
            ' gives 0 and puts the marker at the origin. The circle is 100 across and centred on
            ' the point, and is skipped while rotating.
            If KaitenChk = False Then
                図面描画Graphics.DrawEllipse(基準点ペン, 基準点座標(1) - 50, 基準点座標(2) - 50, 100, 100)
            End If
        End If
    End Sub
End Class
