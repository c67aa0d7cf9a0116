' Handles the read-history menu of the main form and a few small controls. A left click on one of
' the twenty history items looks up its path in mh.KOJIFOLDA. If the file is gone, the entry is
' pruned. Otherwise the UI is disabled, a hidden lock file beside the file is created or checked,
' the view is reset, and the file is loaded by its suffix. Then mh.DATADRIVE and mh.FileName are
' recomputed, PushRirekiNameToTop is called and the menu is rebuilt. A right click only removes
' the entry, and both paths keep mh.KOJIFOLDA packed from index 0 with mh.KOJIFOLDACount entries.
' The rest covers owner drawing of List室名一覧, storing twelve text-box values, cycling a display
' state, and arrow and Enter navigation among three text boxes.
Imports KabeChk6.ma

Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Written as the second line of a newly created lock file by the history-open handler.
    ''' </summary>
    Private LockFileDate As Date

#Region "読込履歴 イベント"

    ''' <summary>
    ''' Shared by all twenty history items. Each item's Tag carries its 1-based slot, so Tag 3 reads
    ''' mh.KOJIFOLDA(2). The left button opens the file and the right button removes the slot; other
    ''' buttons fall through the Select and do nothing.
    ''' </summary>
    Private Sub 読込履歴項目_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) _
        Handles 読込履歴01ToolStripMenuItem.MouseUp, 読込履歴02ToolStripMenuItem.MouseUp,
            読込履歴03ToolStripMenuItem.MouseUp, 読込履歴04ToolStripMenuItem.MouseUp,
            読込履歴05ToolStripMenuItem.MouseUp, 読込履歴06ToolStripMenuItem.MouseUp,
            読込履歴07ToolStripMenuItem.MouseUp, 読込履歴08ToolStripMenuItem.MouseUp,
            読込履歴09ToolStripMenuItem.MouseUp, 読込履歴10ToolStripMenuItem.MouseUp,
            読込履歴11ToolStripMenuItem.MouseUp, 読込履歴12ToolStripMenuItem.MouseUp,
            読込履歴13ToolStripMenuItem.MouseUp, 読込履歴14ToolStripMenuItem.MouseUp,
            読込履歴15ToolStripMenuItem.MouseUp, 読込履歴16ToolStripMenuItem.MouseUp,
            読込履歴17ToolStripMenuItem.MouseUp, 読込履歴18ToolStripMenuItem.MouseUp,
            読込履歴19ToolStripMenuItem.MouseUp, 読込履歴20ToolStripMenuItem.MouseUp
        Dim kurikaeshi As Integer = 0
        Dim arrayi As Integer

        Dim FileFolderName As String = ""
        Dim YomikomiFileName As String = ""
        Dim FileName1 As String = ""
        ' Scratch buffer used to repack the history without gaps. It is cleared first so slots
        ' beyond the repacked count stay empty strings.
        Dim KojiFolderS(19) As String
        Dim FolderCount As Integer = 0

        For kurikaeshi = 0 To 19
            KojiFolderS(kurikaeshi) = ""
        Next

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left

                ' The extra confirmation appears only when mh.採用応力度表示Chk is on and Check布基礎概算 is
                ' off. Any answer but Yes ends the handler before anything changes.
                If mh.採用応力度表示Chk = True And Check布基礎概算.Checked = False Then
                    If MessageBox.Show(ml.nop, ml.noq, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) =
                      Windows.Forms.DialogResult.Yes Then
                    Else
                        Exit Sub
                    End If
                End If

                arrayi = Val(sender.Tag)
                FileFolderName = Trim(mh.KOJIFOLDA(arrayi - 1))

                ' The selected path is kept in mh.RirekiName and read back later for the suffix
                ' checks and the drive/name split.
                mh.RirekiName = FileFolderName

                ' Dir returns an empty string when no file matches the path; that is the test for
                ' a missing history target.
                FileName1 = Dir(FileFolderName)

                If FileName1 = "" Then

                    ' On a missing file the user may keep the entry (No) or drop it. Dropping
                    ' blanks the slot and then repacks the list below.
                    If MessageBox.Show(ml.nor, ml.kfm,
             MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If

                    mh.KOJIFOLDA(arrayi - 1) = ""
                    ' Repack: non-empty slots are copied in order into KojiFolderS. Example: slots
                    ' A, B, C with B blanked give A, C and a count of 2.
                    FolderCount = 0
                    For kurikaeshi = 0 To 19
                        If mh.KOJIFOLDA(kurikaeshi) = "" Then
                            Continue For
                        End If
                        KojiFolderS(FolderCount) = mh.KOJIFOLDA(kurikaeshi)
                        FolderCount += 1
                        If FolderCount = 20 Then Exit For
                    Next
                    ' With no entries left, the file mh.KihonFolder & ml.nos is deleted if present
                    ' and every slot is cleared. mh.FozonHenkoChk2 only chooses between
                    ' File.Delete and Kill.
                    If FolderCount = 0 Then

                        FileName1 = Dir(mh.KihonFolder & ml.nos)

                        If FileName1 <> "" Then
                            If mh.FozonHenkoChk2 = True Then
                                File.Delete(mh.KihonFolder & ml.nos)
                            Else
                                Kill(mh.KihonFolder & ml.nos)
                            End If
                        End If

                        For kurikaeshi = 0 To 19
                            mh.KOJIFOLDA(kurikaeshi) = ""
                        Next
                        mh.KOJIFOLDACount = 0
                    Else
                        ' Otherwise all twenty slots are cleared and the packed entries copied
                        ' back, so mh.KOJIFOLDA holds entries only at indexes 0 to
                        ' mh.KOJIFOLDACount - 1.
                        mh.KOJIFOLDACount = FolderCount
                        For kurikaeshi = 0 To 19
                            mh.KOJIFOLDA(kurikaeshi) = ""
                        Next
                        For kurikaeshi = 0 To mh.KOJIFOLDACount - 1
                            mh.KOJIFOLDA(kurikaeshi) = KojiFolderS(kurikaeshi)
                        Next
                    End If
                    ' The menu is rebuilt from the repacked array and nothing is loaded.
                    BuildYomikomiRirekiMenu()
                    Exit Sub
                Else
                    ' Menus and panels are disabled while the load runs. Each Exit Sub below
                    ' re-enables the same thirteen controls before leaving.
                    Me.ファイルToolStripMenuItem.Enabled = False
                    Me.読込履歴ToolStripMenuItem.Enabled = False
                    Me.編集ToolStripMenuItem.Enabled = False
                    Me.通り芯編集ToolStripMenuItem.Enabled = False
                    Me.表示ToolStripMenuItem.Enabled = False
                    Me.印刷ToolStripMenuItem.Enabled = False
                    Me.環境設定ToolStripMenuItem.Enabled = False
                    Me.ヘルプToolStripMenuItem.Enabled = False
                    Me.GroupBox1.Enabled = False
                    Me.GroupBox2.Enabled = False
                    Me.ToolStrip1.Enabled = False
                    Me.main_bord.Enabled = False
                    Me.TabControl1.Enabled = False

                    FileName1 = mh.RirekiName
                    ' Only paths ending in the ml.nou suffix get a lock file. Its name is the path
                    ' with the last four characters replaced by ml.nov.
                    If LCase(Strings.Right(FileName1, 4)) =
                    ml.nou Then
                        mh.YomikomiFileName = Strings.Left(FileName1, Len(FileName1) - 4)
                        mh.YomikomiFileName = mh.YomikomiFileName + ml.nov
                    Else
                        ' The ml.npa, ml.npb (three characters) and ml.npc suffixes are accepted
                        ' without a lock; any other suffix is rejected with a message and the
                        ' handler stops.
                        If LCase(Strings.Right(FileName1, 4)) =
                        ml.npa Then
                        ElseIf LCase(Strings.Right(FileName1, 3)) = ml.npb Then
                        ElseIf LCase(Strings.Right(FileName1, 4)) = ml.npc Then
                        Else
                            MessageBox.Show(ml.npd,
                         ml.ª,
                         MessageBoxButtons.OK,
                         MessageBoxIcon.Exclamation)
                            Me.ファイルToolStripMenuItem.Enabled = True
                            Me.読込履歴ToolStripMenuItem.Enabled = True
                            Me.編集ToolStripMenuItem.Enabled = True
                            Me.通り芯編集ToolStripMenuItem.Enabled = True
                            Me.表示ToolStripMenuItem.Enabled = True
                            Me.印刷ToolStripMenuItem.Enabled = True
                            Me.環境設定ToolStripMenuItem.Enabled = True
                            Me.ヘルプToolStripMenuItem.Enabled = True
                            Me.GroupBox1.Enabled = True
                            Me.GroupBox2.Enabled = True
                            Me.ToolStrip1.Enabled = True
                            Me.main_bord.Enabled = True
                            Me.TabControl1.Enabled = True
                            Exit Sub
                        End If
                        ' For lock-free suffixes, a lock file recorded in mh.KanriPCname while
                        ' mh.HAYAIMONOGATI is True is unhidden and deleted. The lock state is then
                        ' reset before jumping to the shared load steps.
                        If mh.HAYAIMONOGATI Then
                            YomikomiFileName = Dir(mh.KanriPCname, vbHidden)
                            If YomikomiFileName <> "" Then
                                SetAttr(mh.KanriPCname, vbNormal)
                                File.Delete(mh.KanriPCname)
                            End If
                        End If
                        mh.HAYAIMONOGATI = False
                        mh.KanriPCname = ""
                        mh.YomikomiFileName = ""
                        GoTo bypass
                    End If
                    ' vbHidden lets Dir match the lock file, which is created hidden.
                    YomikomiFileName = Dir(mh.YomikomiFileName, vbHidden)

                    ' n is captured once so the stored date and time come from the same instant.
                    Dim n As Date
                    n = Date.Now
                    ' LockFileDate keeps only the date, parsed back from the long date string. The time of
                    ' day goes to KidoTime.
                    LockFileDate = n.ToLongDateString
                    mh.KidoTime = n.ToLongTimeString

                    ' No lock exists yet, so any lock file held from an earlier load is released.
                    ' A new one is written with three lines (mh.Hostname, LockFileDate,
                    ' mh.KidoTime), hidden after closing, and recorded as held.
                    If YomikomiFileName = "" Then
                        If mh.HAYAIMONOGATI Then
                            FileName1 = Dir(mh.KanriPCname, vbHidden)
                            If FileName1 <> "" Then
                                SetAttr(mh.KanriPCname, vbNormal)
                                File.Delete(mh.KanriPCname)
                            End If
                        End If
                        ' iqa receives a free file number for the FileOpen/PrintLine/FileClose
                        ' sequence.
                        iqa = FreeFile()
                        FileOpen(iqa, mh.YomikomiFileName, OpenMode.Output)
                        PrintLine(iqa, mh.Hostname)
                        PrintLine(iqa, LockFileDate)
                        PrintLine(iqa, mh.KidoTime)
                        FileClose(iqa)
                        SetAttr(mh.YomikomiFileName, vbHidden)
                        mh.HAYAIMONOGATI = True
                        mh.KanriPCname = mh.YomikomiFileName
                    Else
                        ' The lock already exists. iqv is cleared before tff, and if tff leaves it
                        ' True the form closes instead of loading. Otherwise iqu(0) is compared
                        ' with mh.Hostname.
                        iqv = False
                        tff()

                        If iqv = True Then GoTo closeForm
                        ' Same host: two confirmations, each defaulting to No, must both be
                        ' answered Yes to call 保持中の使用記録削除 and mark the lock as held. A No at
                        ' either prompt re-enables the UI and stops.
                        If mh.Hostname = iqu(0) Then
                            If MessageBox.Show(ml.now,
                                      ml.kfm,
                                      MessageBoxButtons.YesNo,
                                      MessageBoxIcon.Question,
                                      MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                If MessageBox.Show(ml.nox,
                                  ml.kfm,
                                  MessageBoxButtons.YesNo,
                                  MessageBoxIcon.Question,
                                  MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                    保持中の使用記録削除()
                                    mh.HAYAIMONOGATI = True
                                    mh.KanriPCname = mh.YomikomiFileName
                                Else
                                    Me.ファイルToolStripMenuItem.Enabled = True
                                    Me.読込履歴ToolStripMenuItem.Enabled = True
                                    Me.編集ToolStripMenuItem.Enabled = True
                                    Me.通り芯編集ToolStripMenuItem.Enabled = True
                                    Me.表示ToolStripMenuItem.Enabled = True
                                    Me.印刷ToolStripMenuItem.Enabled = True
                                    Me.環境設定ToolStripMenuItem.Enabled = True
                                    Me.ヘルプToolStripMenuItem.Enabled = True
                                    Me.GroupBox1.Enabled = True
                                    Me.GroupBox2.Enabled = True
                                    Me.ToolStrip1.Enabled = True
                                    Me.main_bord.Enabled = True
                                    Me.TabControl1.Enabled = True
                                    Exit Sub
                                End If
                            Else
                                Me.ファイルToolStripMenuItem.Enabled = True
                                Me.読込履歴ToolStripMenuItem.Enabled = True
                                Me.編集ToolStripMenuItem.Enabled = True
                                Me.通り芯編集ToolStripMenuItem.Enabled = True
                                Me.表示ToolStripMenuItem.Enabled = True
                                Me.印刷ToolStripMenuItem.Enabled = True
                                Me.環境設定ToolStripMenuItem.Enabled = True
                                Me.ヘルプToolStripMenuItem.Enabled = True
                                Me.GroupBox1.Enabled = True
                                Me.GroupBox2.Enabled = True
                                Me.ToolStrip1.Enabled = True
                                Me.main_bord.Enabled = True
                                Me.TabControl1.Enabled = True
                                Exit Sub
                            End If
                        ElseIf mh.Hostname <> iqu(0) Then
                            If MessageBox.Show(ml.noy & iqu(0) & ml.noz,
                                                 ml.ғ,
                                                 MessageBoxButtons.YesNo,
                                                 MessageBoxIcon.Question,
                                                 MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                                保持中の使用記録削除()
                                mh.HAYAIMONOGATI = False
                                mh.KanriPCname = mh.YomikomiFileName
                            Else
                                Me.ファイルToolStripMenuItem.Enabled = True
                                Me.読込履歴ToolStripMenuItem.Enabled = True
                                Me.編集ToolStripMenuItem.Enabled = True
                                Me.通り芯編集ToolStripMenuItem.Enabled = True
                                Me.表示ToolStripMenuItem.Enabled = True
                                Me.印刷ToolStripMenuItem.Enabled = True
                                Me.環境設定ToolStripMenuItem.Enabled = True
                                Me.ヘルプToolStripMenuItem.Enabled = True
                                Me.GroupBox1.Enabled = True
                                Me.GroupBox2.Enabled = True
                                Me.ToolStrip1.Enabled = True
                                Me.main_bord.Enabled = True
                                Me.TabControl1.Enabled = True
                                Exit Sub
                            End If
                        End If
                    End If
bypass:
                    ' Shared load steps. The scale is linear in mh.HyojunBairitu: a value of 10
                    ' gives 10 * 0.005 + 0.023 = 0.073. The origin returns to 0,0 and all eight
                    ' view toggles are unchecked.
                    mh.scaleFactor = (mh.HyojunBairitu * 0.005) + 0.023
                    mh.GentenX = 0.0#
                    mh.GentenY = 0.0#
                    Me.ToolStrip概要.Checked = False
                    Me.ToolStrip１階.Checked = False
                    Me.ToolStrip２階.Checked = False
                    Me.ToolStrip３階.Checked = False
                    Me.ToolStrip計算結果.Checked = False
                    Me.ToolStripＸ方向軸組.Checked = False
                    Me.ToolStripＹ方向軸組.Checked = False
                    Me.ToolStrip斜め軸組.Checked = False

                    ' ioj is True only for the duration of mh.FileNew. Timer2 is stopped during
                    ' the read and re-enabled afterwards only if mh.JidoHozonChk is set.
                    ioj = True
                    mh.FileNew()
                    ioj = False
                    mh.FileName = ""
                    Timer2.Enabled = False
                    mh.FileChk = 111
                    FileName1 = mh.RirekiName
                    ' The loader is chosen by suffix: ml.nou goes to LoadProjectFile, ml.npa to
                    ' tgy, and both ml.npb and ml.npc to tha. Bypass is reached only after one of
                    ' these suffixes matched, so one branch always runs.
                    If LCase(Strings.Right(FileName1, 4)) =
                     ml.nou Then
                        LoadProjectFile()
                    ElseIf LCase(Strings.Right(FileName1, 4)) =
                       ml.npa Then
                        tgy()
                    ElseIf LCase(Strings.Right(FileName1, 3)) =
                       ml.npb Then
                        tha()
                    ElseIf LCase(Strings.Right(FileName1, 4)) =
                       ml.npc Then
                        tha()
                    End If
                    If mh.JidoHozonChk = True Then
                        Timer2.Enabled = True
                    Else
                        Timer2.Enabled = False
                    End If

                    ' AutoSaveRunning and mh.HozonTime are reset for the newly loaded file.
                    AutoSaveRunning = False
                    mh.HozonTime = 0

#Region "履歴データドライブ"
                    ' Splits mh.RirekiName at ml.npe. Each pass moves the text up to and including
                    ' the next separator into mh.DATADRIVE, and the final Left drops its last
                    ' character. With three separators, mh.DATADRIVE gets the first three segments
                    ' joined by separators and mh.FileName gets the last segment. At most 11
                    ' separators are consumed; any beyond that remain in mh.FileName.
                    mh.DATADRIVE = ""
                    FileName1 = mh.RirekiName

                    For kurikaeshi = 0 To 10
                        If InStr(FileName1, ml.npe) <= 0 Then
                            Exit For
                        End If
                        mh.DATADRIVE = mh.DATADRIVE & Strings.Left(FileName1, InStr(FileName1, ml.npe))
                        FileName1 = Mid(FileName1, InStr(FileName1, ml.npe) + 1)
                    Next
                    mh.DATADRIVE = Strings.Left(mh.DATADRIVE, Len(mh.DATADRIVE) - 1)
                    mh.FileName = FileName1
#End Region

                    ' The listed names skip the message only when mh.体験版Chk is set. In every other
                    ' case, including any load with mh.体験版Chk off, the message is shown and
                    ' mh.HozonCHK and the six st* flags are set True.
                    If mh.体験版Chk And (mh.FileName = ml.npf Or
                       mh.FileName = ml.npg Or
                       mh.FileName = ml.tqu Or
                       mh.FileName = ml.nph Or
                       mh.FileName = ml.npi Or
                       mh.FileName = ml.npj Or
                       mh.FileName = ml.npk Or
                       mh.FileName = ml.npl Or
                       mh.FileName = ml.npm Or
                       mh.FileName = ml.npn Or
                       mh.FileName = ml.npo Or
                       mh.FileName = ml.npp Or
                       mh.FileName = ml.npq) Then
                    Else
                        MessageBox.Show(ml.npr,
                                             ml.ғ,
                                             MessageBoxButtons.OK,
                                             MessageBoxIcon.Information,
                                             MessageBoxDefaultButton.Button1)

                        mh.HozonCHK = True
                        mh.stuvwxy = True
                        mh.stuuwxy = True
                        mh.stuvvxy = True
                        mh.stuvxxy = True
                        mh.sttvwxy = True
                        mh.stuwwxy = True
                    End If
                    ' The history is reordered and the menu rebuilt only on a completed load. The
                    ' title then uses mh.Komoku(0) or the file name depending on mh.FormNameChk.
                    PushRirekiNameToTop()
                    BuildYomikomiRirekiMenu()

                    If mh.FormNameChk = False Then
                        Text = ml.nps & mh.Komoku(0)
                    Else
                        Text = (ml.nps & mh.FileName)
                    End If
                    DrawTokusyuKabeTable()

                    ' This restores fewer controls than were disabled: 編集, 通り芯編集, 表示 and 印刷 stay
                    ' disabled. 読込履歴 is enabled only when at least one history entry exists.
                    Me.ファイルToolStripMenuItem.Enabled = True
                    If mh.KOJIFOLDACount > 0 Then
                        Me.読込履歴ToolStripMenuItem.Enabled = True
                    End If
                    Me.環境設定ToolStripMenuItem.Enabled = True
                    Me.ヘルプToolStripMenuItem.Enabled = True
                    Me.GroupBox1.Enabled = True
                    Me.GroupBox2.Enabled = True
                    Me.ToolStrip1.Enabled = True
                    Me.main_bord.Enabled = True
                    Me.TabControl1.Enabled = True
                    Me.Panel設計概要.Focus()

                    Exit Sub
' Reached only when tff sets iqv; the form closes without re-enabling the controls.
closeForm:
                    Me.Close()
                End If
            Case Windows.Forms.MouseButtons.Right
                ' On a right click the Tag is converted straight to a 0-based index. TopMost is
                ' set for the prompt owned by this form and reset on both answers.
                arrayi = Val(sender.Tag) - 1
                TopMost = True
                If MessageBox.Show(Me, ml.npt, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                    TopMost = False
                    Exit Sub
                End If
                TopMost = False

                ' This is the same repack as in the missing-file case, but the count is stored
                ' even when it reaches 0 and no file is deleted.
                mh.KOJIFOLDA(arrayi) = ""
                FolderCount = 0
                For kurikaeshi = 0 To 19
                    If mh.KOJIFOLDA(kurikaeshi) = "" Then
                        Continue For
                    End If
                    KojiFolderS(FolderCount) = mh.KOJIFOLDA(kurikaeshi)
                    FolderCount += 1
                    If FolderCount = 20 Then Exit For
                Next
                mh.KOJIFOLDACount = FolderCount
                For kurikaeshi = 0 To 19
                    mh.KOJIFOLDA(kurikaeshi) = ""
                Next
                For kurikaeshi = 0 To mh.KOJIFOLDACount - 1
                    mh.KOJIFOLDA(kurikaeshi) = KojiFolderS(kurikaeshi)
                Next
                BuildYomikomiRirekiMenu()
        End Select

    End Sub

    ''' <summary>
    ''' Owner-draw handler that paints each item of List室名一覧 as its string in the item's foreground
    ''' color within its bounds. The background is drawn before the index check, so a call with
    ''' Index -1 still clears the area.
    ''' </summary>
    Private Sub List室名一覧_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles List室名一覧.DrawItem
        e.DrawBackground()
        If e.Index < 0 Then Exit Sub
        Dim brush As New SolidBrush(e.ForeColor)

        ' 項目を描画する
        e.Graphics.DrawString(
            CType(List室名一覧.Items.Item(e.Index), String),
            e.Font, brush, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))

        ' フォーカス矩形を描画する
        e.DrawFocusRectangle()
    End Sub

#End Region

#Region "ボタン処理"
    ''' <summary>
    ''' After confirmation, copies the twelve text boxes into mh.KankyoSettei(210) to (221) and into
    ''' mh.KakuSunpo. The hundreds digit of the box name picks the row (Text1xx to 0, Text3xx to 2)
    ''' and the last digit picks the column.
    ''' </summary>
    Private Sub Button各高さ設定_Click(sender As Object, e As EventArgs) Handles Button各高さ設定.Click

        If MessageBox.Show(ml.non,
                                ml.kfm,
                                MessageBoxButtons.YesNo,
                                MessageBoxIcon.Question,
                                MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then

            Exit Sub
        End If

        ' Val reads the leading number and ignores the rest, so blank or non-numeric text stores 0
        ' and "12abc" stores 12.
        mh.KankyoSettei(210) = Val(Text100.Text)
        mh.KankyoSettei(211) = Val(Text101.Text)
        mh.KankyoSettei(212) = Val(Text102.Text)
        mh.KankyoSettei(213) = Val(Text103.Text)
        mh.KankyoSettei(214) = Val(Text200.Text)
        mh.KankyoSettei(215) = Val(Text201.Text)
        mh.KankyoSettei(216) = Val(Text202.Text)
        mh.KankyoSettei(217) = Val(Text203.Text)
        mh.KankyoSettei(218) = Val(Text300.Text)
        mh.KankyoSettei(219) = Val(Text301.Text)
        mh.KankyoSettei(220) = Val(Text302.Text)
        mh.KankyoSettei(221) = Val(Text303.Text)

        mh.KakuSunpo(0, 0) = Val(Text100.Text)
        mh.KakuSunpo(0, 1) = Val(Text101.Text)
        mh.KakuSunpo(0, 2) = Val(Text102.Text)
        mh.KakuSunpo(0, 3) = Val(Text103.Text)
        mh.KakuSunpo(1, 0) = Val(Text200.Text)
        mh.KakuSunpo(1, 1) = Val(Text201.Text)
        mh.KakuSunpo(1, 2) = Val(Text202.Text)
        mh.KakuSunpo(1, 3) = Val(Text203.Text)
        mh.KakuSunpo(2, 0) = Val(Text300.Text)
        mh.KakuSunpo(2, 1) = Val(Text301.Text)
        mh.KakuSunpo(2, 2) = Val(Text302.Text)
        mh.KakuSunpo(2, 3) = Val(Text303.Text)

        MessageBox.Show(ml.noo,
                         ml.ғ,
                         MessageBoxButtons.OK,
                         MessageBoxIcon.Information,
                         MessageBoxDefaultButton.Button1)

    End Sub

    ''' <summary>
    ''' Cycles a three-state value and redraws with GamenSaihyoji. irl is cycled in mode 11 when
    ''' mh.YukaKukakuCount &gt; 0; irm is cycled in mode 8 when mh.WorkStyle is not 33 and
    ''' mh.YukaGoseiCount &gt; 0. Otherwise a message is shown.
    ''' </summary>
    Private Sub Button床区画表示_Click(sender As Object, e As EventArgs) Handles Button床区画表示.Click


        If mh.WorkSentakuSyile = 11 Then
            If mh.YukaKukakuCount > 0 Then
                ' The order is 0, 1, 2, then back to 0. Any other value is left unchanged and only
                ' the screen is redrawn.
                If irl = 0 Then
                    irl = 1
                ElseIf irl = 1 Then
                    irl = 2
                ElseIf irl = 2 Then
                    irl = 0
                End If
                GamenSaihyoji()
            Else
                MessageBox.Show(ml.nol,
                        ml.ғ,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information,
                        MessageBoxDefaultButton.Button1)
            End If
        ElseIf mh.WorkSentakuSyile = 8 Then
            ' Mode 8 with mh.WorkStyle 33 does nothing, and modes other than 8 and 11 ignore the
            ' button entirely.
            If mh.WorkStyle = 33 Then

            Else
                If mh.YukaGoseiCount > 0 Then
                    If irm = 0 Then
                        irm = 1
                    ElseIf irm = 1 Then
                        irm = 2
                    ElseIf irm = 2 Then
                        irm = 0
                    End If
                    GamenSaihyoji()
                Else
                    MessageBox.Show(ml.nom,
                            ml.ғ,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information,
                            MessageBoxDefaultButton.Button1)
                End If
            End If

        End If
    End Sub

#End Region

#Region "GotFocus"
    ''' <summary>
    ''' Arrow keys move focus among the three text boxes. Left and Right toggle between Text工事名称 and
    ''' Text提出年月日; Up and Down toggle between Text工事名称 and Text工事場所. Handled marks each key as
    ''' consumed.
    ''' </summary>
    Private Sub Text工事名称_KeyDown(sender As Object, e As KeyEventArgs) Handles Text工事名称.KeyDown

        Select Case e.KeyCode

            Case Keys.Up
                Text工事場所.Focus()
                e.Handled = True
            Case Keys.Left
                Text提出年月日.Focus()
                e.Handled = True
            Case Keys.Right
                Text提出年月日.Focus()
                e.Handled = True
            Case Keys.Down
                Text工事場所.Focus()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Enter advances focus in the cycle 工事名称, 提出年月日, 工事場所, then back to 工事名称. Handled keeps the
    ''' carriage return out of the text.
    ''' </summary>
    Private Sub Text工事名称_KeyPress(sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text工事名称.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text提出年月日.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' From Text提出年月日, Up and Down both go to Text工事場所 and Left and Right return to Text工事名称. Other
    ''' keys pass through untouched.
    ''' </summary>
    Private Sub Text提出年月日_KeyDown(sender As Object, e As KeyEventArgs) Handles Text提出年月日.KeyDown

        Select Case e.KeyCode

            Case Keys.Up
                Text工事場所.Focus()
                e.Handled = True
            Case Keys.Left
                Text工事名称.Focus()
                e.Handled = True
            Case Keys.Right
                Text工事名称.Focus()
                e.Handled = True
            Case Keys.Down
                Text工事場所.Focus()
                e.Handled = True

            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' From Text工事場所, Left and Right go to Text提出年月日 and Up and Down go back to Text工事名称.
    ''' </summary>
    Private Sub Text工事場所_KeyDown(sender As Object, e As KeyEventArgs) Handles Text工事場所.KeyDown

        Select Case e.KeyCode

            Case Keys.Up
                Text工事名称.Focus()
                e.Handled = True
            Case Keys.Left
                Text提出年月日.Focus()
                e.Handled = True
            Case Keys.Right
                Text提出年月日.Focus()
                e.Handled = True
            Case Keys.Down
                Text工事名称.Focus()
                e.Handled = True

        End Select
    End Sub

    ''' <summary>
    ''' Second step of the Enter cycle.
    ''' </summary>
    Private Sub Text提出年月日_KeyPress(sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text提出年月日.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text工事場所.Focus()
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Enter here closes the cycle back to Text工事名称.
    ''' </summary>
    Private Sub Text工事場所_KeyPress(sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text工事場所.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Text工事名称.Focus()
            e.Handled = True
        End If
    End Sub

#End Region

#Region "メイン処理"


#End Region


End Class
