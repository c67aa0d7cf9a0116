' Runs the start-up of the main form and supplies three small helpers that the start-up calls. The
' Load handler reads stored settings from the Documents folder and tidies, then rewrites, a shared
' lock file under ml.YOMIKOMIDRIVE that holds two counters. It then places the controls at fixed
' positions, fills the lists, copies exchange files into the settings folder, and shows up to nine
' counted notices whose counts live in KankyoSettei. When a path arrives on the command line, a
' hidden companion file records which host has that project open, the user is asked before sharing
' it, and the project is read through LoadProjectFile. Settings must be read before any slot is
' tested, and every path except NOFUNC ends with the history, timber-table and font checks.
Imports System.Runtime.InteropServices


Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' First counter kept in the network lock file. It is read back as text, raised by one and
    ''' written again on each start.
    ''' </summary>
    Private ロックNUM As String
    ''' <summary>
    ''' Second counter of the network lock file, handled exactly like the first.
    ''' </summary>
    Private ロックNUM2 As String
    ''' <summary>
    ''' Host names from the companion file of a dropped project. Only the element at index 0 is
    ''' compared here, against this machine's host name.
    ''' </summary>
    Private KanriPC() As String
    ''' <summary>
    ''' Cleared just before File_Yomikomi_Cut_CHK runs. A True value afterwards sends Load to
    ''' NOFUNC, which ends the application.
    ''' </summary>
    Private boolream As Boolean


    ''' <summary>
    ''' Steps run in a fixed order: settings, lock files, layout, lists, notices, the command-line
    ''' file, then the tables and fonts. Every label reached by GoTo lies further down than its
    ''' jump, so no step runs twice.
    ''' </summary>
    Private Sub maincad_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DropFileName As String
        Dim ドロップフラグ As Boolean
        Dim 起動日時name As Date
        Dim HenkoAriChk As Boolean
        Dim Auto_Save_Error_Chk As Boolean
        Dim DropFolderName As String
        Dim Saisyo1Flag As Boolean
        Dim SaisyoScaleFlag As Boolean
        Dim ShigutiFrontVer As String
        Dim Siyousyo As String
        Dim 起動時刻name As Date

        Dim File_NAME As String = ""
        Dim YomikomiName As String = ""
        Dim Image1FileName As String = ""
        Dim DateTime As Date
        Dim FF As Integer
        Dim startform As Start
        Dim i, linknumber, k, j As Integer
        Dim BtnTop As Object
        Dim latime As Single

        latime = DateAndTime.Timer
        Dim IFRECT As Integer = 0
        ' Holds 951 elements (0 to 950). FileGet fills the array from the binary exchange file in
        ' this shape, and element 1 goes into a button caption.
        Dim careq(950) As String

        ' From here on, a statement that raises an error is skipped and execution goes on with the
        ' next one. An error coming back from a called routine resumes after that call, so a
        ' missing file or a failed delete does not stop start-up.
        On Error Resume Next
        起動日時name = Now
        起動時刻name = DateTime.Now
        Auto_Save_Error_Chk = True

        ' The host name taken here is written into a new companion file and compared with
        ' KanriPC(0) when a project is opened from the command line.
        mh.VERSION = ml.VERSIONV7
        VERSIONSUB = ml.VERSIONV7KAI
        Hostname = System.Net.Dns.GetHostName()

        ' Both screen sizes come from the full bounds of the primary screen, taskbar included,
        ' whatever the variable is called.
        Dim WorkingArea As Rectangle = Screen.PrimaryScreen.Bounds
        HyojiGamenH = WorkingArea.Height
        WorkingArea = Screen.PrimaryScreen.Bounds
        HyojiGamenW = WorkingArea.Width

        ' The settings folder is the user's Documents folder plus ml.TATEMONO. It is created when
        ' absent so the file writes below have a target.
        KihonFolder = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & ml.TATEMONO
        If System.IO.Directory.Exists(KihonFolder) = True Then
        Else
            System.IO.Directory.CreateDirectory(KihonFolder)
        End If

        ' Settings must be loaded here, before slots 95 and 96 are read below. A missing file
        ' routes to SetDefaultKankyoSettei instead.
        If Dir(KihonFolder & ml.µЭ, FileAttribute.Normal) = "" Then
            SetDefaultKankyoSettei()
        Else
            tenpu_yobiDraw()
        End If

        ' A second settings file follows the same pattern: default values are saved when it is
        ' missing, and otherwise its contents are read.
        If Dir(KihonFolder & ml.nhb, FileAttribute.Normal) = "" Then
            SaveDefaultChitairyokuKankyo()
        Else
            tenpu_CHITAIRYOKU()
        End If

        ' FozonHenkoChk ends True only when slot 95 holds ml.FOZONMOJI and slot 96 holds
        ' ml.FOZONMOJI2. Any other value in slot 96 sets FozonHenkoChk2, which clears
        ' FozonHenkoChk and writes ml.FOZONMOJI2 into slot 95.
        If KankyoSettei(95) = ml.FOZONMOJI Then
            FozonHenkoChk = True
        Else
            FozonHenkoChk = False
        End If

        If KankyoSettei(96) = ml.FOZONMOJI2 Then
            FozonHenkoChk2 = False
        Else
            FozonHenkoChk2 = True
        End If

        ' FozonHenkoChk2 chooses System.IO.File.Delete over the Kill statement for each file
        ' removal further down.
        If FozonHenkoChk2 Then
            FozonHenkoChk = False
            KankyoSettei(95) = ml.FOZONMOJI2
        End If

        ' If a process named ml.NETWORKROCK is running, the outright removal of the lock file is
        ' skipped and only the age checks below apply.
        Dim getProcess As Diagnostics.Process
        For Each getProcess In Diagnostics.Process.GetProcesses()
            If getProcess.ProcessName = ml.NETWORKROCK Then
                GoTo NETROCK
            End If
        Next

        ' With no such process, an existing network lock is removed at once. The age check then
        ' finds nothing, and both counters restart at 1.
        If Dir(ml.YOMIKOMIDRIVE & ml.NETWORKLOCK, FileAttribute.Normal) <> "" Then
            If FozonHenkoChk2 Then
                System.IO.File.Delete(ml.YOMIKOMIDRIVE & ml.NETWORKLOCK)
            Else
                Kill(ml.YOMIKOMIDRIVE & ml.NETWORKLOCK)
            End If
        End If

NETROCK:
        ' A network lock left by an earlier session is removed once its creation time lies a day
        ' or more away from now.
        If Dir(ml.YOMIKOMIDRIVE & ml.NETWORKLOCK, FileAttribute.Normal) <> "" Then
            DateTime = System.IO.File.GetCreationTime(ml.YOMIKOMIDRIVE & ml.NETWORKLOCK)
            If FozonHenkoChk2 Then
                ' Age is taken against the current clock. Math.Abs makes a creation time in the
                ' future count the same as one in the past.
                If Math.Abs(DateDiff("d", Now, DateTime)) >= 1 Then
                    System.IO.File.Delete(ml.YOMIKOMIDRIVE & ml.NETWORKLOCK)
                End If
            Else
                If Math.Abs(DateDiff("d", Now, DateTime)) >= 1 Then
                    Kill(ml.YOMIKOMIDRIVE & ml.NETWORKLOCK)
                End If
            End If
        End If

        ' The file-save lock follows the same one-day age rule. It is only removed here, never
        ' rewritten.
        If Dir(ml.YOMIKOMIDRIVE & ml.FILESAVELOCK, FileAttribute.Normal) <> "" Then
            DateTime = System.IO.File.GetCreationTime(ml.YOMIKOMIDRIVE & ml.FILESAVELOCK)
            If FozonHenkoChk2 Then
                If Math.Abs(DateDiff("d", Now, DateTime)) >= 1 Then
                    System.IO.File.Delete(ml.YOMIKOMIDRIVE & ml.FILESAVELOCK)
                End If
            Else
                If Math.Abs(DateDiff("d", Now, DateTime)) >= 1 Then
                    Kill(ml.YOMIKOMIDRIVE & ml.FILESAVELOCK)
                End If
            End If
        End If

        ' The counters are read as two text lines and raised by one. Loose typing turns "3" + 1
        ' into 4, which is stored back as "4" in the String field. A file that is absent after the
        ' checks above starts both counters at 1.
        If Dir(ml.YOMIKOMIDRIVE & ml.NETWORKLOCK, FileAttribute.Normal) <> "" Then
            FF = FreeFile()
            FileOpen(FF, ml.YOMIKOMIDRIVE & ml.NETWORKLOCK, OpenMode.Input)
            ロックNUM = LineInput(FF)
            ロックNUM2 = LineInput(FF)
            FileClose(FF)
            ロックNUM = ロックNUM + 1
            ロックNUM2 = ロックNUM2 + 1
        Else
            ロックNUM = 1
            ロックNUM2 = 1
        End If

        ' Any existing lock is deleted before the raised counters are written to a new file with
        ' the same name.
        If Dir(ml.YOMIKOMIDRIVE & ml.NETWORKLOCK, FileAttribute.Normal) <> "" Then
            System.IO.File.Delete(ml.YOMIKOMIDRIVE & ml.NETWORKLOCK)
        End If
        FF = FreeFile()
        FileOpen(FF, ml.YOMIKOMIDRIVE & ml.NETWORKLOCK, OpenMode.Output)
        PrintLine(FF, ロックNUM)
        PrintLine(FF, ロックNUM2)
        FileClose(FF)

        PTypeChk = 5

        ' Start is shown and painted, then closed and disposed straight away, all within this
        ' method.
        startform = New Start
        With startform
            .Show()
            .Refresh()
            .Close()
            .Dispose()
        End With

        ' Processes pending window messages so that what has been painted so far reaches the
        ' screen before the long layout work.
        Application.DoEvents()

        Me.Width = (900)
        Me.Height = (700)
        Me.MinimumSize = New Size(100, 100)
        ' The stored settings read above are applied over the default size.
        ApplyKankyoSettei()

        ' Positions are absolute pixels. The left column stacks GroupBox1, GroupBox2 and the room
        ' list, each placed 2 pixels below the bottom of the one before it.
        GroupBox1.Left = (9)
        GroupBox1.Top = (49)
        GroupBox1.Width = (55)

        Me.GroupBox2.Left = (9)
        Me.GroupBox2.Top = (GroupBox1.Top + GroupBox1.Height + 2)
        Me.GroupBox2.Width = (55)
        Me.GroupBox2.Height = (130)

        List室名一覧.Top = Me.GroupBox2.Top + Me.GroupBox2.Height + 2
        List室名一覧.Left = (4)
        List室名一覧.Width = (68)
        List室名一覧.Height = (160)

        Panel座標面積.Left = (75)
        Panel座標面積.Top = (55)
        Panel座標面積.Width = (805)
        Panel座標面積.Height = (21)

        main_bord.Left = (75)
        main_bord.Top = (78)
        main_bord.Width = (805)
        main_bord.Height = (555)

        ListBox8.Left = (75)
        ListBox8.Top = (78)

        Group柱負担1.Left = (6)
        Group柱負担1.Top = (10)
        Group詳細柱負担1.Left = (6)
        Group詳細柱負担1.Top = (10)
        Group柱負担2.Left = (6)
        Group柱負担2.Top = (320)
        Group柱負担3.Left = (6)
        Group柱負担3.Top = (540)
        Group柱負担4.Left = (6)
        Group柱負担4.Top = (780)

        ' The button sits flush with main_bord's bottom edge: 78 + 555 minus the button's own
        ' height.
        Button接合金物一覧.Top = (main_bord.Top + main_bord.Height - Button接合金物一覧.Height)
        Button接合金物一覧.Left = 9

        sub_bord.Left = (75)
        sub_bord.Top = (55)
        sub_bord.Width = (805)
        ' IFRECT spans from Panel座標面積's top to main_bord's bottom: 78 + 555 − 55 = 578. Two boards
        ' share that span with a 10-pixel gap, each (578 − 10) / 2 = 284 high. ShigutiMainBord
        ' therefore starts at 55 + 284 + 10 = 349 and ends at 633, level with main_bord.
        IFRECT = main_bord.Top + main_bord.Height - Panel座標面積.Top
        sub_bord.Height = ((IFRECT - 10) / 2)

        ShigutiMainBord.Left = (75)
        ShigutiMainBord.Top = (sub_bord.Top + sub_bord.Height + 10)
        ShigutiMainBord.Width = (805)
        ShigutiMainBord.Height = ((IFRECT - 10) / 2)

        ritumen_bord.Left = (75)
        ritumen_bord.Top = (55)
        ritumen_bord.Width = (805)
        ritumen_bord.Height = (575)

        GroupBox3.Top = (49)
        GroupBox3.Left = (4)

        TabControl1.Top = 55
        TabControl1.Width = (850)
        TabControl1.Height = (600)
        ' Centres TabControl1 on the form's width, less 7. With a width of 900 this gives (900 −
        ' 850) / 2 − 7 = 18. Me.Width here is whatever ApplyKankyoSettei left.
        TabControl1.Left = Int(((Me.Width - TabControl1.Width) / 2) - 7)

        Panel設計概要.Left = (0)
        Panel設計概要.Top = (0)
        Panel設計概要.Height = (655)
        Panel設計概要.BackColor = System.Drawing.Color.Transparent

        Panel性能表示.Left = (0)
        Panel性能表示.Top = (0)
        Panel性能表示.BackColor = System.Drawing.Color.Transparent
        Panel性能表示.Height = (800)

        Panel床面積.Left = (0)
        Panel床面積.Top = (0)
        Panel床面積.BackColor = System.Drawing.Color.Transparent
        Panel床面積.Height = (720)

        Panel特殊壁.Left = (20)
        Panel特殊壁.Top = (0)
        Panel特殊壁.BackColor = System.Drawing.Color.Transparent

        Panel制震太陽.Left = (0)
        Panel制震太陽.Top = (0)
        Panel制震太陽.Height = (2720)
        Panel制震太陽.BackColor = System.Drawing.Color.Gainsboro

        Panel必要壁量.Left = (0)
        Panel必要壁量.Top = (0)
        Panel必要壁量.BackColor = System.Drawing.Color.Transparent

        Panel簡易建物重量.Left = (0)
        Panel簡易建物重量.Top = (0)
        Panel簡易建物重量.Height = (1630)

        Panel簡易見付面積.Left = (448)
        Panel簡易見付面積.Top = (50)

        Panel精算見付面積.Left = (448)
        Panel精算見付面積.Top = (50)

        GroupBox85.Left = (6)
        Group簡Ｒ階屋根.Left = (6)
        Group簡２壁.Left = (6)
        Group簡２床.Left = (6)
        Group簡２バ.Left = (414)

        Group簡１屋根.Left = (6)
        Group簡１壁.Left = (6)
        Group簡１床.Left = (6)
        Group簡ベタ基礎.Left = (414)

        Group概算必要地耐力.Left = (6)

        Label屋根荷重割増.Left = (240)
        Label屋根荷重割増.Top = (25)
        Label柱負担屋根割増係数.Left = (240)
        Label柱負担屋根割増係数.Top = (25)
        Label屋根荷重割増説明.Left = (405)
        Label屋根荷重割増説明.Top = (25)
        Label柱負担屋根割増係数説明.Left = (405)
        Label柱負担屋根割増係数説明.Top = (25)

        ' The progress and print panels are centred on the form's current size, and the print
        ' panel keeps a fixed top of 200.
        Panel進捗.Left = Int(((Me.Width - Panel進捗.Width) / 2) - 3)
        Panel進捗.Top = Int((Me.Height - Panel進捗.Height) / 2)

        Panel印刷.Left = (Me.Width - Panel印刷.Width) / 2
        Panel印刷.Top = 200

        Button特殊壁仕様一括.Left = 730
        Button特殊壁仕様一括.Top = 13

        ' Places twenty rows, A to T. The centre of row j is 14 + 114 × j + 94, which is 108 for
        ' row 0 and 2274 for row 19. Each button's top is that centre minus half its height,
        ' truncated by Int, so a 24-pixel button in row 0 gets a top of 96.
        For j = 0 To 19

            BtnTop = 14 + (j * 114)
            BtnTop = BtnTop + 94

            Select Case j
                Case 0
                    Button特殊仕倍Ａ.Top = Int(BtnTop - Button特殊仕倍Ａ.Height / 2)
                    Button特殊仕倍Ａ.Left = 107
                    Button特殊複写Ａ.Top = Int(BtnTop - Button特殊複写Ａ.Height / 2)
                    Button特殊複写Ａ.Left = 234

                Case 1
                    Button特殊仕倍Ｂ.Top = Int(BtnTop - Button特殊仕倍Ｂ.Height / 2)
                    Button特殊仕倍Ｂ.Left = 107
                    Button特殊複写Ｂ.Top = Int(BtnTop - Button特殊複写Ｂ.Height / 2)
                    Button特殊複写Ｂ.Left = 234

                Case 2
                    Button特殊仕倍Ｃ.Top = Int(BtnTop - Button特殊仕倍Ｃ.Height / 2)
                    Button特殊仕倍Ｃ.Left = 107
                    Button特殊複写Ｃ.Top = Int(BtnTop - Button特殊複写Ｃ.Height / 2)
                    Button特殊複写Ｃ.Left = 234

                Case 3
                    Button特殊仕倍Ｄ.Top = Int(BtnTop - Button特殊仕倍Ｄ.Height / 2)
                    Button特殊仕倍Ｄ.Left = 107
                    Button特殊複写Ｄ.Top = Int(BtnTop - Button特殊複写Ｄ.Height / 2)
                    Button特殊複写Ｄ.Left = 234

                Case 4
                    Button特殊仕倍Ｅ.Top = Int(BtnTop - Button特殊仕倍Ｅ.Height / 2)
                    Button特殊仕倍Ｅ.Left = 107
                    Button特殊複写Ｅ.Top = Int(BtnTop - Button特殊複写Ｅ.Height / 2)
                    Button特殊複写Ｅ.Left = 234

                Case 5
                    Button特殊仕倍Ｆ.Top = Int(BtnTop - Button特殊仕倍Ｆ.Height / 2)
                    Button特殊仕倍Ｆ.Left = 107
                    Button特殊複写Ｆ.Top = Int(BtnTop - Button特殊複写Ｆ.Height / 2)
                    Button特殊複写Ｆ.Left = 234

                Case 6
                    Button特殊仕倍Ｇ.Top = Int(BtnTop - Button特殊仕倍Ｇ.Height / 2)
                    Button特殊仕倍Ｇ.Left = 107
                    Button特殊複写Ｇ.Top = Int(BtnTop - Button特殊複写Ｇ.Height / 2)
                    Button特殊複写Ｇ.Left = 234

                Case 7
                    Button特殊仕倍Ｈ.Top = Int(BtnTop - Button特殊仕倍Ｈ.Height / 2)
                    Button特殊仕倍Ｈ.Left = 107
                    Button特殊複写Ｈ.Top = Int(BtnTop - Button特殊複写Ｈ.Height / 2)
                    Button特殊複写Ｈ.Left = 234

                Case 8
                    Button特殊仕倍Ｉ.Top = Int(BtnTop - Button特殊仕倍Ｉ.Height / 2)
                    Button特殊仕倍Ｉ.Left = 107
                    Button特殊複写Ｉ.Top = Int(BtnTop - Button特殊複写Ｉ.Height / 2)
                    Button特殊複写Ｉ.Left = 234

                Case 9
                    Button特殊仕倍Ｊ.Top = Int(BtnTop - Button特殊仕倍Ｊ.Height / 2)
                    Button特殊仕倍Ｊ.Left = 107
                    Button特殊複写Ｊ.Top = Int(BtnTop - Button特殊複写Ｊ.Height / 2)
                    Button特殊複写Ｊ.Left = 234

                Case 10
                    Button特殊仕倍Ｋ.Top = Int(BtnTop - Button特殊仕倍Ｋ.Height / 2)
                    Button特殊仕倍Ｋ.Left = 107
                    Button特殊複写Ｋ.Top = Int(BtnTop - Button特殊複写Ｋ.Height / 2)
                    Button特殊複写Ｋ.Left = 234

                Case 11
                    Button特殊仕倍Ｌ.Top = Int(BtnTop - Button特殊仕倍Ｌ.Height / 2)
                    Button特殊仕倍Ｌ.Left = 107
                    Button特殊複写Ｌ.Top = Int(BtnTop - Button特殊複写Ｌ.Height / 2)
                    Button特殊複写Ｌ.Left = 234

                Case 12
                    Button特殊仕倍Ｍ.Top = Int(BtnTop - Button特殊仕倍Ｍ.Height / 2)
                    Button特殊仕倍Ｍ.Left = 107
                    Button特殊複写Ｍ.Top = Int(BtnTop - Button特殊複写Ｍ.Height / 2)
                    Button特殊複写Ｍ.Left = 234

                Case 13
                    Button特殊仕倍Ｎ.Top = Int(BtnTop - Button特殊仕倍Ｎ.Height / 2)
                    Button特殊仕倍Ｎ.Left = 107
                    Button特殊複写Ｎ.Top = Int(BtnTop - Button特殊複写Ｎ.Height / 2)
                    Button特殊複写Ｎ.Left = 234

                Case 14
                    Button特殊仕倍Ｏ.Top = Int(BtnTop - Button特殊仕倍Ｏ.Height / 2)
                    Button特殊仕倍Ｏ.Left = 107
                    Button特殊複写Ｏ.Top = Int(BtnTop - Button特殊複写Ｏ.Height / 2)
                    Button特殊複写Ｏ.Left = 234

                Case 15
                    Button特殊仕倍Ｐ.Top = Int(BtnTop - Button特殊仕倍Ｐ.Height / 2)
                    Button特殊仕倍Ｐ.Left = 107
                    Button特殊複写Ｐ.Top = Int(BtnTop - Button特殊複写Ｐ.Height / 2)
                    Button特殊複写Ｐ.Left = 234

                Case 16
                    Button特殊仕倍Ｑ.Top = Int(BtnTop - Button特殊仕倍Ｑ.Height / 2)
                    Button特殊仕倍Ｑ.Left = 107
                    Button特殊複写Ｑ.Top = Int(BtnTop - Button特殊複写Ｑ.Height / 2)
                    Button特殊複写Ｑ.Left = 234

                Case 17
                    Button特殊仕倍Ｒ.Top = Int(BtnTop - Button特殊仕倍Ｒ.Height / 2)
                    Button特殊仕倍Ｒ.Left = 107
                    Button特殊複写Ｒ.Top = Int(BtnTop - Button特殊複写Ｒ.Height / 2)
                    Button特殊複写Ｒ.Left = 234

                Case 18
                    Button特殊仕倍Ｓ.Top = Int(BtnTop - Button特殊仕倍Ｓ.Height / 2)
                    Button特殊仕倍Ｓ.Left = 107
                    Button特殊複写Ｓ.Top = Int(BtnTop - Button特殊複写Ｓ.Height / 2)
                    Button特殊複写Ｓ.Left = 234

                Case 19
                    Button特殊仕倍Ｔ.Top = Int(BtnTop - Button特殊仕倍Ｔ.Height / 2)
                    Button特殊仕倍Ｔ.Left = 107
                    Button特殊複写Ｔ.Top = Int(BtnTop - Button特殊複写Ｔ.Height / 2)
                    Button特殊複写Ｔ.Left = 234

            End Select

        Next

        Button通り芯一括.Top = 33
        Button通り芯一括.Left = 27

        ' Clears the 2 × 7 block of result-screen states and the reference-drawing screen states
        ' before any project is loaded.
        For i = 0 To 1
            For k = 0 To 6
                SetugoKekkaGamen(i, k) = 0
            Next
        Next

        SankozuGamen(0) = 0
        SankozuGamen(1) = 0
        SankozuGamen2(0) = 0
        SankozuGamen2(1) = 0
        SankozuGamen2(2) = 0


        Application.DoEvents()

        Siyoban = ""

        ' MainTabPageSwitcher wraps TabControl1. It must exist before ChangeTabPageVisible is
        ' called near the end of Load.
        MainTabPageSwitcher = New ma.mh.TabPageVisibility(TabControl1)

        ' The wind-pressure list gets the whole numbers 50 through 75, which is 26 entries.
        For k = 50 To 75
            List風圧.Items.Add(k)
        Next

        Call SET_地域グループ()
        Call FillHasiraHutanSpecLists()

        ' A stored data folder that no longer exists is replaced by the settings folder. The
        ' warning appears only when a non-empty path had been stored.
        If System.IO.Directory.Exists(DATADRIVE) = True Then
        Else
            If DATADRIVE <> "" Then
                MessageBox.Show(ml.MISSINGDIR, ml.WAIT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            DATADRIVE = KihonFolder
        End If

        ' A SitumeiHyoHaba of 3 to 6 picks the room-list width. Any other value keeps the width of
        ' 68 set in the layout above.
        If SitumeiHyoHaba = 3 Then
            List室名一覧.Width = 68
        ElseIf SitumeiHyoHaba = 4 Then
            List室名一覧.Width = 78
        ElseIf SitumeiHyoHaba = 5 Then
            List室名一覧.Width = 89
        ElseIf SitumeiHyoHaba = 6 Then
            List室名一覧.Width = 100
        End If

        ' With GyokanChk on, the list draws its own rows at a fixed height of 17 pixels.
        If GyokanChk Then
            List室名一覧.DrawMode = DrawMode.OwnerDrawFixed
            List室名一覧.ItemHeight = 17
        Else
            List室名一覧.DrawMode = DrawMode.Normal
        End If

        List室名一覧.Items.Clear()
        Call Kekka_ssk_Setu()
        Call SitumeisyouHyouzi()

        ' i records whether either required entry had to be added to the list. When one was added,
        ' the room-name file is rewritten from the list.
        i = 0
        linknumber = List室名一覧.FindStringExact(ml.SAISHINGENKAI)
        If linknumber = -1 Then
            List室名一覧.Items.Add(ml.SAISHINGENKAI)
            i = 1
        End If
        linknumber = List室名一覧.FindStringExact(ml.TOKUTEIBAI2)
        If linknumber = -1 Then
            List室名一覧.Items.Add(ml.TOKUTEIBAI2)
            i = 1
        End If

        ' The old file is removed first. Without FozonHenkoChk2, Kill runs with no existence
        ' check, and a missing file's error is passed over.
        If i = 1 Then
            If FozonHenkoChk2 Then
                If Dir(KihonFolder & ml.ұ, FileAttribute.Normal) <> "" Then
                    System.IO.File.Delete(KihonFolder & ml.ұ)
                End If
            Else
                Kill(KihonFolder & ml.ұ)
            End If

            Dim n As Integer
            FF = FreeFile()
            FileOpen(FF, KihonFolder & ml.ұ, OpenMode.Output)
            ' Items are written from index 1, so the entry at index 0 is not saved to the file.
            For n = 1 To List室名一覧.Items.Count - 1
                PrintLine(FF, List室名一覧.Items(n).ToString)
            Next
            FileClose(FF)
        End If

        ' These two entries are added after the file was written, so they appear in the list but
        ' not in the saved room names.
        List室名一覧.Items.Add(ml.SAIKOSITUMEI)
        List室名一覧.Items.Add("")

        ' Thirteen exchange files are copied from the program folder into the settings folder.
        ' While Val of slot 9 is below 10, each file present there overwrites the existing copy;
        ' otherwise only missing copies are filled in.
        For i = 1 To 13

            If i = 1 Then
                File_NAME = ml.EXCHANGENAME1
            End If
            If i = 2 Then
                File_NAME = ml.EXCHANGENAME2
            End If
            If i = 3 Then
                File_NAME = ml.M21ExchangeName
            End If
            If i = 4 Then
                File_NAME = ml.REPPOExchangeName
            End If
            If i = 5 Then
                File_NAME = ml.REPPOExchangeName2
            End If
            If i = 6 Then
                File_NAME = ml.REPPOExchangeName3
            End If
            If i = 7 Then
                File_NAME = ml.REPPOExchangeName4
            End If
            If i = 8 Then
                File_NAME = ml.REPPOExchangeName5
            End If
            If i = 9 Then
                File_NAME = ml.REPPOExchangeName6
            End If
            If i = 10 Then
                File_NAME = ml.REPPOExchangeName7
            End If
            If i = 11 Then
                File_NAME = ml.REPPOExchangeName8
            End If
            If i = 12 Then
                File_NAME = ml.REPPOExchangeName9
            End If
            If i = 13 Then
                File_NAME = ml.REPPOExchangeName10
            End If

            If Val(KankyoSettei(9)) < 10 Then
                If Dir(Application.StartupPath & File_NAME, FileAttribute.Normal) <> "" Then
                    System.IO.File.Copy(Application.StartupPath & File_NAME, KihonFolder & File_NAME, True)
                End If
            ElseIf Dir(Application.StartupPath & File_NAME, FileAttribute.Normal) <> "" Then
                If Dir(KihonFolder & File_NAME, FileAttribute.Normal) = "" Then
                    System.IO.File.Copy(Application.StartupPath & File_NAME, KihonFolder & File_NAME, True)
                End If
            End If
        Next

        ' Slot 9 is set after the copies, so whether the next start overwrites again depends on
        ' Val of ml.REPPOKOMEA.
        KankyoSettei(9) = ml.REPPOKOMEA

        ' careq is read from the settings-folder copy, which may have just been refreshed above.
        File_NAME = KihonFolder & ml.M21ExchangeName
        If Dir(File_NAME, FileAttribute.Normal) <> "" Then
            FF = FreeFile()
            FileOpen(FF, File_NAME, OpenMode.Binary, OpenAccess.Read)
            FileGet(FF, careq)
            FileClose(FF)

            Button早見表呼出.Text = ml.SCREENHELPBUTTON1 & careq(1) & ml.SCREENHELPBUTTON2

        End If

        Call check_futei_memo()

        ' Timer2 runs at a 1000 ms interval only while auto-save is on, and HozonTime restarts at
        ' 0.
        If JidoHozonChk Then
            Timer2.Enabled = True
            Timer2.Interval = 1000
            HozonTime = 0
        Else
            Timer2.Enabled = False
        End If
        ' All change and save flags start False, and the six mirror flags copy HozonCHK. The
        ' file-name check after a command-line load can later set all seven to True together.
        HenkoAriChk = False
        KaberyoSaiKeisanChk = False
        Saisyo1Flag = False
        Saisyo1Chk = False
        SaisyoScaleFlag = False
        SaisyoScaleChk = False
        YomikomiFormChk = False
        HozonCHK = False
        stuvwxy = HozonCHK
        stuuwxy = HozonCHK
        stuvvxy = HozonCHK
        stuvxxy = HozonCHK
        sttvwxy = HozonCHK
        stuwwxy = HozonCHK
        List室名一覧.Visible = False
        ' The default drawing scale is 0.033. The command-line branch recomputes it from
        ' HyojunBairitu.
        scaleFactor = 33 / 1000


        ' FileNew sets up an empty project first. ToolStrip襖塗装表示 then enables the storey buttons
        ' from WKaidate as it stands after that call.
        Call FileNew()

        Call ToolStrip襖塗装表示()

        JikuHyoji = 4

        Me.TabControl1.Focus()


        '--------------ここからは、ファイルドラッグアンドドロップまたは、「パソコン」からの「ダブルクリック」による起動時である場合の動作です---

        Dim buf2 As String
        DropFolderName = ""
        Siyousyo = ""
        ShigutiFrontVer = ""
        ' The recovery menu item and its notice appear only when auto-save is on and the ini file
        ' exists in the settings folder. The GoTo skips both when the file is absent.
        If JidoHozonChk Then
            File_NAME = KihonFolder & ml.INIFILE

            If Dir(File_NAME, FileAttribute.Normal) = "" Then
                GoTo BREAKLINE
            End If

            AUTO開くToolStripMenuItem.Visible = True

            MessageBox.Show(ml.ini_oomessage, ml.TESTVER, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
BREAKLINE:

        Dim oyaku As Integer
        Dim target_processlog As IntPtr
        Dim thisday_processlog As Integer
        oyaku = 0

        ' Each notice below keeps its show count in one KankyoSettei slot and appears while Val of
        ' that slot is below 3. The count is raised before the notice shows, and the message shows
        ' 3 minus the count: a slot at 0 shows 2, then 1, then 0, and reaches 3 after three
        ' starts. An empty slot reads as 0. Cancel or closing the box writes 5, which ends the
        ' notice at once.
        If Val(KankyoSettei(492)) < 3 Then
            oyaku = Val(KankyoSettei(492))
            ' This first notice appears only while either of the two text-display flags is off.
            ' Yes turns both flags on and stores ml.Γ() in slots 59 and 69; No leaves them as they
            ' are.
            If NanameMojiHyojiChk = False Or YkabeMojiHyojiChk = False Then
                oyaku = oyaku + 1
                KankyoSettei(492) = oyaku
                ' A WH_CBT hook with the callback irx is set on this thread just before each
                ' message box. The box is shown only when SetWindowsHookEx returns a non-zero
                ' handle, but the count has already been raised either way.
                target_processlog = GetWindowLong(Me.Handle, GWL_HINSTANCE)
                thisday_processlog = GetCurrentThreadId()
                hHook = SetWindowsHookEx(WH_CBT, AddressOf irx, target_processlog, thisday_processlog)

                If (hHook <> 0) Then

                    Select Case MessageBox.Show(ml.ZAIKEI_MESSAGE2 & (3 - oyaku) & ml.ZAIKEI_MESSAGE3, ml.ZAIKEI_MESSAGE3_1, _
                           MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, _
                           MessageBoxDefaultButton.Button1)

                        Case DialogResult.Yes
                            NanameMojiHyojiChk = True
                            KankyoSettei(59) = ml.Γ()
                            YkabeMojiHyojiChk = True
                            KankyoSettei(69) = ml.Γ()

                        Case DialogResult.No

                        Case Else
                            KankyoSettei(492) = 5

                    End Select

                End If
            End If
        End If

        ' Slot 493 follows the same count-and-cancel rule with no other condition. So do the seven
        ' notices after it, on slots 499, 489, 494, 496, 498, 490 and 488.
        If Val(KankyoSettei(493)) < 3 Then
            oyaku = Val(KankyoSettei(493))
            oyaku = oyaku + 1
            KankyoSettei(493) = oyaku
            target_processlog = GetWindowLong(Me.Handle, GWL_HINSTANCE)
            thisday_processlog = GetCurrentThreadId()
            hHook = SetWindowsHookEx(WH_CBT, AddressOf irx, target_processlog, thisday_processlog)

            If (hHook <> 0) Then

                Select Case MessageBox.Show(ml.ZAIKEI_MESSAGE5 & (3 - oyaku) & ml.ZAIKEI_MESSAGE3, _
                       ml.WAIT, MessageBoxButtons.OKCancel, _
                       MessageBoxIcon.Exclamation, _
                       MessageBoxDefaultButton.Button1)

                    Case DialogResult.OK

                    Case Else
                        KankyoSettei(493) = 5

                End Select

            End If

        End If

        If Val(KankyoSettei(499)) < 3 Then
            oyaku = Val(KankyoSettei(499))
            oyaku = oyaku + 1
            KankyoSettei(499) = oyaku
            target_processlog = GetWindowLong(Me.Handle, GWL_HINSTANCE)
            thisday_processlog = GetCurrentThreadId()
            hHook = SetWindowsHookEx(WH_CBT, AddressOf irx, target_processlog, thisday_processlog)

            If (hHook <> 0) Then

                Select Case MessageBox.Show(ml.ZAIKEI_MESSAGE18 & (3 - oyaku) & ml.ZAIKEI_MESSAGE19, _
                       ml.WAIT, MessageBoxButtons.OKCancel, _
                       MessageBoxIcon.Exclamation, _
                       MessageBoxDefaultButton.Button1)

                    Case DialogResult.OK

                    Case Else
                        KankyoSettei(499) = 5

                End Select

            End If

        End If

        If Val(KankyoSettei(489)) < 3 Then
            oyaku = Val(KankyoSettei(489))
            oyaku = oyaku + 1
            KankyoSettei(489) = oyaku
            target_processlog = GetWindowLong(Me.Handle, GWL_HINSTANCE)
            thisday_processlog = GetCurrentThreadId()
            hHook = SetWindowsHookEx(WH_CBT, AddressOf irx, target_processlog, thisday_processlog)

            If (hHook <> 0) Then

                Select Case MessageBox.Show(ml.ZAIKEI_MESSAGE8 & (3 - oyaku) & ml.ZAIKEI_MESSAGE9, _
                       ml.TESTVER, MessageBoxButtons.OKCancel, _
                       MessageBoxIcon.Information, _
                       MessageBoxDefaultButton.Button1)

                    Case DialogResult.OK

                    Case Else
                        KankyoSettei(489) = 5

                End Select

            End If

        End If

        If Val(KankyoSettei(494)) < 3 Then
            oyaku = Val(KankyoSettei(494))
            oyaku = oyaku + 1
            KankyoSettei(494) = oyaku
            target_processlog = GetWindowLong(Me.Handle, GWL_HINSTANCE)
            thisday_processlog = GetCurrentThreadId()
            hHook = SetWindowsHookEx(WH_CBT, AddressOf irx, target_processlog, thisday_processlog)

            If (hHook <> 0) Then

                Select Case MessageBox.Show(ml.ZAIKEI_MESSAGE20 & (3 - oyaku) & ml.ZAIKEI_MESSAGE9, _
                       ml.TESTVER, MessageBoxButtons.OKCancel, _
                       MessageBoxIcon.Information, _
                       MessageBoxDefaultButton.Button1)

                    Case DialogResult.OK

                    Case Else
                        KankyoSettei(494) = 5

                End Select

            End If

        End If

        If Val(KankyoSettei(496)) < 3 Then
            oyaku = Val(KankyoSettei(496))
            oyaku = oyaku + 1
            KankyoSettei(496) = oyaku
            target_processlog = GetWindowLong(Me.Handle, GWL_HINSTANCE)
            thisday_processlog = GetCurrentThreadId()
            hHook = SetWindowsHookEx(WH_CBT, AddressOf irx, target_processlog, thisday_processlog)

            If (hHook <> 0) Then

                Select Case MessageBox.Show(ml.ZAIKEI_MESSAGE22 & (3 - oyaku) & ml.ZAIKEI_MESSAGE23, _
                       ml.TESTVER, MessageBoxButtons.OKCancel, _
                       MessageBoxIcon.Information, _
                       MessageBoxDefaultButton.Button1)

                    Case DialogResult.OK

                    Case Else
                        KankyoSettei(496) = 5

                End Select

            End If

        End If

        If Val(KankyoSettei(498)) < 3 Then
            oyaku = Val(KankyoSettei(498))
            oyaku = oyaku + 1
            KankyoSettei(498) = oyaku
            target_processlog = GetWindowLong(Me.Handle, GWL_HINSTANCE)
            thisday_processlog = GetCurrentThreadId()
            hHook = SetWindowsHookEx(WH_CBT, AddressOf irx, target_processlog, thisday_processlog)

            If (hHook <> 0) Then

                Select Case MessageBox.Show(ml.ZAIKEI_MESSAGE24 & (3 - oyaku) & ml.ZAIKEI_MESSAGE25, _
                       ml.TESTVER, MessageBoxButtons.OKCancel, _
                       MessageBoxIcon.Information, _
                       MessageBoxDefaultButton.Button1)

                    Case DialogResult.OK

                    Case Else
                        KankyoSettei(498) = 5

                End Select

            End If

        End If

        If Val(KankyoSettei(490)) < 3 Then
            oyaku = Val(KankyoSettei(490))
            oyaku = oyaku + 1
            KankyoSettei(490) = oyaku
            target_processlog = GetWindowLong(Me.Handle, GWL_HINSTANCE)
            thisday_processlog = GetCurrentThreadId()
            hHook = SetWindowsHookEx(WH_CBT, AddressOf irx, target_processlog, thisday_processlog)

            If (hHook <> 0) Then

                Select Case MessageBox.Show(ml.ZAIKEI_MESSAGE10 & (3 - oyaku) & ml.ZAIKEI_MESSAGE11, _
                       ml.TESTVER, MessageBoxButtons.OKCancel, _
                       MessageBoxIcon.Information, _
                       MessageBoxDefaultButton.Button1)

                    Case DialogResult.OK

                    Case Else
                        KankyoSettei(490) = 5

                End Select

            End If

        End If

        If Val(KankyoSettei(488)) < 3 Then
            oyaku = Val(KankyoSettei(488))
            oyaku = oyaku + 1
            KankyoSettei(488) = oyaku
            target_processlog = GetWindowLong(Me.Handle, GWL_HINSTANCE)
            thisday_processlog = GetCurrentThreadId()
            hHook = SetWindowsHookEx(WH_CBT, AddressOf irx, target_processlog, thisday_processlog)

            If (hHook <> 0) Then

                Select Case MessageBox.Show(ml.ZAIKEI_MESSAGE12 & (3 - oyaku) & ml.ZAIKEI_MESSAGE13, _
                       ml.TESTVER, MessageBoxButtons.OKCancel, _
                       MessageBoxIcon.Information, _
                       MessageBoxDefaultButton.Button1)

                    Case DialogResult.OK

                    Case Else
                        KankyoSettei(488) = 5

                End Select

            End If

        End If

        DropFileName = ""
        ' Only the last command-line argument is kept. Each argument is also echoed to the
        ' console.
        For Each strCommandLine In My.Application.CommandLineArgs
            Console.WriteLine(strCommandLine)
            DropFileName = strCommandLine
        Next

        ' With no argument, this whole branch is skipped and Load continues at DONE.
        If DropFileName <> "" Then

            ' The scale comes from the standard magnification: a HyojunBairitu of 2 gives 2 ×
            ' 0.005 + 0.023 = 0.033, the same as the default above.
            scaleFactor = HyojunBairitu * (5 / 1000) + (23 / 1000)

            ' The drawing origin is reset and the view buttons are unchecked before the project is
            ' replaced.
            GentenX = 0
            GentenY = 0
            ToolStrip概要.Checked = False
            ToolStrip１階.Checked = False
            ToolStrip２階.Checked = False
            ToolStrip３階.Checked = False
            ToolStrip計算結果.Checked = False
            ToolStripＸ方向軸組.Checked = False
            ToolStripＹ方向軸組.Checked = False
            ToolStrip斜め軸組.Checked = False

            ドロップフラグ = True
            ' FileNew runs again so the command-line project is read into a fresh, empty project.
            FileNew()
            ドロップフラグ = False

            ' The last four characters are lowered before the compare, so ml.nou must be held in
            ' lower case and be four characters long to match.
            If LCase(Microsoft.VisualBasic.Right(DropFileName, 4)) = ml.nou Then

                ' YomikomiName is only a scratch copy used to count separators, and the loop below
                ' consumes it.
                YomikomiName = DropFileName

                ' Strips one leading segment per ml.npe found. A path that still has a separator
                ' after 11 strips is refused with SEB_MSG88, so only paths with at most 10
                ' separators reach NOTMULTY.
                For i = 1 To 11

                    If InStr(YomikomiName, ml.npe, CompareMethod.Binary) > 0 Then
                        k = InStr(YomikomiName, ml.npe, CompareMethod.Binary)
                        ' Mid from one past the found position drops everything up to and
                        ' including that separator.
                        YomikomiName = Mid(YomikomiName, k + 1)
                    Else
                        GoTo NOTMULTY
                    End If

                Next

                MessageBox.Show(ml.SEB_MSG88, ml.WAIT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                GoTo DONE

NOTMULTY:
                ' The companion name replaces the last four characters with ml.nov. Dir with the
                ' Hidden attribute also finds the hidden file written below.
                YomikomiFileName = Microsoft.VisualBasic.Left(DropFileName, Len(DropFileName) - 4)

                YomikomiFileName = YomikomiFileName & ml.nov

                ' Dir returns "" when no companion file exists, and the file's name when one does.
                YomikomiName = Dir(YomikomiFileName, FileAttribute.Hidden)

                Dim KidoNow As Date
                KidoNow = DateTime.Now
                起動日時name = KidoNow.ToLongDateString
                KidoTime = KidoNow.ToLongTimeString


                ' With no companion file, this host claims the project by writing its host name,
                ' the start date and the start time, then hiding the file. HAYAIMONOGATI is set
                ' True and KanriPCname points at the file.
                If YomikomiName = "" Then
                    FF = FreeFile()
                    FileOpen(FF, YomikomiFileName, OpenMode.Output)
                    PrintLine(FF, Hostname)
                    PrintLine(FF, 起動日時name)
                    PrintLine(FF, KidoTime)
                    FileClose(FF)
                    SetAttr(YomikomiFileName, FileAttribute.Hidden)
                    HAYAIMONOGATI = True
                    KanriPCname = YomikomiFileName

                Else

                    boolream = False

                    ' KanriPC(0) is compared below with this machine's host name, the same value a
                    ' new companion file records on its first line.
                    Call File_Yomikomi_Cut_CHK()

                    If boolream Then
                        GoTo NOFUNC
                    End If

                    ' When the recorded host is this one, two Yes answers, both defaulting to No,
                    ' are needed to open the project again with HAYAIMONOGATI True. Either No
                    ' leaves the branch without loading.
                    If Hostname = KanriPC(0) Then


                        If MessageBox.Show(ml.SEB_MSG95, ml.PCINFO, _
                                  MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                  MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                            If MessageBox.Show(ml.SEB_MSG96, ml.PCINFO, _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                               MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                                HAYAIMONOGATI = True
                                KanriPCname = YomikomiFileName

                            Else

                                GoTo DONE

                            End If


                        Else

                            GoTo DONE

                        End If

                    ElseIf Hostname <> KanriPC(0) Then

                        ' When another host is recorded, its name is shown. Yes, the default,
                        ' opens the project with HAYAIMONOGATI False and leaves the companion file
                        ' as it is.
                        Select Case MessageBox.Show(ml.SEB_MSG89 & KanriPC(0) & ml.SEB_MSG90, _
                        ml.TESTVER, _
                        MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question, _
                        MessageBoxDefaultButton.Button1)
                            Case DialogResult.Yes
                                HAYAIMONOGATI = False
                                KanriPCname = YomikomiFileName
                            Case Else
                                GoTo DONE
                        End Select

                    End If

                End If

TAIKENBAN:
                ' Auto-save is paused during the read and restored afterwards from JidoHozonChk.
                ' The change flag and the save counter are then cleared.
                Timer2.Enabled = False
                FileChk = 1
                ' LoadProjectFile takes a name held in LoadFileNameOverride before the open dialog's, so the argument is handed
                ' over there for this one read.
                LoadFileNameOverride = DropFileName
                Call LoadProjectFile()
                LoadFileNameOverride = ""

                If JidoHozonChk Then
                    Timer2.Enabled = True
                Else
                    Timer2.Enabled = False
                End If
                HenkoAriChk = False
                HozonTime = 0

            End If

            ' Splits the path at each ml.npe into folder and file name, keeping up to 11 folder
            ' segments. Dropping one character at the end removes the trailing separator, which
            ' holds only while ml.npe is one character long.
            buf2 = ""
            DATADRIVE = ""
            buf2 = DropFileName
            RirekiName = DropFileName

            ' For segments a and b followed by the name f, DATADRIVE collects a and b, each with
            ' its trailing separator. The last separator is then cut, and FileName becomes f.
            For i = 0 To 10
                If InStr(buf2, ml.npe, CompareMethod.Binary) > 0 Then

                    DATADRIVE = DATADRIVE & Microsoft.VisualBasic.Left(buf2, InStr(buf2, ml.npe, CompareMethod.Binary))
                    buf2 = Mid(buf2, InStr(buf2, ml.npe, CompareMethod.Binary) + 1)

                Else
                    Exit For
                End If
            Next
            DATADRIVE = Microsoft.VisualBasic.Left(DATADRIVE, Len(DATADRIVE) - 1)

            FileName = buf2


            ' The message and the flag setting run unless 体験版Chk is True and FileName equals one
            ' of the listed names. With 体験版Chk False, they run for every file.
            If 体験版Chk = True And _
        (FileName = ml.ishiki1_1 Or _
        FileName = ml.ishiki1_2 Or _
        FileName = ml.SUPERBUNPU Or _
        FileName = ml.ishiki2_1 Or _
        FileName = ml.ishiki2_2 Or _
        FileName = ml.ishiki2_3 Or _
        FileName = ml.ishiki2_4 Or _
        FileName = ml.ishiki3_1 Or _
        FileName = ml.ishiki3_2 Or _
        FileName = ml.ishiki3_3 Or _
        FileName = ml.ishiki3_4 Or _
        FileName = ml.ishiki4_1 Or _
        FileName = ml.ishiki4_2) Then
            Else

                MessageBox.Show(ml.FILEKAKUCHK, ml.TESTVER, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                HozonCHK = True
                stuvwxy = True
                stuuwxy = True
                stuvvxy = True
                stuvxxy = True
                sttvwxy = True
                stuwwxy = True

            End If

            ' RirekiName was set to the full argument above, so that path is the one moved to the
            ' top of the history.
            Call PushRirekiNameToTop()

            ' The title is ml.ishiki0 plus Komoku(0) while FormNameChk is False, and ml.ishiki0
            ' plus the file name otherwise.
            If FormNameChk = False Then
                Me.Text = ml.ishiki0 & Komoku(0)
            Else
                Me.Text = ml.ishiki0 & FileName
            End If
        End If
' DONE is reached after a load, after any declined prompt, and directly when no argument was
' given.
DONE:

        ' These are sent behind the other controls, and the progress panel is brought in front of
        ' them.
        GroupBox1.SendToBack()
        Me.TabControl1.SendToBack()
        ShigutiMainBord.SendToBack()

        Panel進捗.BringToFront()

        ' The drag-and-drop panel spans the form width less 30 and the tab control's height. With
        ' a width of 900 it is 870 wide at left Int(30 / 2) − 8 = 7, and it comes to the front
        ' last, above everything placed before it.
        Panelドラッグドロップ.Width = Me.Width - 30
        Panelドラッグドロップ.Height = Me.TabControl1.Height
        Panelドラッグドロップ.Left = Int((Me.Width - Panelドラッグドロップ.Width) / 2) - 8
        Panelドラッグドロップ.Top = 55
        Panelドラッグドロップ.BringToFront()


        DropFileName = ""
        HozonTime = 0

        Panel設計概要.Focus()

        ドロップフラグ = False

        ' The history menu is built only when KOJIFOLDACount is above zero.
        If KOJIFOLDACount > 0 Then
            BuildYomikomiRirekiMenu()
        End If

        ' AppActivate brings forward a running window whose title matches ml.KIHONMAGVIEW. If none
        ' matches, the error is passed over.
        AppActivate(ml.KIHONMAGVIEW)

        ' Depends on MainTabPageSwitcher created earlier in this method.
        MainTabPageSwitcher.ChangeTabPageVisible(7, False)

        TopMost = False

        ' Any answer other than Yes to this question shows four more notices. The last notice
        ' shows either way.
        If MessageBox.Show(ml.pm43, ml.PCINFO, _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
            MessageBox.Show(ml.pm44, ml.TESTVER, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            MessageBox.Show(ml.pm45, ml.TESTVER, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            MessageBox.Show(ml.pm46, ml.TESTVER, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            MessageBox.Show(ml.pm47, ml.TESTVER, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
        MessageBox.Show(ml.pm48, ml.TESTVER, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        表示座標範囲線表示ToolStripMenuItem.ToolTipText = ml.pm49
        建物外周３ｍ線表示ToolStripMenuItem.ToolTipText = ml.pm50

        ' Reads the timber table into HasiraKyodo when the settings-folder copy exists. Otherwise
        ' only the pm84 message is shown and the species combo is left untouched.
        File_NAME = KihonFolder & ml.REPPOExchangeName
        If Dir(File_NAME, FileAttribute.Normal) <> "" Then
            FF = FreeFile()
            FileOpen(FF, File_NAME, OpenMode.Binary, OpenAccess.Read)
            FileGet(FF, HasiraKyodo)
            FileClose(FF)

            Dim i1, i2 As Integer

            ' Both positions start at 0, so a marker that is not found counts as position 0.
            i1 = 0 : i2 = 0
            Combo柱負担樹種.Items.Clear()
            ' Scans elements 0 to 380. A marker that appears more than once keeps its last
            ' position, because later matches overwrite earlier ones.
            For i = 0 To 380

                If HasiraKyodo(i) = ml.樹種ビバ Then
                    i1 = i
                ElseIf HasiraKyodo(i) = ml.樹種スパムウッド Then
                    i2 = i
                End If

            Next

            ' Adds the entries strictly between the two markers: markers at 10 and 15 add elements
            ' 11 to 14. When the second marker is not beyond the first plus one, nothing is added.
            For i = i1 + 1 To i2 - 1
                Combo柱負担樹種.Items.Add(HasiraKyodo(i))
            Next

            ' A blank item always ends the species list.
            Combo柱負担樹種.Items.Add("")

        Else
            MessageBox.Show(ml.pm84, ml.TESTVER, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        End If

        ' The font check runs until slot 8 holds ml.FOZONMOJI, which is written once both required
        ' fonts are found.
        If KankyoSettei(8) <> ml.FOZONMOJI Then
            ListBox1.Items.Clear()
            For Each oneFont In System.Drawing.FontFamily.Families

                Dim varFont As Object = oneFont.Name
                ' Families whose name starts with one of four given characters are skipped.
                If Microsoft.VisualBasic.Left(varFont, 1) = ml.MARUMOJI1 Or Microsoft.VisualBasic.Left(varFont, 1) = ml.MARUMOJI2 Or Microsoft.VisualBasic.Left(varFont, 1) = ml.MARUMOJI3 Or Microsoft.VisualBasic.Left(varFont, 1) = ml.MARUMOJI4 Then
                    GoTo LINEEND
                End If

                ' A family name is kept when any of its characters has a code of 0x1000 or above,
                ' because Hex gives four digits only from 4096 upward. AscW stays within 0 to
                ' 65535.
                For k = 1 To Len(varFont)
                    Dim varHex As Object = Hex(AscW(Mid(varFont, k, 1)))
                    If Len(varHex) = 4 Then
                        ListBox1.Items.Add(varFont)
                        Exit For
                    End If
                Next

LINEEND:
            Next
            k = 0 : j = 0

            ' k and j record whether ml.M21FONT and ml.REPPO1FONT are present. As soon as both
            ' have been seen, slot 8 is set and the warnings are skipped.
            For i = 0 To ListBox1.Items.Count - 1
                If ListBox1.Items(i).ToString = ml.M21FONT Then
                    k = 1
                    If j = 1 Then

                        KankyoSettei(8) = ml.FOZONMOJI

                        GoTo FONTFREEEND
                    End If

                End If

                If ListBox1.Items(i).ToString = ml.REPPO1FONT Then
                    j = 1
                    If k = 1 Then

                        KankyoSettei(8) = ml.FOZONMOJI

                        GoTo FONTFREEEND
                    End If

                End If

            Next

            ' Each missing font gets its own warning. Slot 8 is left as it was, so the check runs
            ' again on the next start.
            If k = 0 Then

                MessageBox.Show(ml.ZAIKEI_MESSAGE16, ml.WAIT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End If

            If j = 0 Then

                MessageBox.Show(ml.ZAIKEI_MESSAGE17, ml.WAIT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End If

        End If

FONTFREEEND:
        ' ListBox1 served only as scratch space for the font names and is emptied here.
        ListBox1.Items.Clear()

        Panel設計概要.Focus()

        ' Exit Sub keeps the normal path from falling into NOFUNC.
        Exit Sub

NOFUNC:

        ' Reached only when File_Yomikomi_Cut_CHK has set boolream. AP終了Chk is raised before the
        ' application exits.
        AP終了Chk = True
        Application.Exit()

    End Sub

    ''' <summary>
    ''' Checks the radio of the seismic region group that matches the region coefficient held in
    ''' WTiikiKeisu. A value outside 0.7, 0.8, 0.9, 1.0 and 1.2 checks none.
    ''' </summary>
    Private Sub SET_地域グループ()
        ' Val reads the leading number of the text, so "1" and "1.0" both match 1.0. Text with no
        ' leading number gives 0, which checks no radio.
        If Val(WTiikiKeisu) = 1.2 Then
            Radio地域係数12.Checked = True
        ElseIf Val(WTiikiKeisu) = 1.0 Then
            Radio地域係数10.Checked = True
        ElseIf Val(WTiikiKeisu) = 0.9 Then
            Radio地域係数09.Checked = True
        ElseIf Val(WTiikiKeisu) = 0.8 Then
            Radio地域係数08.Checked = True
        ElseIf Val(WTiikiKeisu) = 0.7 Then
            Radio地域係数07.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the special wall memo file that the spec panel reads back as a two-element Object
    ''' array (Button壁仕メモ_Click writes it). A file that does not read back in that layout is
    ''' removed, so the panel shows an empty memo instead of failing.
    ''' </summary>
    Private Sub check_futei_memo()
        Dim Temp(1) As Object
        Dim fn As Integer
        ' Nothing is checked when the memo file is absent.
        If Dir(KihonFolder & ml.pan()) = "" Then Exit Sub
        fn = FreeFile()
        Try
            FileOpen(fn, KihonFolder & ml.pan(), OpenMode.Binary, OpenAccess.Read)
            ' A file whose content does not fit the two-element layout raises an error here, which
            ' leads to the Catch block.
            FileGet(fn, Temp)
            FileClose(fn)
        Catch ex As Exception
            ' The file number is closed before the delete so that the open handle does not hold
            ' the file.
            FileClose(fn)
            System.IO.File.Delete(KihonFolder & ml.pan())
        End Try
    End Sub

    ''' <summary>
    ''' Enables the storey buttons of the toolbar for the number of storeys in WKaidate, as a
    ''' project load does.
    ''' </summary>
    Private Sub ToolStrip襖塗装表示()
        ' A WKaidate of 0, 1 or 2 enables one, two or three storey buttons. Any other value leaves
        ' the buttons as they were.
        Select Case WKaidate
            Case 0
                ToolStrip１階.Enabled = True
                ToolStrip２階.Enabled = False
                ToolStrip３階.Enabled = False
            Case 1
                ToolStrip１階.Enabled = True
                ToolStrip２階.Enabled = True
                ToolStrip３階.Enabled = False
            Case 2
                ToolStrip１階.Enabled = True
                ToolStrip２階.Enabled = True
                ToolStrip３階.Enabled = True
        End Select
    End Sub
End Class
