' Loads the form's settings files and lays out the main window when it is activated or resized.
' Text files are read line by line into a list box or a text box, and binary files are read
' directly into settings structures. If a read fails, each loader shows a message, deletes the
' file and rebuilds it, either from defaults or, for one file, from a copy under the startup
' folder, then reads it again. All file access goes through the shared KiFile number. Activated
' brings an open form to the front or redraws the current view, and Resize moves panels and splits
' the lower area between two boards before redrawing.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Math
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' File number used by every reader and writer here. Each open takes a new number from
    ''' FreeFile, so a method must close its file before another method here opens one.
    ''' </summary>
    Dim KiFile As Integer

    ''' <summary>
    ''' Set True by Resize just before the plan is redrawn. Nothing else in this code reads or
    ''' clears it.
    ''' </summary>
    Dim SekeiChk As Boolean
    ''' <summary>
    ''' Holds the three lines read by MitubaOpen and Mituba. It must already have room for indices 0
    ''' to 2, because neither method allocates it.
    ''' </summary>
    Dim FN() As String
    ''' <summary>
    ''' Set True when MitubaOpen or Mituba fails. Nothing in this code sets it back to False.
    ''' </summary>
    Dim MitubaErrChk As Boolean

    Private Sub Kekka_ssk_Setu()

        ' Writes only when the file is missing, so an existing file is never overwritten. The
        ' error handlers below delete the file first so that this call recreates it.
        If Dir(KihonFolder & ml.ұ) = "" Then
            KiFile = FreeFile()
            FileOpen(KiFile, KihonFolder & ml.ұ, OpenMode.Output)

            ' The default contents are written one value per line in this fixed order, and the
            ' readers below load them back in that same order.
            PrintLine(KiFile, ml.Ymd行)
            PrintLine(KiFile, ml.Time行)
            PrintLine(KiFile, ml.略称名称行)
            PrintLine(KiFile, ml.地名行)
            PrintLine(KiFile, ml.地域行)
            PrintLine(KiFile, ml.指定行)
            PrintLine(KiFile, ml.建物名行)
            PrintLine(KiFile, ml.建物区分行)
            PrintLine(KiFile, ml.工事区分行)
            PrintLine(KiFile, ml.建て方行)
            PrintLine(KiFile, ml.区域区分行)
            PrintLine(KiFile, ml.適用区分行)
            PrintLine(KiFile, ml.屋根重量行)
            PrintLine(KiFile, ml.垂木重量行)
            PrintLine(KiFile, ml.天井重量行)
            PrintLine(KiFile, ml.瓦重量行)
            PrintLine(KiFile, ml.筋交量行)
            PrintLine(KiFile, ml.外壁軸組行)
            PrintLine(KiFile, ml.内壁軸組行)
            PrintLine(KiFile, ml.独自壁1行)
            PrintLine(KiFile, ml.独自壁2行)
            PrintLine(KiFile, ml.独自壁3行)
            PrintLine(KiFile, ml.床工法行)
            PrintLine(KiFile, ml.床根太間隔行)
            PrintLine(KiFile, ml.床仕上重量行)
            PrintLine(KiFile, ml.床構造用合板行)
            PrintLine(KiFile, ml.立面方向行)
            PrintLine(KiFile, ml.床荷重行)
            PrintLine(KiFile, ml.建設地行)
            FileClose(KiFile)
        End If
    End Sub


    Private Sub SitumeisyouHyouzi()
        On Error GoTo MyERR
        Dim FN As String = KihonFolder & ml.ұ

        KiFile = FreeFile()
        FileOpen(KiFile, FN, OpenMode.Input)
        ' The blank first item puts file line n at list index n; for example, the third line ends
        ' up at index 3.
        List室名一覧.Items.Add("")
        Do While Not EOF(KiFile)
            List室名一覧.Items.Add(LineInput(KiFile))
        Loop
        FileClose(KiFile)
        Exit Sub
' On any failure while opening or reading, the file is discarded, the defaults are written again
' and the list is rebuilt from scratch.
MyERR:
        FileClose(KiFile)
        MessageBox.Show(ml.問123, ml.mg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        System.IO.File.Delete(FN)
        Kekka_ssk_Setu()
        List室名一覧.Items.Clear()
        KiFile = FreeFile()
        FileOpen(KiFile, FN, OpenMode.Input)
        List室名一覧.Items.Add("")
        Do While Not EOF(KiFile)
            List室名一覧.Items.Add(LineInput(KiFile))
        Loop
        FileClose(KiFile)
    End Sub


    Private Sub SitumeisyouHyouzi_henlyu()
        On Error GoTo MyERR
        Dim FN As String = KihonFolder & ml.ұ

        KiFile = FreeFile()
        FileOpen(KiFile, FN, OpenMode.Input)
        Dim buf As String
        Do While Not EOF(KiFile)
            ' Appends to whatever the text box already holds, because nothing on this path clears
            ' it first.
            buf = LineInput(KiFile)
            ' Every line, including the last, ends with ml.改行コード.
            Text部屋名編集.Text = Text部屋名編集.Text & buf & ml.改行コード
        Loop
        FileClose(KiFile)
        Exit Sub
MyERR:
        FileClose(KiFile)
        MessageBox.Show(ml.問123, ml.mg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        System.IO.File.Delete(FN)
        Kekka_ssk_Setu()
        ' Cleared so that lines read before the failure do not stay in front of the defaults.
        Text部屋名編集.Clear()
        KiFile = FreeFile()
        FileOpen(KiFile, FN, OpenMode.Input)
        Dim buf2 As String
        Do While Not EOF(KiFile)
            buf2 = LineInput(KiFile)
            Text部屋名編集.Text = Text部屋名編集.Text & buf2 & ml.改行コード
        Loop
        FileClose(KiFile)
    End Sub


    Private Sub Kongobairitu()

        On Error GoTo myerr
        Dim FN As String
        Dim FN2 As String

        ' The radio button chooses which file both paths use. FN is the working file under
        ' KihonFolder and FN2 is the copy under the program's startup folder.
        If Radio枠組壁工法.Checked = True Then
            FN = KihonFolder & ml.枠組壁ファイル
            FN2 = Application.StartupPath & ml.枠組壁ファイル
        Else
            FN = KihonFolder & ml.集成ファイル
            FN2 = Application.StartupPath & ml.集成ファイル
        End If

        List告示壁倍率.Items.Clear()

        KiFile = FreeFile()
        FileOpen(KiFile, FN, OpenMode.Input)
        Do While Not EOF(KiFile)
            List告示壁倍率.Items.Add(LineInput(KiFile))
        Loop
        FileClose(KiFile)
        Exit Sub
myerr:
        FileClose(KiFile)
        MessageBox.Show(ml.問122, ml.mg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        System.IO.File.Delete(FN)
        List告示壁倍率.Items.Clear()
        ' Restores the working file from the startup-folder copy. If that copy is absent, the user
        ' is told and the list is left empty.
        If Dir(FN2) <> "" Then

            If Dir(FN) = "" Then
                System.IO.File.Copy(FN2, FN, True)
            End If

        Else
            MessageBox.Show(ml.問121, ml.mg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        KiFile = FreeFile()
        FileOpen(KiFile, FN, OpenMode.Input)
        Do While Not EOF(KiFile)
            List告示壁倍率.Items.Add(LineInput(KiFile))
        Loop
        FileClose(KiFile)
    End Sub


    Private Sub tenpu_yobiDraw()
        On Error GoTo myerr
        Dim FN As String = KihonFolder & ml.µЭ

        KiFile = FreeFile()
        FileOpen(KiFile, FN, OpenMode.Binary, OpenAccess.Read)
        ' A binary read into KankyoSettei, so the file layout must match that structure exactly.
        ' On failure the file is deleted and SetDefaultKankyoSettei is called.
        FileGet(KiFile, KankyoSettei)
        FileClose(KiFile)
        Exit Sub
myerr:
        FileClose(KiFile)
        MessageBox.Show(ml.問11, ml.mg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        System.IO.File.Delete(FN)
        SetDefaultKankyoSettei()
    End Sub


    Private Sub tenpu_CHITAIRYOKU()
        On Error GoTo myerr
        Dim FN As String = KihonFolder & ml.nhb

        KiFile = FreeFile()
        FileOpen(KiFile, FN, OpenMode.Binary, OpenAccess.Read)
        ' The two structures are read one after the other, so the file must hold
        ' ChitairyokuKankyo's bytes followed directly by ChitairyokuSiyo's.
        FileGet(KiFile, ChitairyokuKankyo)
        FileGet(KiFile, ChitairyokuSiyo)
        FileClose(KiFile)
        Exit Sub
myerr:
        FileClose(KiFile)
        MessageBox.Show(ml.問12, ml.mg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        System.IO.File.Delete(FN)
        SaveDefaultChitairyokuKankyo()
    End Sub


    Private Sub MitubaOpen()
        On Error GoTo myerr
        ' Emptied first so that a failed read leaves no lines from an earlier call.
        FN(0) = ""
        FN(1) = ""
        FN(2) = ""
        ' The attribute is made Normal for the read and set back to Hidden afterwards. A file with
        ' fewer than three lines fails the read and takes the error path, where it is deleted
        ' instead of being hidden again.
        SetAttr(YomikomiFileName, FileAttribute.Normal)
        KiFile = FreeFile()
        FileOpen(KiFile, YomikomiFileName, OpenMode.Input)
        FN(0) = LineInput(KiFile)
        FN(1) = LineInput(KiFile)
        FN(2) = LineInput(KiFile)
        FileClose(KiFile)
        SetAttr(YomikomiFileName, FileAttribute.Hidden)
        Exit Sub
myerr:
        FileClose(1)
        MessageBox.Show(ml.問5, ml.mg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        System.IO.File.Delete(YomikomiFileName)
        MitubaErrChk = True
    End Sub


    ''' <summary>
    ''' Performs the same read as MitubaOpen; only the message shown on failure is different.
    ''' </summary>
    Private Sub Mituba()
        On Error GoTo myerr
        FN(0) = ""
        FN(1) = ""
        FN(2) = ""
        SetAttr(YomikomiFileName, FileAttribute.Normal)
        KiFile = FreeFile()
        FileOpen(KiFile, YomikomiFileName, OpenMode.Input)
        FN(0) = LineInput(KiFile)
        FN(1) = LineInput(KiFile)
        FN(2) = LineInput(KiFile)
        FileClose(KiFile)
        SetAttr(YomikomiFileName, FileAttribute.Hidden)
        Exit Sub
myerr:
        FileClose(1)
        MessageBox.Show(ml.問6, ml.mg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        System.IO.File.Delete(YomikomiFileName)
        MitubaErrChk = True
    End Sub


    ''' <summary>
    ''' HelpForm and Versionaa enable the main window again when they close.
    ''' </summary>
    Private Sub ヘルプToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ヘルプToolStripMenuItem1.Click
        Me.Enabled = False
        HelpForm.Show()
    End Sub

    Private Sub バージョン情報ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョン情報ToolStripMenuItem.Click
        Me.Enabled = False
        Versionaa.Show()
    End Sub

    ''' <summary>
    ''' The help menu's notes. Each shows its own hidden text in an information box, as the panel
    ''' help buttons do (Button太陽光Ｐ説明_Click).
    ''' </summary>
    Private Sub ヘルプ説明ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 免責ToolStripMenuItem.Click, 小屋裏物置の関係法令ToolStripMenuItem.Click, 柱金物補正１階ToolStripMenuItem.Click, 地震地域係数ToolStripMenuItem.Click, 軸組と一覧ToolStripMenuItem.Click, 起動不具合ToolStripMenuItem.Click, 赤枠異常ToolStripMenuItem.Click
        ' Each of the seven handled menu items matches exactly one test below, so the message is
        ' never left empty.
        Dim sKbseg As String = ""
        If sender Is 免責ToolStripMenuItem Then sKbseg = ml.免責Message
        If sender Is 小屋裏物置の関係法令ToolStripMenuItem Then sKbseg = ml.小屋裏物置の関係法令Message
        If sender Is 柱金物補正１階ToolStripMenuItem Then sKbseg = ml.柱金物補正１階Message
        If sender Is 地震地域係数ToolStripMenuItem Then sKbseg = ml.地震地域係数Message
        If sender Is 軸組と一覧ToolStripMenuItem Then sKbseg = ml.軸組と一覧Message
        If sender Is 起動不具合ToolStripMenuItem Then sKbseg = ml.起動不具合Message
        If sender Is 赤枠異常ToolStripMenuItem Then sKbseg = ml.赤枠異常Message
        MessageBox.Show(sKbseg, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub

    ''' <summary>
    ''' The checks run in a fixed priority order. The first form whose flag is set is brought to the
    ''' front and nothing is redrawn.
    ''' </summary>
    Private Sub maincad_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        If HelpFormChk = True Then
            HelpForm.BringToFront()
            Exit Sub
        End If
        If VersionFormChk = True Then
            Versionaa.BringToFront()
            Exit Sub
        End If
        If ベタ基礎FormChk = True Then
            betakiso.BringToFront()
            Exit Sub
        End If
        If SekeiFormChk = True Then
            sekeisya.BringToFront()
            Exit Sub
        End If
        If KeisanKekkaFormChk = True Then
            keisan_kekka.BringToFront()
            Exit Sub
        End If
        If KankyoFormChk = True Then
            kankyo.BringToFront()
            Exit Sub
        End If
        If SetugoKekkaFormChk = True Then
            SetugoKekka.BringToFront()
            Exit Sub
        End If
        ' While this flag is set, the form is raised only when Sankozu is not 100. When Sankozu is
        ' 100 the handler does nothing, and the print, JGHyojiChk and redraw checks are all
        ' skipped.
        If SankoFormChk = True Then
            If Sankozu <> 100 Then
                SankozuSansyo.BringToFront()
                Exit Sub
            End If
        Else
            If InsatuFormChk = True Then
                insatu.BringToFront()
                Exit Sub
            End If
            ' While this flag is set, activation leaves the boards untouched.
            If JGHyojiChk = True Then
                Exit Sub
            End If
            ' View 0 redraws the plan board. Views 1 to 3 redraw the frame view only when
            ' DXF_HyojiChk is set; otherwise they just take focus. Any other JikuHyoji value does
            ' nothing.
            If DXF_HyojiChk = True Then
                If JikuHyoji = 0 Then
                    BackColorShokika()
                    GamenSaihyoji()
                    main_bord.Focus()
                ElseIf JikuHyoji = 1 Or JikuHyoji = 2 Or JikuHyoji = 3 Then
                    DrawJikugumiView()
                    sub_bord.Focus()
                End If
            Else
                If JikuHyoji = 0 Then
                    BackColorShokika()
                    GamenSaihyoji()
                    main_bord.Focus()
                ElseIf JikuHyoji = 1 Or JikuHyoji = 2 Or JikuHyoji = 3 Then
                    sub_bord.Focus()
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Puts the plan board back to its plain window background before it is redrawn.
    ''' </summary>
    Private Sub BackColorShokika()
        main_bord.BackColor = Color.FromKnownColor(KnownColor.Window)
    End Sub

    Private Sub maincad_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Dim tmp As Integer = 0
        ' Int rounds the centred position down. For example, a width of 1000 and a panel width of
        ' 301 give 699 / 2 - 3 = 346.5, so Left is 346.
        Panel進捗.Left = Int((Me.Width - Panel進捗.Width) / 2 - 3)
        Panel進捗.Top = Int((Me.Height - Panel進捗.Height) / 2)
        Panelドラッグドロップ.Width = Me.Width - 30
        Panelドラッグドロップ.Height = TabControl1.Height
        Panelドラッグドロップ.Left = Int((Me.Width - Panelドラッグドロップ.Width) / 2) - 8
        Panelドラッグドロップ.Top = 55

        If Group壁仕様.Visible = True Then
            If Button接合金物一覧.Visible = True Then
                ' Stacks the wall group under GroupBox2 when it fits, with 5-pixel gaps, above the
                ' joint button. Otherwise it goes to the right of GroupBox2, level with its top.
                If GroupBox2.Top + GroupBox2.Height + 5 + Group壁仕様.Height <= Button接合金物一覧.Top - 5 Then

                    Group壁仕様.Left = GroupBox2.Left

                    Group壁仕様.Top = GroupBox2.Top + GroupBox2.Height + 5
                Else

                    Group壁仕様.Left = GroupBox2.Left + GroupBox2.Width
                    Group壁仕様.Top = GroupBox2.Top
                End If
            Else
                ' When the button is hidden, the limit is the bottom edge of main_bord instead.
                If GroupBox2.Top + GroupBox2.Height + 5 + Group壁仕様.Height <= main_bord.Top + main_bord.Height Then

                    Group壁仕様.Left = GroupBox2.Left

                    Group壁仕様.Top = GroupBox2.Top + GroupBox2.Height + 5
                Else

                    Group壁仕様.Left = GroupBox2.Left + GroupBox2.Width
                    Group壁仕様.Top = GroupBox2.Top
                End If
            End If
        End If
        ' The height from Panel座標面積's top down to main_bord's bottom, shared by the two stacked
        ' boards with 10 pixels between them.
        tmp = main_bord.Top + main_bord.Height - Panel座標面積.Top

        If WindowState = FormWindowState.Maximized Then
            ' When the window is maximized, 50 pixels move from sub_bord to ShigutiMainBord. For
            ' example, tmp = 610 gives 250 and 350 instead of 300 each, so the total stays 600.
            ' Under Option Strict Off each half is converted to Integer with halves rounded to
            ' even, so 300.5 becomes 300.
            sub_bord.Height = (tmp - 10) / 2 - 50
        Else
            sub_bord.Height = (tmp - 10) / 2
        End If
        ShigutiMainBord.Top = sub_bord.Top + sub_bord.Height + 10
        If WindowState = FormWindowState.Maximized Then
            ShigutiMainBord.Height = (tmp - 10) / 2 + 50
        Else
            ShigutiMainBord.Height = (tmp - 10) / 2
        End If
        ' The strut table is pinned to the top-right corner of whichever board shows the current
        ' view.
        If JikuHyoji = 0 Then
            SekeiChk = True
            GamenSaihyoji()
            Panel筋かい表.Left = main_bord.Left + main_bord.Width - Panel筋かい表.Width
            Panel筋かい表.Top = main_bord.Top
        ElseIf JikuHyoji = 1 Or JikuHyoji = 2 Or JikuHyoji = 3 Then
            DrawJikugumiView()
            Panel筋かい表.Left = sub_bord.Left + sub_bord.Width - Panel筋かい表.Width
            Panel筋かい表.Top = sub_bord.Top
        End If
        ' The split-beam panel is pinned to main_bord's bottom-left corner whatever view is shown.
        Panel分割梁編集.Left = main_bord.Left
        Panel分割梁編集.Top = main_bord.Top + main_bord.Height - Panel分割梁編集.Height

    End Sub
End Class
