' Shows a drop panel that locks the rest of the form, and loads a single dropped file. The help
' menu handlers show the panel and disable menus and controls; double-clicking the panel or
' ButtonDragDrop hides it again. For a file ending in ml.ORGFLENAME, a hidden companion file (same
' path, ml.LOCALFLENAME suffix) records host name, date and time, and an existing one is checked
' against the current host before loading. Other accepted extensions remove the companion held in
' mh.KanriPCname. Then mh.FileNew clears the data, the loader for the extension runs, and the
' title, history menu and controls are refreshed.
Partial Public Class maincad

    ''' <summary>
    ''' True only while the drop handler is inside mh.FileNew.
    ''' </summary>
    Private FileNew処理中 As Boolean
    Private 読込後フラグ As Boolean
    ''' <summary>
    ''' Handle from FreeFile, used to write the companion file and closed right after.
    ''' </summary>
    Private ファイル番号 As Integer
    Private マウス位置 As System.Drawing.Point
    ''' <summary>
    ''' Filled by 最終PC情報読込; element 0 is compared with mh.Hostname.
    ''' </summary>
    Private 最終PC情報 As String()
    ''' <summary>
    ''' Cleared before each 最終PC情報読込 call; true afterwards closes the form instead of loading.
    ''' </summary>
    Private 読込中止Chk As Boolean
    ''' <summary>
    ''' Date part of the drop time, written to the companion file as a long date.
    ''' </summary>
    Private 起動日付 As System.DateTime

    ''' <summary>
    ''' Undoes HelpToolStripMenuItem1_Click. The history menu is enabled only when mh.KOJIFOLDACount
    ''' is above 0; otherwise it stays disabled.
    ''' </summary>
    Private Sub PanelDrop_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDragDrop.Click, Panelドラッグドロップ.DoubleClick

        Dim Fileの名前 As String = ""

        Panelドラッグドロップ.Visible = False
        ファイルToolStripMenuItem.Enabled = True
        If mh.KOJIFOLDACount > 0 Then 読込履歴ToolStripMenuItem.Enabled = True
        編集ToolStripMenuItem.Enabled = True
        通り芯編集ToolStripMenuItem.Enabled = True
        表示ToolStripMenuItem.Enabled = True
        印刷ToolStripMenuItem.Enabled = True
        環境設定ToolStripMenuItem.Enabled = True
        ヘルプToolStripMenuItem.Enabled = True
        Panelドラッグドロップ.SendToBack()
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        ToolStrip1.Enabled = True
        main_bord.Enabled = True
        TabControl1.Enabled = True


    End Sub

    ''' <summary>
    ''' Brings the drop panel to the front and disables every menu and control group, so the user
    ''' can only drop a file or dismiss the panel.
    ''' </summary>
    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripヘルプ.Click, 回避措置ToolStripMenuItem.Click

        Panelドラッグドロップ.Visible = True
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        Panelドラッグドロップ.BringToFront()
        ToolStrip1.Enabled = False
        main_bord.Enabled = False
        TabControl1.Enabled = False

    End Sub

    Private Sub Form1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panelドラッグドロップ.DragDrop

        Dim strs() As String
        Dim TEMPCNT As Integer
        Dim Temp As String = ""
        Dim TEMPHOUTEI As String = ""
        Dim TEMPHOUTEI2 As String = ""

        ListBox1.Items.Clear()

        ' With autoConvert False, GetData returns the dropped paths as a string array. They are
        ' staged in ListBox1, and every later step reads the path from item 0.
        strs = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        ListBox1.Items.AddRange(strs)

        ' An empty drop ends silently, and more than one file is refused with a message, so
        ' exactly one path continues.
        If ListBox1.Items.Count = 0 Then Exit Sub

        If ListBox1.Items.Count > 1 Then
            MessageBox.Show(ml.ヘルプLoadMessage, ml.ヘルプLoadTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If


        Temp = ListBox1.Items.Item(0).ToString

        ' The extension test lowercases the last four characters, so "X.ABC" and "X.abc" compare
        ' alike.
        If LCase(Microsoft.VisualBasic.Right(Temp, 4)) = ml.ORGFLENAME Then
            ' The companion path is the dropped path with its last four characters replaced by
            ' ml.LOCALFLENAME.
            mh.YomikomiFileName = Microsoft.VisualBasic.Left(Temp, Len(Temp) - 4)
            mh.YomikomiFileName += ml.LOCALFLENAME
            ' Passing FileAttribute.Hidden lets Dir find hidden files; an empty result means no
            ' companion exists yet.
            TEMPHOUTEI2 = Dir(mh.YomikomiFileName, FileAttribute.Hidden)
            Dim dt As DateTime = DateTime.Now
            Me.起動日付 = dt.Date
            mh.KidoTime = dt.ToLongTimeString()
            If TEMPHOUTEI2 = "" Then
                ' Before writing a new companion, the companion this session still owns, if any,
                ' is deleted. It must be made Normal first, because it was saved as Hidden.
                If mh.HAYAIMONOGATI = True Then
                    Dim TMPDIRPATH As String = ""
                    TMPDIRPATH = Dir(mh.KanriPCname, FileAttribute.Hidden)
                    If Not TMPDIRPATH = "" Then
                        SetAttr(mh.KanriPCname, FileAttribute.Normal)
                        IO.File.Delete(mh.KanriPCname)
                    End If
                End If
                Me.ファイル番号 = FreeFile()
                FileOpen(Me.ファイル番号, mh.YomikomiFileName, OpenMode.Output)
                PrintLine(Me.ファイル番号, mh.Hostname)
                PrintLine(Me.ファイル番号, Me.起動日付.ToLongDateString())
                PrintLine(Me.ファイル番号, mh.KidoTime)
                FileClose(Me.ファイル番号)
                ' The Hidden attribute is set only after FileClose, once the file is complete.
                SetAttr(mh.YomikomiFileName, FileAttribute.Hidden)
                mh.HAYAIMONOGATI = True
                mh.KanriPCname = mh.YomikomiFileName
            Else
                ' A companion already exists; 最終PC情報読込 loads its lines into 最終PC情報.
                Me.読込中止Chk = False
                Call 最終PC情報読込()
                If Me.読込中止Chk = True Then
                    Call Close()
                    Exit Sub
                End If

                ' Same host: two Yes/No questions, both defaulting to No. Either refusal aborts
                ' before any data is reset.
                If mh.Hostname = Me.最終PC情報(0) Then

                    If MessageBox.Show(ml.Load最終PC, ml.Load集合住宅名, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
                    If MessageBox.Show(ml.load2, ml.Load集合住宅名, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
                    保持中の使用記録削除()
                    mh.HAYAIMONOGATI = True
                    mh.KanriPCname = mh.YomikomiFileName
                ElseIf Not mh.Hostname = Me.最終PC情報(0) Then
                    If MessageBox.Show(ml.Load最終PC1 & Me.最終PC情報(0) & ml.Load最終PC2, ml.ファイル読込Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then Exit Sub
                    保持中の使用記録削除()
                    mh.HAYAIMONOGATI = False
                    mh.KanriPCname = mh.YomikomiFileName
                End If
            End If
        Else
            ' The empty branches accept three more extensions, two of four characters and one of
            ' three. Anything else is refused; accepted files drop the session's companion and
            ' clear the companion state.
            If LCase(Microsoft.VisualBasic.Right(Temp, 4)) = ml.ORGZRFLENAME Then

            ElseIf LCase(Microsoft.VisualBasic.Right(Temp, 3)) = ml.DATAKAKUCHO1 Then

            ElseIf LCase(Microsoft.VisualBasic.Right(Temp, 4)) = ml.DATAKAKUCHO2 Then

            Else
                MessageBox.Show(ml.ヘルプLoadMessage7, ml.ヘルプLoadTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If mh.HAYAIMONOGATI = True Then
                Dim TMPDIRPATH As String = ""
                TMPDIRPATH = Dir(mh.KanriPCname, FileAttribute.Hidden)
                If Not TMPDIRPATH = "" Then
                    SetAttr(mh.KanriPCname, FileAttribute.Normal)
                    IO.File.Delete(mh.KanriPCname)
                End If
            End If
            mh.HAYAIMONOGATI = False
            mh.KanriPCname = ""
            mh.YomikomiFileName = ""
        End If
        ' Resets zoom and origin; for example, mh.HyojunBairitu 100 gives 100 × 0.005 + 0.023 =
        ' 0.523.
        mh.scaleFactor = (mh.HyojunBairitu * 0.005) + 0.023
        mh.GentenX = 0.0
        mh.GentenY = 0.0

        ToolStrip概要.Checked = False
        ToolStrip１階.Checked = False
        ToolStrip２階.Checked = False
        ToolStrip３階.Checked = False
        ToolStrip計算結果.Checked = False
        ToolStripＸ方向軸組.Checked = False
        ToolStripＹ方向軸組.Checked = False

        ToolStrip斜め軸組.Checked = False
        Me.FileNew処理中 = True

        Call mh.FileNew()
        Me.FileNew処理中 = False

        mh.FileName = ""
        ' The autosave timer stays off while loading. It is switched on again below only when
        ' mh.JidoHozonChk is set.
        Timer2.Enabled = False
        mh.FileChk = 110

        Temp = ListBox1.Items.Item(0).ToString

        ' The same extension tests pick the loader; both data extensions use tha.
        If LCase(Microsoft.VisualBasic.Right(Temp, 4)) = ml.ORGFLENAME Then
            Call LoadProjectFile()
        ElseIf LCase(Microsoft.VisualBasic.Right(Temp, 4)) = ml.ORGZRFLENAME Then
            Call tgy()
        ElseIf LCase(Microsoft.VisualBasic.Right(Temp, 3)) = ml.DATAKAKUCHO1 Then
            Call tha()

        ElseIf LCase(Microsoft.VisualBasic.Right(Temp, 4)) = ml.DATAKAKUCHO2 Then
            Call tha()

        End If

        If mh.JidoHozonChk = True Then
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If

        Me.読込後フラグ = False
        mh.HozonTime = 0

        mh.DATADRIVE = ""
        Temp = ListBox1.Items.Item(0).ToString
        mh.RirekiName = ListBox1.Items.Item(0).ToString
        ' Splits the path at ml.DATAYEN, at most 11 times. For three parts A, B and C,
        ' mh.DATADRIVE collects A and B, each with its separator, and C is left in Temp. A path
        ' with more separators keeps the rest inside mh.FileName.
        For TEMPCNT = 0 To 10
            If InStr(Temp, ml.DATAYEN) > 0 Then
                mh.DATADRIVE = mh.DATADRIVE + Microsoft.VisualBasic.Left(Temp, InStr(Temp, ml.DATAYEN))
                Temp = Mid(Temp, InStr(Temp, ml.DATAYEN) + 1)
            Else
                Exit For
            End If
        Next

        ' Cuts the trailing separator from mh.DATADRIVE; the part after the last separator becomes
        ' mh.FileName.
        mh.DATADRIVE = Microsoft.VisualBasic.Left(mh.DATADRIVE, Len(mh.DATADRIVE) - 1)
        mh.FileName = Temp
        ' Only a trial build loading one of the 13 sample names skips this. Every other load shows
        ' ml.ファイル読込Message63 and sets mh.HozonCHK and the six flags mh.stuvwxy through mh.stuwwxy.
        If mh.体験版Chk And (mh.FileName = ml.サンプル名01 Or mh.FileName = ml.サンプル名02 Or mh.FileName = ml.サンプル名03 Or mh.FileName = ml.サンプル名04 Or mh.FileName = ml.サンプル名05 Or mh.FileName = ml.サンプル名06 Or mh.FileName = ml.サンプル名07 Or mh.FileName = ml.サンプル名08 Or mh.FileName = ml.サンプル名09 Or mh.FileName = ml.サンプル名10 Or mh.FileName = ml.サンプル名11 Or mh.FileName = ml.サンプル名12 Or mh.FileName = ml.サンプル名13) Then
        Else
            MessageBox.Show(ml.ファイル読込Message63, ml.ファイル読込Title, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            mh.HozonCHK = True
            mh.stuvwxy = True
            mh.stuuwxy = True
            mh.stuvvxy = True
            mh.stuvxxy = True
            mh.sttvwxy = True
            mh.stuwwxy = True
        End If


        Call PushRirekiNameToTop()
        Call BuildYomikomiRirekiMenu()
        ' The title shows mh.Komoku(0) or the file name, depending on mh.FormNameChk.
        If mh.FormNameChk = False Then
            Me.Text = ml.AppName4 & mh.Komoku(0)
        Else
            Me.Text = ml.AppName4 & mh.FileName
        End If
        Call DrawTokusyuKabeTable()
        ファイルToolStripMenuItem.Enabled = True
        ' Unlike PanelDrop_DoubleClick, this does not re-enable the 編集, 通り芯編集, 表示 and 印刷 menus.
        If mh.KOJIFOLDACount > 0 Then 読込履歴ToolStripMenuItem.Enabled = True
        環境設定ToolStripMenuItem.Enabled = True
        ヘルプToolStripMenuItem.Enabled = True
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        ToolStrip1.Enabled = True
        main_bord.Enabled = True
        TabControl1.Enabled = True
        Panelドラッグドロップ.Visible = False

        Panel設計概要.Focus()

    End Sub

    Private Sub Form1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panelドラッグドロップ.DragEnter

        ' Only file drops get the Copy effect; any other data gets None, so the panel does not
        ' accept the drop.
        If True = e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panelドラッグドロップ.MouseMove

    End Sub

    Private Sub Form1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panelドラッグドロップ.MouseUp

        ' Clears the stored mouse position when the button is released over the panel.
        Me.マウス位置 = Point.Empty
    End Sub
End Class
