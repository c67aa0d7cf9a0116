' Click handlers for the main drawing form's display menu, which switch drawing options and open
' result windows. Most toggles invert their menu item's Checked state and then call GamenSaihyoji,
' so the redraw picks up the new check marks. Some toggles are gated on the work mode in
' WorkSentakuSyile or on flags such as SetugoKekkaKeisanCHK and KyoyoHensinChk. Handlers that open
' another form (SetugoKekka, SankozuSansyo, kankyo) first disable the main menus, panels and
' drawing board, then set a selector such as KekkaFormChk, Sankozu or KankyoChk just before Show.
' Shared fields such as KabeSiyoHyoji, KanaHyojiCHK and SetugoHeimenChk carry the chosen modes to
' the drawing code.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing
Imports VB = Microsoft.VisualBasic

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handler inverts Checked itself, so the menu item's check mark is the only stored state
    ''' for the room-name layer.
    ''' </summary>
    Private Sub 部屋名表示ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 部屋名表示ToolStripMenuItem.Click

        If 部屋名表示ToolStripMenuItem.Checked Then
            部屋名表示ToolStripMenuItem.Checked = False
        Else
            部屋名表示ToolStripMenuItem.Checked = True
        End If
        ' The redraw comes after the toggle, so the drawing matches the new check mark.
        Call GamenSaihyoji()

    End Sub

    Private Sub 準耐壁倍率ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 準耐壁倍率ToolStripMenuItem.Click

        If 準耐壁倍率ToolStripMenuItem.Checked Then
            準耐壁倍率ToolStripMenuItem.Checked = False
        Else
            準耐壁倍率ToolStripMenuItem.Checked = True
        End If
        Call GamenSaihyoji()

    End Sub

    ''' <summary>
    ''' Both wall-display items share this handler, and sender.Tag picks the mode: 1 for standard
    ''' and 2 for diagonal. A Tag with any other value changes nothing. Each branch sets both check
    ''' marks, which keeps the two items mutually exclusive.
    ''' </summary>
    Private Sub 斜め壁表示ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 標準壁表示ToolStripMenuItem.Click, 斜め壁表示ToolStripMenuItem.Click

        Select Case sender.Tag
            Case Is = 1
                ' KabeSiyoHyoji 0 is the standard mode. The brace-direction handler reads it to
                ' choose LayoutSujikaiCountPanel for 0 or LayoutSujikaiLegendPanel for 1.
                KabeSiyoHyoji = 0
                Call LayoutSujikaiCountPanel()
                標準壁表示ToolStripMenuItem.Checked = True
                斜め壁表示ToolStripMenuItem.Checked = False
                ' The brace table shows only when the timber-frame radio, brace-direction display
                ' and sub-panel are all checked. If any one of them is off, the table is hidden.
                If Radio軸組工法.Checked = True And 筋かい方向表示ToolStripMenuItem.Checked = True Then
                    If サブパネルToolStripMenuItem.Checked = True Then
                        Panel筋かい表.Visible = True
                    Else
                        Panel筋かい表.Visible = False
                    End If
                Else
                    Panel筋かい表.Visible = False
                End If

                Call GamenSaihyoji()
            Case Is = 2
                ' Value 1 marks diagonal mode, which the brace-direction handler maps to
                ' LayoutSujikaiLegendPanel.
                KabeSiyoHyoji = 1
                標準壁表示ToolStripMenuItem.Checked = False
                斜め壁表示ToolStripMenuItem.Checked = True
                Call LayoutSujikaiLegendPanel()
                ' Outside work mode 1 the check marks and LayoutSujikaiLegendPanel() still take effect, but the table
                ' and redraw are skipped.
                If WorkSentakuSyile <> 1 Then Exit Sub
                ' In diagonal mode the table is shown without checking the sub-panel or
                ' brace-direction items, unlike the standard branch.
                Panel筋かい表.Visible = True
                Call GamenSaihyoji()
        End Select

    End Sub

    Private Sub 筋かい方向表示ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 筋かい方向表示ToolStripMenuItem.Click

        ' Turning this off hides the table only in standard mode (KabeSiyoHyoji 0). In diagonal
        ' mode the table stays visible.
        If 筋かい方向表示ToolStripMenuItem.Checked Then
            筋かい方向表示ToolStripMenuItem.Checked = False
            If KabeSiyoHyoji = 0 Then
                Panel筋かい表.Visible = False
            End If
        Else
            筋かい方向表示ToolStripMenuItem.Checked = True
            ' LayoutSujikaiCountPanel or LayoutSujikaiLegendPanel is run, matching the wall display mode, only in work mode 1.
            If WorkSentakuSyile = 1 Then
                If KabeSiyoHyoji = 0 Then
                    Call LayoutSujikaiCountPanel()
                ElseIf KabeSiyoHyoji = 1 Then
                    Call LayoutSujikaiLegendPanel()
                End If
                ' The table is shown again only while the sub-panel item is checked. The redraw
                ' below runs in every case.
                If サブパネルToolStripMenuItem.Checked = True Then
                    Panel筋かい表.Visible = True
                End If
            End If
        End If
        Call GamenSaihyoji()

    End Sub

    Private Sub 仕様番号表示ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 仕様番号表示ToolStripMenuItem.Click

        If 仕様番号表示ToolStripMenuItem.Checked Then
            仕様番号表示ToolStripMenuItem.Checked = False
        Else
            仕様番号表示ToolStripMenuItem.Checked = True
        End If
        Call GamenSaihyoji()

    End Sub

    ''' <summary>
    ''' The main menus, input panel, group boxes, tool strip and main_bord are disabled before
    ''' SetugoKekka opens with KekkaFormChk 2. Nothing in this handler enables them again.
    ''' </summary>
    Private Sub 耐力壁仕様一覧ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 耐力壁仕様一覧ToolStripMenuItem.Click

        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        Me.印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        ' DoEvents processes pending window messages, so the disabled menu items repaint before
        ' the remaining controls are locked and the form opens.
        Application.DoEvents()
        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        Me.GroupBox2.Enabled = False
        Me.ToolStrip1.Enabled = False
        main_bord.Enabled = False
        KekkaFormChk = 2
        SetugoKekka.Show()


    End Sub

    Private Sub 階高変更低減一覧ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 階高変更低減一覧ToolStripMenuItem.Click

        ' The list opens only when LineCount is non-zero and the relevant reduction counts are
        ' non-zero. Kaidate 0 checks KabeTeigen1Count alone, and Kaidate 1 needs both counts to be
        ' 0 to stop. For example, Kaidate 1 with counts 0 and 3 proceeds. Any other Kaidate value
        ' skips the count check.
        If LineCount = 0 Then Exit Sub
        If Kaidate = 0 Then
            If KabeTeigen1Count = 0 Then
                MessageBox.Show(ml.kp23, ml.kp24, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                Exit Sub
            End If
        ElseIf Kaidate = 1 Then
            If KabeTeigen1Count = 0 And KabeTeigen2Count = 0 Then
                MessageBox.Show(ml.kp23, ml.kp24, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        KekkaFormChk = 10
        SetugoKekka.Show()


    End Sub

    Private Sub 耐力壁配置確認ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 耐力壁配置確認ToolStripMenuItem.Click

        Call Taiteikakuninn()

    End Sub
    ''' <summary>
    ''' Shared by the bearing-wall placement item and the 直下壁柱 toggle. It sets Sankozu 1 and
    ''' SetugoKekkaHyoji 1, then locks the main window. CalcTyokaKabeRitu, CalcTyokaHasiraRitu and
    ''' CalcSumiKadoData run before SankozuSansyo.Show, so their results are computed before the
    ''' form appears.
    ''' </summary>
    Private Sub Taiteikakuninn()
        Sankozu = 1
        SetugoKekkaHyoji = 1
        Cursor.Current = Cursors.WaitCursor
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        Me.印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        Application.DoEvents()
        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        Me.GroupBox2.Enabled = False
        Me.ToolStrip1.Enabled = False
        main_bord.Enabled = False
        Call CalcTyokaKabeRitu()
        Call CalcTyokaHasiraRitu()
        Call CalcSumiKadoData()
        SankozuSansyo.Show()


    End Sub
    Private Sub 直下壁柱ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 直下壁柱ToolStripMenuItem.Click

        ' RadioButton当階 is forced on before the toggle, whichever way the toggle goes.
        RadioButton当階.Checked = True
        If 直下壁柱ToolStripMenuItem.Checked Then
            直下壁柱ToolStripMenuItem.Checked = False
        Else
            直下壁柱ToolStripMenuItem.Checked = True
            ' The placement check runs only when the item is being turned on, the building has
            ' more than one storey and work mode is 1.
            If Kaisu > 1 And WorkSentakuSyile = 1 Then
                Call Taiteikakuninn()
            End If
        End If
        ' The redraw happens in both directions, but only under the same storey-count and
        ' work-mode condition.
        If Kaisu > 1 And WorkSentakuSyile = 1 Then
            Call GamenSaihyoji()
        End If
    End Sub

    Private Sub 制震金具箇所数ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 制震金具箇所数ToolStripMenuItem.Click

        ' Sankozu 30 is set before SankozuSansyo opens. Unlike Taiteikakuninn, no calculation
        ' routine runs first.
        Sankozu = 30
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        Me.印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        Application.DoEvents()
        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        Me.GroupBox2.Enabled = False
        Me.ToolStrip1.Enabled = False
        main_bord.Enabled = False
        SankozuSansyo.Show()


    End Sub

    ''' <summary>
    ''' The menu item and サブパネルButton share this handler, and the menu item's Checked is the single
    ''' stored state. Only the table's visibility changes here, with no redraw, and the
    ''' brace-direction setting is not consulted.
    ''' </summary>
    Private Sub サブパネルToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles サブパネルToolStripMenuItem.Click, サブパネルButton.Click

        If サブパネルToolStripMenuItem.Checked Then
            サブパネルToolStripMenuItem.Checked = False
            Panel筋かい表.Visible = False
        Else
            サブパネルToolStripMenuItem.Checked = True
            Panel筋かい表.Visible = True
        End If

    End Sub

    Private Sub 金物平面表示ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 金物Ｎ値平面表示ToolStripMenuItem.Click, 金物い平面表示無ToolStripMenuItem.Click, 金物平面表示ToolStripMenuItem.Click, 金物数量一覧ToolStripMenuItem.Click

        ' Tag 1 is the main hardware plan display, 2 adds N values, 3 toggles SetugoHeimenChk and
        ' 4 opens the quantity list. KanaHyojiCHK is 1 for the plain display, 2 with N values and
        ' 3 when turned off. For example, turning the display on, then N values on, then the main
        ' item off gives 1, then 2, then 3.
        Select Case sender.Tag
            Case Is = 1
                ' Tags 1, 2 and 4 do nothing until SetugoKekkaKeisanCHK is True. Tag 3 has no such
                ' gate, but its item is disabled whenever the main display is switched off.
                If SetugoKekkaKeisanCHK = False Then Exit Sub
                If 金物平面表示ToolStripMenuItem.Checked Then
                    KanaHyojiCHK = 3
                    ' Switching the main display off also clears and disables the three sub-items
                    ' and resets SetugoHeimenChk, so nothing left checked outlives the main
                    ' display.
                    SetugoHeimenChk = 0
                    金物平面表示ToolStripMenuItem.Checked = False
                    金物Ｎ値平面表示ToolStripMenuItem.Checked = False
                    金物い平面表示無ToolStripMenuItem.Checked = False
                    金物Ｎ値平面表示ToolStripMenuItem.Enabled = False
                    金物い平面表示無ToolStripMenuItem.Enabled = False
                    金物数量一覧ToolStripMenuItem.Enabled = False
                Else
                    KanaHyojiCHK = 1
                    金物平面表示ToolStripMenuItem.Checked = True
                    金物Ｎ値平面表示ToolStripMenuItem.Enabled = True
                    金物い平面表示無ToolStripMenuItem.Enabled = True
                    金物数量一覧ToolStripMenuItem.Enabled = True
                End If
                Call GamenSaihyoji()

            Case Is = 2
                If SetugoKekkaKeisanCHK = False Then Exit Sub
                If 金物Ｎ値平面表示ToolStripMenuItem.Checked Then
                    ' Turning N values off returns to the plain display value rather than to 3.
                    KanaHyojiCHK = 1
                    金物Ｎ値平面表示ToolStripMenuItem.Checked = False
                Else
                    KanaHyojiCHK = 2
                    金物Ｎ値平面表示ToolStripMenuItem.Checked = True
                End If

                Call GamenSaihyoji()
            Case Is = 3
                If 金物い平面表示無ToolStripMenuItem.Checked Then
                    SetugoHeimenChk = 0
                    金物い平面表示無ToolStripMenuItem.Checked = False
                Else
                    SetugoHeimenChk = 1
                    金物い平面表示無ToolStripMenuItem.Checked = True
                End If

                Call GamenSaihyoji()
            Case Is = 4
                If SetugoKekkaKeisanCHK = False Then Exit Sub
                ファイルToolStripMenuItem.Enabled = False
                読込履歴ToolStripMenuItem.Enabled = False
                編集ToolStripMenuItem.Enabled = False
                通り芯編集ToolStripMenuItem.Enabled = False
                表示ToolStripMenuItem.Enabled = False
                Me.印刷ToolStripMenuItem.Enabled = False
                環境設定ToolStripMenuItem.Enabled = False
                ヘルプToolStripMenuItem.Enabled = False
                Application.DoEvents()
                Panel入力状態.Enabled = False
                GroupBox1.Enabled = False
                Me.GroupBox2.Enabled = False
                Me.ToolStrip1.Enabled = False
                main_bord.Enabled = False


                ' KankyoChk is cleared just before kankyo opens, after the same lock-out of the
                ' main window used by the other form-opening handlers.
                KankyoChk = False
                kankyo.Show()

        End Select


    End Sub

    Private Sub 一般表示ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 一般表示ToolStripMenuItem.Click, 一般バックデータ表示ToolStripMenuItem.Click, バックデータ表示ToolStripMenuItem.Click

        ' Tags 1 to 3 are three mutually exclusive display items, active only in work modes 0, 1,
        ' 3, 6 and 9. Clicking the item already checked keeps it checked but still redraws. In any
        ' other mode the click changes nothing.
        Select Case sender.Tag
            Case Is = 1
                If WorkSentakuSyile = 0 Or WorkSentakuSyile = 1 Or WorkSentakuSyile = 3 Or WorkSentakuSyile = 6 Or WorkSentakuSyile = 9 Then
                    If Not 一般表示ToolStripMenuItem.Checked Then
                        一般表示ToolStripMenuItem.Checked = True : 一般バックデータ表示ToolStripMenuItem.Checked = False : バックデータ表示ToolStripMenuItem.Checked = False
                    End If
                    Call GamenSaihyoji()
                End If
            Case Is = 2
                If WorkSentakuSyile = 0 Or WorkSentakuSyile = 1 Or WorkSentakuSyile = 3 Or WorkSentakuSyile = 6 Or WorkSentakuSyile = 9 Then
                    If Not 一般バックデータ表示ToolStripMenuItem.Checked Then
                        一般表示ToolStripMenuItem.Checked = False : 一般バックデータ表示ToolStripMenuItem.Checked = True : バックデータ表示ToolStripMenuItem.Checked = False
                    End If
                    Call GamenSaihyoji()
                End If
            Case Is = 3
                If WorkSentakuSyile = 0 Or WorkSentakuSyile = 1 Or WorkSentakuSyile = 3 Or WorkSentakuSyile = 6 Or WorkSentakuSyile = 9 Then
                    If Not バックデータ表示ToolStripMenuItem.Checked Then
                        一般表示ToolStripMenuItem.Checked = False : 一般バックデータ表示ToolStripMenuItem.Checked = False : バックデータ表示ToolStripMenuItem.Checked = True
                    End If
                    Call GamenSaihyoji()
                End If
        End Select
    End Sub

    Private Sub 床小屋裏床剛性入力時柱壁表示ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Click

        ' This toggle acts only in work modes 0, 6 and 11. In other modes the click is ignored and
        ' the check mark stays as it was.
        If WorkSentakuSyile = 0 Or WorkSentakuSyile = 6 Or WorkSentakuSyile = 11 Then
            If 床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Checked Then
                床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Checked = False
            Else
                床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Checked = True
            End If
            Call GamenSaihyoji()
        End If
    End Sub

    Private Sub 床剛性一覧表ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 床剛性一覧表ToolStripMenuItem.Click, Button水平構面床倍率一覧.Click

        ' The handler returns at once while SankoFormChk is True. Unlike the other form-opening
        ' handlers, it leaves the main menus enabled.
        If SankoFormChk = True Then Exit Sub
        Sankozu = 100
        SankozuSansyo.Show()

    End Sub

    Private Sub 床入力時塗床表示ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 床入力時塗床表示ToolStripMenuItem.Click

        ' This toggle acts only in work modes 0 and 6.
        If WorkSentakuSyile = 0 Or WorkSentakuSyile = 6 Then
            If 床入力時塗床表示ToolStripMenuItem.Checked Then
                床入力時塗床表示ToolStripMenuItem.Checked = False
            Else
                床入力時塗床表示ToolStripMenuItem.Checked = True
            End If
            Call GamenSaihyoji()
        End If
    End Sub

    Private Sub 小屋裏面積含床面積ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 小屋裏面積含床面積ToolStripMenuItem.Click

        ' This toggle acts only in work mode 0. It rewrites Label壁量Ｘ for the current storey
        ' (Kaisu) instead of redrawing. Unchecked shows 重床面積 and checked shows SumYukaMenseki,
        ' both formatted with ml.kfa.
        If WorkSentakuSyile = 0 Then
            If 小屋裏面積含床面積ToolStripMenuItem.Checked Then
                小屋裏面積含床面積ToolStripMenuItem.Checked = False
                Label壁量Ｘ.Text = Format(重床面積(Kaisu), ml.kfa)
            Else
                小屋裏面積含床面積ToolStripMenuItem.Checked = True
                Label壁量Ｘ.Text = Format(SumYukaMenseki(Kaisu), ml.kfa)
            End If
        End If


    End Sub

    Private Sub 床区画床剛性表示ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 床区画床剛性表示ToolStripMenuItem.Click

        If 床区画床剛性表示ToolStripMenuItem.Checked Then
            床区画床剛性表示ToolStripMenuItem.Checked = False
        Else
            床区画床剛性表示ToolStripMenuItem.Checked = True
        End If
        Call GamenSaihyoji()

    End Sub

    Private Sub 床剛性認識番号表示ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 床剛性認識番号表示ToolStripMenuItem.Click

        If 床剛性認識番号表示ToolStripMenuItem.Checked Then
            床剛性認識番号表示ToolStripMenuItem.Checked = False
        Else
            床剛性認識番号表示ToolStripMenuItem.Checked = True
        End If
        Call GamenSaihyoji()

    End Sub

    Private Sub 床剛性範囲下地塗ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 床剛性範囲下地塗ToolStripMenuItem.Click

        If 床剛性範囲下地塗ToolStripMenuItem.Checked Then
            床剛性範囲下地塗ToolStripMenuItem.Checked = False
        Else
            床剛性範囲下地塗ToolStripMenuItem.Checked = True
        End If
        Call GamenSaihyoji()

    End Sub

    Private Sub 許容偏心距離表示ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 許容偏心距離表示ToolStripMenuItem.Click

        ' The click is ignored until KyoyoHensinChk is True.
        If KyoyoHensinChk = False Then Exit Sub
        If 許容偏心距離表示ToolStripMenuItem.Checked Then
            許容偏心距離表示ToolStripMenuItem.Checked = False
        Else
            許容偏心距離表示ToolStripMenuItem.Checked = True
        End If
        Call GamenSaihyoji()

    End Sub

    ''' <summary>
    ''' Draws straight onto CanvasGraphics without a redraw: a red frame around the current storey's
    ''' extents, circles at the four corners and a label outside each corner. It then sets
    ''' JGHyojiChk, SetugoKekkaHyoji 2 and Sankozu 1, locks the main window and shows SankozuSansyo.
    ''' </summary>
    Private Sub 重心剛心の基点距離ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 重心剛心の基点距離ToolStripMenuItem.Click

        Dim kakomiPen As New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
        Dim Kakomi(4) As Integer
        Dim mojifonto As System.Drawing.Font
        Dim fontH As Integer
        Dim s As SizeF
        Dim OzTextX As Single
        Dim OzTextY As Single
        Dim sf As StringFormat
        Dim moji As String
        JGHyojiChk = True
        Cursor.Current = Cursors.WaitCursor
        Kakomi(1) = Int(MaxWidthX1(Kaisu))
        Kakomi(2) = Int(MaxWidthY1(Kaisu))
        ' Width and height come from rounding the extent differences. For example, X1 1000 and X2
        ' 10100.4 give a width of 9100.
        Kakomi(3) = Int(Math.Round(MaxWidthX2(Kaisu) - MaxWidthX1(Kaisu)))
        Kakomi(4) = Int(Math.Round(MaxWidthY2(Kaisu) - MaxWidthY1(Kaisu)))
        '外枠
        CanvasGraphics.DrawRectangle(kakomiPen, Kakomi(1), Kakomi(2), Kakomi(3), Kakomi(4))
        ' The pen is widened only after the frame is drawn, so the frame keeps the default 1-unit
        ' width and only the corner circles use 50.
        kakomiPen.Width = 50.0!
        ' Kakomi is reused to hold the two opposite corners rather than a size. Slots 3 and 4 now
        ' hold X2 and Y2.
        Kakomi(1) = Int(MaxWidthX1(Kaisu))
        Kakomi(2) = Int(MaxWidthY1(Kaisu))
        Kakomi(3) = Int(MaxWidthX2(Kaisu))
        Kakomi(4) = Int(MaxWidthY2(Kaisu))
        ' Each bounding box starts 50 units before the corner and is 100 wide, which centres a
        ' 100-diameter circle on the corner.
        CanvasGraphics.DrawEllipse(kakomiPen, Kakomi(1) - 50, Kakomi(2) - 50, 100, 100)
        CanvasGraphics.DrawEllipse(kakomiPen, Kakomi(1) - 50, Kakomi(4) - 50, 100, 100)
        CanvasGraphics.DrawEllipse(kakomiPen, Kakomi(3) - 50, Kakomi(4) - 50, 100, 100)
        CanvasGraphics.DrawEllipse(kakomiPen, Kakomi(3) - 50, Kakomi(2) - 50, 100, 100)
        fontH = 250
        ' The font stays at 250 while scaleFactor is at most 0.04. Above that it shrinks in
        ' inverse proportion: 0.08 gives Fix(125) = 125, and 0.5 gives 20. Math.Max keeps it at
        ' least 1.
        If scaleFactor > 0.04 Then fontH = Math.Max(1, Fix(fontH * 0.04 / scaleFactor))
        mojifonto = New System.Drawing.Font(ml.kty, fontH, FontStyle.Regular)
        sf = New StringFormat
        ' Flips Y for the labels, so every label Y below is negated. The same flip further down
        ' restores the transform, and the two calls must stay paired or later drawing on CanvasGraphics comes
        ' out mirrored.
        CanvasGraphics.ScaleTransform(1.0!, -1.0!)
        moji = ml.ozs
        s = CanvasGraphics.MeasureString(moji, mojifonto, 4000, sf)
        ' Subtracting the measured width right-aligns the label 80 units to the left of X1, so it
        ' sits outside the frame.
        OzTextX = Int(MaxWidthX1(Kaisu)) - 80 - Math.Round(s.Width, 0)
        ' Because of the flipped Y, drawing at -Y1 + 80 puts this label's text 80 units beyond Y1,
        ' on the side away from the frame.
        OzTextY = -Int(MaxWidthY1(Kaisu)) + 80
        CanvasGraphics.DrawString(moji, mojifonto, Brushes.Red, OzTextX, OzTextY)
        moji = ml.ozt
        s = CanvasGraphics.MeasureString(moji, mojifonto, 4000, sf)
        OzTextX = Int(MaxWidthX1(Kaisu)) - 80 - Math.Round(s.Width, 0)
        ' At the Y2 corners the text height is also subtracted, so after the flip the whole text
        ' block lies 80 units beyond Y2 instead of overlapping the frame.
        OzTextY = -Int(MaxWidthY2(Kaisu)) - 80 - Math.Round(s.Height, 0)
        CanvasGraphics.DrawString(moji, mojifonto, Brushes.Red, OzTextX, OzTextY)
        moji = ml.ozu
        s = CanvasGraphics.MeasureString(moji, mojifonto, 4000, sf)
        ' Labels at the X2 corners start 80 units to the right of X2, so no width adjustment is
        ' needed.
        OzTextX = Int(MaxWidthX2(Kaisu)) + 80
        OzTextY = -Int(MaxWidthY2(Kaisu)) - 80 - Math.Round(s.Height, 0)
        CanvasGraphics.DrawString(moji, mojifonto, Brushes.Red, OzTextX, OzTextY)
        moji = ml.ozv
        s = CanvasGraphics.MeasureString(moji, mojifonto, 4000, sf)
        OzTextX = Int(MaxWidthX2(Kaisu)) + 80
        OzTextY = -Int(MaxWidthY1(Kaisu)) + 80
        CanvasGraphics.DrawString(moji, mojifonto, Brushes.Red, OzTextX, OzTextY)

        CanvasGraphics.ScaleTransform(1.0!, -1.0!)
        ' The font, format and pen are created in this handler and are disposed once the drawing
        ' is done.
        sf.Dispose()
        mojifonto.Dispose()
        kakomiPen.Dispose()
        ' SetugoKekkaHyoji 2 distinguishes this view from Taiteikakuninn, which uses 1 with the
        ' same Sankozu 1.
        SetugoKekkaHyoji = 2
        Sankozu = 1
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        Me.印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        Application.DoEvents()
        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        Me.GroupBox2.Enabled = False
        Me.ToolStrip1.Enabled = False
        main_bord.Enabled = False
        ' The wait cursor is reset before SankozuSansyo opens.
        Cursor.Current = Cursors.Default
        SankozuSansyo.Show()

    End Sub

    Private Sub 表示座標範囲線表示ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 表示座標範囲線表示ToolStripMenuItem.Click

        If 表示座標範囲線表示ToolStripMenuItem.Checked Then
            表示座標範囲線表示ToolStripMenuItem.Checked = False
        Else
            表示座標範囲線表示ToolStripMenuItem.Checked = True
        End If
        Call GamenSaihyoji()

    End Sub

    Private Sub 建物外周３ｍ線表示ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 建物外周３ｍ線表示ToolStripMenuItem.Click

        If 建物外周３ｍ線表示ToolStripMenuItem.Checked Then
            建物外周３ｍ線表示ToolStripMenuItem.Checked = False
        Else
            建物外周３ｍ線表示ToolStripMenuItem.Checked = True
            ' The information message appears only when the line is being turned on.
            MessageBox.Show(ml.ozr, ml.kp24, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
        Call GamenSaihyoji()

    End Sub

    Private Sub List室名一覧_Click(sender As System.Object, e As System.EventArgs) Handles List室名一覧.Click

        ' An empty selection leaves Situmei1 holding its previous room name.
        If List室名一覧.SelectedItem Is Nothing Then
        Else
            Situmei1 = List室名一覧.SelectedItem.ToString


        End If
    End Sub

    Private Sub List風圧_Click(sender As System.Object, e As System.EventArgs) Handles List風圧.Click
        ' Any click on the list sets GaiyoSetteiCHK, even one that does not change the selection.
        GaiyoSetteiCHK = True
    End Sub

End Class
