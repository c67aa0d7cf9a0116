Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO.File
Imports ma
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
#Region "変数定義"
    Dim READFLAG As Boolean
    Private FI As Integer
    Private OCToolStripMenuItem_Count As Integer
    Private fname() As String
    Private filedataREAD As Boolean
    Private readtimeNOW As Date
#End Region

    ''' <summary>
    ''' Reads the lock YomikomiFileName (host name, date, time, one to a line) into fname. A lock
    ''' that cannot be read sets filedataREAD.
    ''' </summary>
    Private Sub 使用中ファイル読込()
        Dim FN As Integer = FreeFile()
        ReDim fname(2)
        fname(0) = "" : fname(1) = "" : fname(2) = ""
        Try
            FileOpen(FN, YomikomiFileName, OpenMode.Input)
            For i As Integer = 0 To 2
                If EOF(FN) Then Exit For
                fname(i) = LineInput(FN)
            Next
        Catch ex As Exception
            filedataREAD = True
        Finally
            FileClose(FN)
        End Try
    End Sub

    Private Sub 最終PC情報読込()
        filedataREAD = False
        使用中ファイル読込()
        最終PC情報 = fname
        読込中止Chk = filedataREAD
    End Sub

    Private Sub File_Yomikomi_Cut_CHK()
        filedataREAD = False
        使用中ファイル読込()
        KanriPC = fname
        boolream = filedataREAD
    End Sub

    Private Sub tff()
        filedataREAD = False
        使用中ファイル読込()
        iqu = fname
        iqv = filedataREAD
    End Sub

    ''' <summary>
    ''' Puts the file just read at the top of the load history, saves the history and rebuilds its
    ''' menu.
    ''' </summary>
    Private Sub 読込履歴追加保存()
        tlx()
        tnq()
        tii()
    End Sub
#Region "保存処理thebgin-@THE END"
#Region "設計概要書の内容を保存処理 @the bgin"
    Public Sub savefileALL()
    End Sub
#End Region
#Region "通常の保存　OPENFILE READ  処理  @the bgin"
    Private Sub 環境チェック()
    End Sub
    '************************************************ 
#End Region
#End Region

#Region "CADΑ図と設計概要書の取り込み書式Sheet-0 BIGIN"
    ''' <summary>
    ''' Writes the design-summary fields to a file in the user's Templates folder, one field per
    ''' line. The line order is the file format, so a field added or moved here shifts every field
    ''' after it.
    ''' </summary>
    Private Sub SAVEFILE_KEI()
        Dim KANSETUPATH As String
        Dim KANSETUfile As String
        '**************************************************
        KANSETUPATH = ""
        KANSETUfile = ""
        KANSETUPATH = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Templates)
        ' If the Templates folder is missing, nothing is written.
        If System.IO.Directory.Exists(KANSETUPATH) Then
            KANSETUPATH = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Templates) + ml.ohk
            ' Dir returns "" when no matching file is found, so Delete runs only on an existing
            ' file before it is rewritten.
            KANSETUfile = Dir(KANSETUPATH, FileAttribute.Normal)
            '********************************************************
            If KANSETUfile <> "" Then
                System.IO.File.Delete(KANSETUPATH)
            End If
            FI = FreeFile()
            ' A field whose text holds a line break takes two lines and pushes every later field
            ' down one line.
            FileOpen(FI, KANSETUPATH, OpenMode.Output)
            PrintLine(FI, Text工事名称.Text) '工事名称
            PrintLine(FI, Text工事場所.Text) '工事場所（住所）
            PrintLine(FI, Text提出年月日.Text) '提出年月日
            PrintLine(FI, Text設計郵便.Text) '設計事務所名：郵便番号 
            PrintLine(FI, Text設計住所１.Text) '設計事務所名：住所
            PrintLine(FI, Text設計住所２.Text) '設計事務所名：住所
            PrintLine(FI, Text設計事登録.Text) '一級/二級　都道府県知事登録
            PrintLine(FI, Text設計事名１.Text) '設計事務所名：事務所名
            PrintLine(FI, Text設計事名２.Text) '設計事務所名：事務所名
            PrintLine(FI, Text設計資格.Text) '設計士（資資格名）
            PrintLine(FI, Text設計氏名.Text) '設計士（氏名）
            PrintLine(FI, Text設計電話.Text) '設計事務所名：電話番号
            '************
            FileClose(FI)
        End If
    End Sub
#End Region

#Region "ファイル読込処理コントロール ファイル名入力(FILENAME)"
    ''' <summary>
    ''' Opens a project or import file. For a project file it creates or checks the hidden lock file
    ''' that marks which PC has it in use, then loads it and records its folder.
    ''' </summary>
    Private Sub ファイル読込()
        Dim i As Integer
        Dim moziNUM As Integer
        Dim sekkeiNAME As String
        Dim FILE_READCHK As DialogResult
        Dim nameFOLDA As String
        Dim Parent_filename As String
        Dim dx As String
        Dim d As DialogResult

        moziNUM = 0
        nameFOLDA = ""
        sekkeiNAME = ""
        Parent_filename = ""

        '************************************
        If mh.Sankozu = 100 And mh.SankoFormChk = True Then
            My.Forms.SankozuSansyo.Close()
        End If
        ' When mh.DXF_HyojiChk is True, the import dialog runs instead and this method ends.
        If mh.DXF_HyojiChk = False Then
            If HozonCHK = True Or mh.ベタ基礎登録Chk = True Then
            End If
            mh.FileChk = 1
            ファイルToolStripMenuItem.Enabled = False
            '(nENTERプラス・再計算(Z)
            読込履歴ToolStripMenuItem.Enabled = False
            '全て計算(A)','全てＣＨＥＣＫ(A)    
            '**********************************************
            編集ToolStripMenuItem.Enabled = False
            '*オプション(O)...
            通り芯編集ToolStripMenuItem.Enabled = False
            表示ToolStripMenuItem.Enabled = False
            印刷ToolStripMenuItem.Enabled = False
            環境設定ToolStripMenuItem.Enabled = False
            ヘルプToolStripMenuItem.Enabled = False

            ' Menus and panels are disabled before the dialog so nothing can start another load.
            ' DoEvents lets the disabled state repaint first.
            Application.DoEvents()
            '**************************************************
            Panel入力状態.Enabled = False
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            Application.DoEvents()
            ToolStrip1.Enabled = False
            main_bord.Enabled = False
            TabControl1.Enabled = False
            OpenFileDialog1.Title = ml.omq
            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.AddExtension = True
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.ValidateNames = True
            nameFOLDA = KihonFolder
            ' The folder used last (DATADRIVE) is tried first, then KihonFolder, then My
            ' Documents.
            If DATADRIVE = "" Then
                If Directory.Exists(nameFOLDA) Then
                    OpenFileDialog1.InitialDirectory = nameFOLDA
                Else
                    OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                End If
            ElseIf Directory.Exists(DATADRIVE) Then
                OpenFileDialog1.InitialDirectory = DATADRIVE
            ElseIf Directory.Exists(nameFOLDA) Then
                OpenFileDialog1.InitialDirectory = nameFOLDA
            Else
                OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End If
            OpenFileDialog1.Filter = ml.omt
            OpenFileDialog1.FileName = ""
        Else
            DXFファイル読込()
            Exit Sub
        End If
        d = OpenFileDialog1.ShowDialog()

        If d = Windows.Forms.DialogResult.OK Then

            sekkeiNAME = OpenFileDialog1.FileName
            i = 1
            ' Keeps only the text after the last ml.npe. With 11 or more of them in the path the
            ' open is refused and ends at Label_END.
            Do
                If InStr(sekkeiNAME, ml.npe) <= 0 Then
                    Exit Do
                Else
                    moziNUM = InStr(sekkeiNAME, ml.npe)
                    sekkeiNAME = Strings.Mid(sekkeiNAME, moziNUM + 1)
                    i = i + 1
                    If i > 11 Then
                        MessageBox.Show(ml.oms, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        GoTo Label_END
                    End If
                End If
            Loop

            ' Only ml.nou files get a lock. The lock name is the file name with its last 4
            ' characters replaced by ml.nov.
            If (LCase(Strings.Right(OpenFileDialog1.FileName, 4)) = ml.nou) Then
                YomikomiFileName = Strings.Left(OpenFileDialog1.FileName, Strings.Len(OpenFileDialog1.FileName) - 4)
                YomikomiFileName = YomikomiFileName + ml.nov
                ' Dir with Hidden finds the lock whether or not it is hidden.
                sekkeiNAME = Dir(YomikomiFileName, FileAttribute.Hidden)
                Dim today_date As Date
                today_date = Date.Now
                readtimeNOW = today_date.ToLongDateString
                KidoTime = today_date.ToLongTimeString
                '***************
                '**ユーザー名取得　使用中　問題無し●●
                '****************************************************
                If sekkeiNAME = "" Then
                    '*フォルダーがある場合はファイルだけ削除する
                    If HAYAIMONOGATI = True Then
                        Parent_filename = Dir(KanriPCname, FileAttribute.Hidden)
                        If Parent_filename <> "" Then
                            '**ファイルの存在＿読込出来ないCADデータのせいかも
                            SetAttr(KanriPCname, FileAttribute.Normal)
                            File.Delete(KanriPCname)
                        End If
                    End If
                    ' Lock contents in order: Hostname, date, time. fname(0) is compared with
                    ' Hostname below, which this code writes as the first line.
                    FI = FreeFile()
                    FileOpen(FI, YomikomiFileName, OpenMode.Output)
                    PrintLine(FI, Hostname)
                    PrintLine(FI, readtimeNOW)
                    PrintLine(FI, KidoTime)
                    FileClose(FI)
                    SetAttr(YomikomiFileName, FileAttribute.Hidden)
                    ' HAYAIMONOGATI True means KanriPCname is a lock this PC owns and may delete
                    ' later.
                    HAYAIMONOGATI = True
                    KanriPCname = YomikomiFileName
                Else
                    filedataREAD = False
                    使用中ファイル読込()
                    ' When filedataREAD comes back True the form closes instead of loading.
                    If filedataREAD = True Then
                        GoTo Label_CLOSE
                    End If
                    ' The lock names this PC. Two confirmations are asked, each defaulting to No
                    ' (Button2), so pressing Enter declines.
                    If (Hostname = fname(0)) Then
                        FILE_READCHK = MessageBox.Show(ml.now, ml.kfm,
                                    MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question,
                                    MessageBoxDefaultButton.Button2)
                        If FILE_READCHK = Windows.Forms.DialogResult.Yes Then
                            '**同じＰＣ処理
                        Else
                            GoTo Label_END
                        End If
                        '**********************************************
                        '**自分・自分処理
                        FILE_READCHK = MessageBox.Show(ml.omu, ml.kfm,
                                    MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question,
                                    MessageBoxDefaultButton.Button2)
                        If FILE_READCHK = Windows.Forms.DialogResult.Yes Then
                            HAYAIMONOGATI = True
                            KanriPCname = YomikomiFileName
                        Else
                            '*****************
                            GoTo Label_END
                        End If
                    ElseIf (Hostname <> fname(0)) Then
                        ' The lock names another PC. The question defaults to Yes, but
                        ' HAYAIMONOGATI is set False so that PC's lock is never deleted from here.
                        FILE_READCHK = MessageBox.Show(ml.noy + fname(0) + ml.omv,
                        ml.kfm,
                        MessageBoxButtons.YesNo,
                        MessageBoxIcon.Question,
                        MessageBoxDefaultButton.Button1)
                        If FILE_READCHK = Windows.Forms.DialogResult.Yes Then
                        Else
                            GoTo Label_END
                        End If
                        HAYAIMONOGATI = False
                        KanriPCname = YomikomiFileName
                    End If
                End If
            Else
                ' Other accepted extensions (ml.npa, ml.npb with 3 characters, ml.npc) take no
                ' lock. Anything else is refused.
                If (LCase(Strings.Right(OpenFileDialog1.FileName, 4)) = ml.npa) Then
                ElseIf (LCase(Strings.Right(OpenFileDialog1.FileName, 3)) = ml.npb) Then
                ElseIf (LCase(Strings.Right(OpenFileDialog1.FileName, 4)) = ml.npc) Then
                Else
                    MessageBox.Show(ml.omw, ml.omx, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    GoTo Label_END
                End If
                ' An import file releases any lock this PC held, and the lock state is cleared.
                If HAYAIMONOGATI = True Then
                    Parent_filename = Dir(KanriPCname, FileAttribute.Hidden)
                    If Parent_filename <> "" Then
                        '**ファイルの存在＿読込出来ないCADデータのせいかも
                        SetAttr(KanriPCname, FileAttribute.Normal)
                        File.Delete(KanriPCname)
                    End If
                End If
                HAYAIMONOGATI = False
                KanriPCname = ""
                YomikomiFileName = ""
            End If
            '***************************************************************

            scaleFactor = ((HyojunBairitu * 0.005) + 0.023)

            ' Example: HyojunBairitu 10 gives a scaleFactor of 10 * 0.005 + 0.023 = 0.073.
            GentenX = 0
            GentenY = 0

            Panel床選択.Visible = False
            ToolStrip概要.Checked = False
            ToolStrip１階.Checked = False
            ToolStrip２階.Checked = False
            ToolStrip３階.Checked = False
            ToolStrip計算結果.Checked = False
            ToolStripＸ方向軸組.Checked = False
            ToolStripＹ方向軸組.Checked = False
            ToolStrip斜め軸組.Checked = False
            ' READFLAG is True only while mh.FileNew runs.
            READFLAG = True

            mh.FileNew()
            READFLAG = False

            FileName = ""

            ' Same extension tests as above. Any other extension has already left through
            ' Label_END.
            If (LCase(Strings.Right(OpenFileDialog1.FileName, 4)) = ml.nou) Then
                tgx()
            ElseIf (LCase(Strings.Right(OpenFileDialog1.FileName, 4)) = ml.npa) Then
                tgy()
            ElseIf (LCase(Strings.Right(OpenFileDialog1.FileName, 3)) = ml.npb) Then
                tha()
            ElseIf (LCase(Strings.Right(OpenFileDialog1.FileName, 4)) = ml.npc) Then
                tha()
            End If
            DATADRIVE = ""
            dx = OpenFileDialog1.FileName
            RirekiName = OpenFileDialog1.FileName
            'WriteRirekiファイル履歴***************************************************************
            i = 0
            ' Builds DATADRIVE from every segment up to and including the last ml.npe, then cuts
            ' that trailing ml.npe. It stops after 11 segments. What is left in dx is the bare
            ' file name.
            Do
                If InStr(dx, ml.npe) <= 0 Then
                    Exit Do
                Else
                    DATADRIVE = DATADRIVE + Strings.Left(dx, InStr(dx, ml.npe))
                    dx = Strings.Mid(dx, InStr(dx, ml.npe) + 1)
                    i = i + 1
                    If i > 10 Then
                        Exit Do
                    End If
                End If
            Loop
            DATADRIVE = Strings.Left(DATADRIVE, Strings.Len(DATADRIVE) - 1)

            FileName = dx

            ' The message and flags are skipped only when 体験版Chk is True and FileName is one of
            ' the listed names. Every other open, including with 体験版Chk False, takes the Else
            ' branch.
            If (体験版Chk = True And (FileName = ml.npf Or FileName = ml.npg Or FileName = ml.tqu Or FileName = ml.nph Or FileName = ml.npi Or FileName = ml.npj Or FileName = ml.npk Or FileName = ml.npl Or FileName = ml.npm Or FileName = ml.npn Or FileName = ml.npo Or FileName = ml.npp Or FileName = ml.npq)) Then
            Else
                MessageBox.Show(ml.npr,
                ml.ғ,
                MessageBoxButtons.OK,
                MessageBoxIcon.Information,
                MessageBoxDefaultButton.Button1)
                HozonCHK = True
                stuvwxy = True
                stuuwxy = True
                stuvvxy = True
                stuvxxy = True

                sttvwxy = True


                stuwwxy = True
            End If

            '***************************************************************
            teo()
            読込履歴追加保存()

            '**************設計概要書ForGROT　OPEN　処理
            If FormNameChk = False Then
                ' FormNameChk False titles the window with mh.Komoku(0). Otherwise it uses the
                ' file name.
                Me.Text = ml.nps() & mh.Komoku(0)
            Else
                Me.Text = ml.nps() & FileName
            End If

            '#####################################################################
        Else
            ファイルToolStripMenuItem.Enabled = True
            ' The history menu is enabled only when KOJIFOLDACount is above zero.
            If KOJIFOLDACount > 0 Then
                読込履歴ToolStripMenuItem.Enabled = True
            End If
            '(nENTERプラス・再計算(Z)
            '全て計算(A)','全てＣＨＥＣＫ(A)    
            '**********************************************
            編集ToolStripMenuItem.Enabled = True
            '*オプション(O)...
            通り芯編集ToolStripMenuItem.Enabled = True
            表示ToolStripMenuItem.Enabled = True
            印刷ToolStripMenuItem.Enabled = True
            環境設定ToolStripMenuItem.Enabled = True
            ヘルプToolStripMenuItem.Enabled = True
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            ToolStrip1.Enabled = True
            main_bord.Enabled = True
            TabControl1.Enabled = True
            '**************************************************
            Exit Sub
        End If
' A finished load and an aborted one both end here. Edit, axis edit, view and print stay disabled
' on this path.
Label_END:
        SankoFOMU()
        '**参考図面　読み込み状態になった
        ファイルToolStripMenuItem.Enabled = True
        If KOJIFOLDACount > 0 Then
            読込履歴ToolStripMenuItem.Enabled = True
        End If
        環境設定ToolStripMenuItem.Enabled = True
        ヘルプToolStripMenuItem.Enabled = True
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        ToolStrip1.Enabled = True
        main_bord.Enabled = True
        TabControl1.Enabled = True
        '************************
        Panel設計概要.Focus()
        Exit Sub

' Reached only when filedataREAD is True after the lock was read.
Label_CLOSE:
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes the reference drawing window if one is still open after a load, since its figures
    ''' belong to the project that was replaced.
    ''' </summary>
    Private Sub SankoFOMU()
        If mh.SankoFormChk = True Then
            My.Forms.SankozuSansyo.Close()
        End If
    End Sub
#End Region
#Region "CAD図を新規ファイル外部DataImport"
    ''' <summary>
    ''' Imports a drawing file into a new model. It takes no lock and records its folder in
    ''' DXFDRIVE.
    ''' </summary>
    Private Sub DXFファイル読込()
        Dim dx As String
        Dim i As Integer
        Dim moziNUM As Integer
        Dim DXFFILE As System.Windows.Forms.DialogResult
        Dim sekkeiNAME As String
        Dim nameFOLDA As String
        Dim PCname As String

        sekkeiNAME = ""
        moziNUM = 0
        i = 0
        nameFOLDA = ""
        PCname = ""

        ファイルToolStripMenuItem.Enabled = False
        '(nENTERプラス・再計算(Z)
        読込履歴ToolStripMenuItem.Enabled = False
        '全て計算(A)','全てＣＨＥＣＫ(A)    
        '**********************************************
        編集ToolStripMenuItem.Enabled = False
        '*オプション(O)...
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        Application.DoEvents()
        '**************************************************
        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        ToolStrip1.Enabled = False
        main_bord.Enabled = False
        TabControl1.Enabled = False
        OpenFileDialog1.Title = ml.omq
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.AddExtension = True
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.ValidateNames = True
        nameFOLDA = KihonFolder
        ' DXFDRIVE, when set, is used as the dialog folder as it stands. Otherwise KihonFolder,
        ' then My Documents.
        If DXFDRIVE = "" Then
            If Directory.Exists(nameFOLDA) Then
                OpenFileDialog1.InitialDirectory = nameFOLDA
            Else
                OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End If
        Else
            OpenFileDialog1.InitialDirectory = DXFDRIVE
        End If

        OpenFileDialog1.Filter = ml.omr
        OpenFileDialog1.FileName = ""
        DXFFILE = OpenFileDialog1.ShowDialog()

        If DXFFILE = Windows.Forms.DialogResult.OK Then
            sekkeiNAME = OpenFileDialog1.FileName
            i = 1
            Do
                If InStr(sekkeiNAME, ml.npe) <= 0 Then
                    Exit Do
                Else
                    moziNUM = InStr(sekkeiNAME, ml.npe)
                    sekkeiNAME = Strings.Mid(sekkeiNAME, moziNUM + 1)
                    i = i + 1
                    ' Same limit as the project open: 11 or more ml.npe in the path refuses the
                    ' file.
                    If i > 11 Then
                        MessageBox.Show(ml.oms,
                        ml.ª,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
                        GoTo Label_END
                    End If
                End If
            Loop

            '************************
            Call thi()
            ' JikuHyoji 1 or 2 is handed to JIKUHYOJIGENGO. Any other value switches to back-data
            ' display and re-enables the edit, view and print menus.
            If JikuHyoji = 1 Or JikuHyoji = 2 Then
                JIKUHYOJIGENGO()
            Else
                一般表示ToolStripMenuItem.Checked = False
                一般バックデータ表示ToolStripMenuItem.Checked = False

                バックデータ表示ToolStripMenuItem.Checked = True
                ToolStripSeparator30.Visible = True
                一般表示ToolStripMenuItem.Visible = True
                一般バックデータ表示ToolStripMenuItem.Visible = True

                バックデータ表示ToolStripMenuItem.Visible = True
                ToolStripSeparator30.Visible = True

                ' The floor frame panel is enabled only when Kaidate is above zero.
                If Kaidate > 0 Then
                    Panel上下階枠.Enabled = True
                End If
                Application.DoEvents()
                GamenSaihyoji()

                '**********************************************
                編集ToolStripMenuItem.Enabled = True
                通り芯編集ToolStripMenuItem.Enabled = True
                表示ToolStripMenuItem.Enabled = True
                印刷ToolStripMenuItem.Enabled = True
            End If
            '#####################################################################

            DXFDRIVE = ""
            dx = OpenFileDialog1.FileName
            i = 0
            ' Same folder split as in ファイル読込, stored in DXFDRIVE instead of DATADRIVE.
            Do
                If InStr(dx, ml.npe) <= 0 Then
                    Exit Do
                Else
                    DXFDRIVE = DXFDRIVE + Strings.Left(dx, InStr(dx, ml.npe))
                    dx = Strings.Mid(dx, InStr(dx, ml.npe) + 1)
                    i = i + 1
                    If i > 10 Then
                        Exit Do
                    End If
                End If
            Loop
            DXFDRIVE = Strings.Left(DXFDRIVE, Strings.Len(DXFDRIVE) - 1)
        Else
            ファイルToolStripMenuItem.Enabled = True
            If KOJIFOLDACount > 0 Then
                読込履歴ToolStripMenuItem.Enabled = True
            End If
            '(nENTERプラス・再計算(Z)
            '全て計算(A)','全てＣＨＥＣＫ(A)    
            '**********************************************
            編集ToolStripMenuItem.Enabled = True
            '*オプション(O)...
            通り芯編集ToolStripMenuItem.Enabled = True
            表示ToolStripMenuItem.Enabled = True
            印刷ToolStripMenuItem.Enabled = True
            環境設定ToolStripMenuItem.Enabled = True
            ヘルプToolStripMenuItem.Enabled = True
            Application.DoEvents()
            Panel入力状態.Enabled = True
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            ToolStrip1.Enabled = True
            main_bord.Enabled = True
            TabControl1.Enabled = True
            '**************************************************
            Exit Sub
        End If
' A finished import and an aborted one both end here. Edit and view are left as the JikuHyoji
' branch set them.
Label_END:
        ファイルToolStripMenuItem.Enabled = True
        If KOJIFOLDACount > 0 Then
            読込履歴ToolStripMenuItem.Enabled = True
        End If
        環境設定ToolStripMenuItem.Enabled = True
        ヘルプToolStripMenuItem.Enabled = True
        Application.DoEvents()
        Panel入力状態.Enabled = True
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        ToolStrip1.Enabled = True
        main_bord.Enabled = True
        TabControl1.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows a drawing imported into frame view 1 or 2 and reopens the edit, axis edit, view and
    ''' print menus, as the back-data branch does for the plan.
    ''' </summary>
    Private Sub JIKUHYOJIGENGO()
        tcs()
        編集ToolStripMenuItem.Enabled = True
        通り芯編集ToolStripMenuItem.Enabled = True
        表示ToolStripMenuItem.Enabled = True
        印刷ToolStripMenuItem.Enabled = True
    End Sub
#End Region
#Region "実行中の　新規開く=＝●開く　からCAD図を新規"
    ''' <summary>
    ''' Shows a file dialog chosen by OCToolStripMenuItem_Count, then restores the menus.
    ''' </summary>
    Private Sub 外部ファイル選択()
        Dim OPENFILEDXF As DialogResult
        Dim FILENAME As String
        Dim DXFFLAG As Boolean
        DXFFLAG = False

        FILENAME = ""
        ファイルToolStripMenuItem.Enabled = False
        '(nENTERプラス・再計算(Z)
        読込履歴ToolStripMenuItem.Enabled = False
        '全て計算(A)','全てＣＨＥＣＫ(A)    
        '**********************************************
        編集ToolStripMenuItem.Enabled = False
        '*オプション(O)...
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        Application.DoEvents()

        ' Saves the input panel state so it is restored as it was, rather than forced on.
        DXFFLAG = Panel入力状態.Enabled
        '**************************************************
        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        Application.DoEvents()
        ToolStrip1.Enabled = False
        main_bord.Enabled = False
        TabControl1.Enabled = False
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.AddExtension = True
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.ValidateNames = True
        ' Only the values 1 and 2 set the folder, title and filter. Any other value reuses the
        ' dialog settings from its last use.
        If OCToolStripMenuItem_Count = 1 Then
            OpenFileDialog1.InitialDirectory = Application.StartupPath
            OpenFileDialog1.Title = ml.omm
            OpenFileDialog1.Filter = ml.omn
        ElseIf OCToolStripMenuItem_Count = 2 Then
            OpenFileDialog1.InitialDirectory = KihonFolder
            OpenFileDialog1.Title = ml.omo
            OpenFileDialog1.Filter = ml.omp
        End If
        OpenFileDialog1.FileName = ""
        OPENFILEDXF = OpenFileDialog1.ShowDialog()
        ファイルToolStripMenuItem.Enabled = True
        If KOJIFOLDACount > 0 Then
            読込履歴ToolStripMenuItem.Enabled = True
        End If
        環境設定ToolStripMenuItem.Enabled = True
        ヘルプToolStripMenuItem.Enabled = True
        Panel入力状態.Enabled = DXFFLAG
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        ToolStrip1.Enabled = True
        main_bord.Enabled = True
        TabControl1.Enabled = True

        ' With JikuHyoji 4, only print comes back, and only while tab 6 is selected. Edit, axis
        ' edit and view stay disabled.
        If JikuHyoji = 4 Then
            If TabControl1.SelectedIndex = 6 Then
                印刷ToolStripMenuItem.Enabled = True
            End If
        Else
            編集ToolStripMenuItem.Enabled = True
            通り芯編集ToolStripMenuItem.Enabled = True
            表示ToolStripMenuItem.Enabled = True
            印刷ToolStripMenuItem.Enabled = True
        End If
    End Sub
#End Region
End Class
