' Sets up and tears down the calculation-result window that sits over the maincad form. On load it
' places the window from the coordinates saved in KoFormSettei(10, 0) and KoFormSettei(10, 1),
' stops maincad.Timer2, and sets which floor and display radios are checked and enabled from
' Kaisu, Kaidate, TaiSinTokyu and SumYukaMenseki. On closing it re-enables the maincad controls,
' restores the toolbar state for the current floor and restarts Timer2 if JidoHozonChk is set. It
' then saves the window position back into KoFormSettei for the next load. KeisanKekkaFormChk is
' True exactly while this form is between Load and FormClosing.
Imports System.Math
Partial Public Class keisan_kekka
    Inherits System.Windows.Forms.Form

    Private Sub keisan_kekka_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load



        ToolTip1.ShowAlways = True

        Me.Width = 881
        Me.Height = 650

        ' A stored value of 0 means no saved position, so the window is centred horizontally over
        ' maincad. For example, with maincad.Left = 100 and Width = 1000: Int(100 + 119 / 2) =
        ' 159. With Left = 0 and Width = 800: Int(-40.5) = -41, which is clamped to 0. A window
        ' saved at exactly Left 0 is therefore re-centred.
        If KoFormSettei(10, 0) = 0 Then
            Me.Left = Int(maincad.Left + (maincad.Width - Me.Width) / 2)
            If Me.Left < 0 Then
                Me.Left = 0
            End If
        Else
            Me.Left = KoFormSettei(10, 0)
        End If

        If KoFormSettei(10, 1) = 0 Then
            Me.Top = maincad.Top + 10
        Else
            Me.Top = KoFormSettei(10, 1)
        End If

        ' Any one failing condition resets both saved coordinates and restores the default
        ' placement. For example, with HyojiGamenW = 1280 and a saved Left of 500, 500 + 881 =
        ' 1381 exceeds 1280.
        If HyojiGamenW < Me.Width + Me.Left Or HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then
            KoFormSettei(10, 0) = 0
            Me.Left = Int(maincad.Left + (maincad.Width - Me.Width) / 2)
            If Me.Left < 0 Then
                Me.Left = 0
            End If
            KoFormSettei(10, 1) = 0
            Me.Top = maincad.Top + 10
        End If

        KeisanKekkaFormChk = True
        ' Stopped while this window is open; FormClosing restarts it only when JidoHozonChk is
        ' True.
        maincad.Timer2.Enabled = False

        If TaiSinTokyu = 1 Then
            Radio性能表示.Enabled = False
        Else
            Radio性能表示.Enabled = True
        End If


        Radio一般計算.Checked = True

        Dim I As Integer
        ' The three group boxes stay visible only if some row from 1 to LineCount has 41 in column
        ' 0. The GoTo skips the hiding as soon as one such row is found.
        For I = 1 To LineCount
            If CadData(I, 0) = 41 Then
                GoTo jump0
            End If
        Next I
        GroupBox18.Visible = False
        GroupBox19.Visible = False
        GroupBox20.Visible = False
jump0:
        ' Only the radio matching Kaisu 1, 2 or 3 is checked. Any other value leaves the
        ' designer's state.
        If Kaisu = 1 Then
            Radio１階.Checked = True
        End If
        If Kaisu = 2 Then
            Radio２階.Checked = True
        End If
        If Kaisu = 3 Then
            Radio３階.Checked = True
        End If

        GroupBox9.Left = 3
        GroupBox9.Top = 15

        ' This runs after the TaiSinTokyu check, so Kaidate = 2 disables Radio性能表示 whatever
        ' TaiSinTokyu holds. Values outside 0 to 2 leave the floor radios unchanged.
        Select Case Kaidate
            Case 0
                Radio２階.Enabled = False
                Radio３階.Enabled = False
            Case 1
                Radio２階.Enabled = True
                Radio３階.Enabled = False
            Case 2
                Radio２階.Enabled = True
                Radio３階.Enabled = True
                Radio性能表示.Enabled = False
        End Select

        ' Every list view gets a 1-pixel first column ahead of its visible columns. ListView1 and
        ' 2, 4 and 5, 6 and 7, 8 and 9, and 10 to 13 share identical layouts.
        ListView1.Columns.Add("", 1, HorizontalAlignment.Right)
        ListView1.Columns.Add("", 60, HorizontalAlignment.Right)
        ListView1.Columns.Add("", 50, HorizontalAlignment.Right)
        ListView1.Columns.Add("", 61, HorizontalAlignment.Right)
        ListView1.Columns.Add("", 61, HorizontalAlignment.Right)
        ListView1.Columns.Add("", 77, HorizontalAlignment.Right)

        ListView2.Columns.Add("", 1, HorizontalAlignment.Right)
        ListView2.Columns.Add("", 60, HorizontalAlignment.Right)
        ListView2.Columns.Add("", 50, HorizontalAlignment.Right)
        ListView2.Columns.Add("", 61, HorizontalAlignment.Right)
        ListView2.Columns.Add("", 61, HorizontalAlignment.Right)
        ListView2.Columns.Add("", 77, HorizontalAlignment.Right)

        ListView3.Columns.Add("", 1, HorizontalAlignment.Left)
        ListView3.Columns.Add("", 296, HorizontalAlignment.Left)
        ListView3.Columns.Add("", 165, HorizontalAlignment.Left)
        ListView3.Columns.Add("", 165, HorizontalAlignment.Left)

        ListView4.Columns.Add("", 1, HorizontalAlignment.Left)
        ListView4.Columns.Add("", 195, HorizontalAlignment.Center)
        ListView4.Columns.Add("", 138, HorizontalAlignment.Left)

        ListView5.Columns.Add("", 1, HorizontalAlignment.Left)
        ListView5.Columns.Add("", 195, HorizontalAlignment.Center)
        ListView5.Columns.Add("", 138, HorizontalAlignment.Left)

        ListView6.Columns.Add("", 1, HorizontalAlignment.Left)
        ListView6.Columns.Add("", 85, HorizontalAlignment.Left)
        ListView6.Columns.Add("", 188, HorizontalAlignment.Left)
        ListView6.Columns.Add("", 60, HorizontalAlignment.Right)

        ListView7.Columns.Add("", 1, HorizontalAlignment.Left)
        ListView7.Columns.Add("", 85, HorizontalAlignment.Left)
        ListView7.Columns.Add("", 188, HorizontalAlignment.Left)
        ListView7.Columns.Add("", 60, HorizontalAlignment.Right)

        ListView8.Columns.Add("", 1, HorizontalAlignment.Left)
        ListView8.Columns.Add("", 101, HorizontalAlignment.Center)
        ListView8.Columns.Add("", 87, HorizontalAlignment.Right)
        ListView8.Columns.Add("", 20, HorizontalAlignment.Center)
        ListView8.Columns.Add("", 87, HorizontalAlignment.Right)


        ListView9.Columns.Add("", 1, HorizontalAlignment.Left)
        ListView9.Columns.Add("", 101, HorizontalAlignment.Center)
        ListView9.Columns.Add("", 87, HorizontalAlignment.Right)
        ListView9.Columns.Add("", 20, HorizontalAlignment.Center)
        ListView9.Columns.Add("", 87, HorizontalAlignment.Right)

        ListView10.Columns.Add("", 1, HorizontalAlignment.Left)
        ListView10.Columns.Add("", 86, HorizontalAlignment.Left)
        ListView10.Columns.Add("", 70, HorizontalAlignment.Right)

        ListView11.Columns.Add("", 1, HorizontalAlignment.Left)
        ListView11.Columns.Add("", 86, HorizontalAlignment.Left)
        ListView11.Columns.Add("", 70, HorizontalAlignment.Right)

        ListView12.Columns.Add("", 1, HorizontalAlignment.Left)
        ListView12.Columns.Add("", 86, HorizontalAlignment.Left)
        ListView12.Columns.Add("", 70, HorizontalAlignment.Right)

        ListView13.Columns.Add("", 1, HorizontalAlignment.Left)
        ListView13.Columns.Add("", 86, HorizontalAlignment.Left)
        ListView13.Columns.Add("", 70, HorizontalAlignment.Right)

        ' This runs after the Kaidate block, so a floor with zero total area is disabled even if
        ' Kaidate enabled it or Kaisu checked it.
        If SumYukaMenseki(1) = 0 Then
            Radio１階.Enabled = False
        End If
        If SumYukaMenseki(2) = 0 Then
            Radio２階.Enabled = False
        End If
        If SumYukaMenseki(3) = 0 Then
            Radio３階.Enabled = False
        End If

        ' When sttvwxy is True, Kaisu12 is incremented. If it then differs from Kaisu11, AP終了Chk
        ' is set and the application exits during load.
        If sttvwxy = True Then
            Kaisu12 = Kaisu12 + 1
            If Kaisu11 <> Kaisu12 Then
                AP終了Chk = True
                Application.Exit()
            End If
        End If

        Cursor.Current = Cursors.Default


    End Sub

    Private Sub keisan_kekka_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim DD As String = ""
        maincad.ファイルToolStripMenuItem.Enabled = True
        ' The load-history menu is re-enabled only when KOJIFOLDACount is above zero.
        If KOJIFOLDACount > 0 Then
            maincad.読込履歴ToolStripMenuItem.Enabled = True
        End If
        maincad.編集ToolStripMenuItem.Enabled = True
        maincad.通り芯編集ToolStripMenuItem.Enabled = True
        maincad.表示ToolStripMenuItem.Enabled = True
        maincad.印刷ToolStripMenuItem.Enabled = True
        maincad.環境設定ToolStripMenuItem.Enabled = True
        maincad.ヘルプToolStripMenuItem.Enabled = True

        ' Processes pending window messages after the menus are re-enabled and before the panels
        ' and toolbars below.
        Application.DoEvents()

        maincad.Panel入力状態.Enabled = True
        maincad.GroupBox1.Enabled = True
        maincad.GroupBox2.Enabled = True
        ' Panel上下階枠 is re-enabled only in wall-input mode, otherwise it keeps its current state.
        If maincad.RadioButton壁入力.Checked = True Then
            maincad.Panel上下階枠.Enabled = True
        End If
        maincad.Button接合金物一覧.Enabled = True
        maincad.ToolStrip1.Enabled = True
        maincad.Panel座標面積.Enabled = True
        maincad.main_bord.Enabled = True
        maincad.TabControl1.Enabled = True


        ' Clears the open flag set in Load and resets the result toolbar button to its unchecked
        ' image.
        KeisanKekkaFormChk = False
        maincad.ToolStrip計算結果.Checked = False
        maincad.ToolStrip計算結果.Image = My.Resources.keisan01

        ' Re-checks the toolbar button for the floor in Kaisu. Values other than 1 to 3 change no
        ' floor button.
        Select Case Kaisu
            Case 1
                maincad.ToolStrip１階.Checked = True
                maincad.ToolStrip１階.Image = My.Resources.K1f2
            Case 2
                maincad.ToolStrip２階.Checked = True
                maincad.ToolStrip２階.Image = My.Resources.K2f2
            Case 3
                maincad.ToolStrip３階.Checked = True
                maincad.ToolStrip３階.Image = My.Resources.K3f2
        End Select

        If JidoHozonChk = True Then
            maincad.Timer2.Enabled = True
        Else
            maincad.Timer2.Enabled = False
        End If
        ' Load reads these values back. Zero means default placement, and positions off the screen
        ' are reset on the next load.
        KoFormSettei(10, 0) = Me.Left
        KoFormSettei(10, 1) = Me.Top

    End Sub


End Class
