' Handles closing of the main form. If the user confirms, it saves history, then lowers a shared
' count kept in a two-line file. When the count reaches 1, it also writes window, drive and
' sub-form settings from mh.KankyoSettei to a binary file and deletes a second file. After that,
' and on the paths that skip the confirmation or saving, it closes each open child form and can
' remove a hidden marker file.
Imports ma

Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Set to True only when the count file held 1 or was absent. This gates the binary write of
    ''' mh.KankyoSettei further down.
    ''' </summary>
    Dim ipz As Boolean
    ''' <summary>
    ''' File number from FreeFile, reused for each file opened in the handler.
    ''' </summary>
    Dim iqa As Integer
    ''' <summary>
    ''' Count read from the first line of the count file. When it is above 1, it is lowered and
    ''' written back instead of saving settings.
    ''' </summary>
    Dim iqf As Integer
    ''' <summary>
    ''' Second line of the count file, written back unchanged whenever the count is lowered.
    ''' </summary>
    Dim iqg As Integer

    Private Sub maincad_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        Dim idx As Integer
        Dim proc As Process
        Dim filePath As String = ""
        Dim foundName As String = ""
        Dim kanriName As String = ""

        ' Returns before any saving or child-form closing. e.Cancel is left untouched here.
        If mh.AP終了Chk Then
            MessageBox.Show(ml.prg, ml.prh, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' When this flag is set, the confirmation, the count handling and the settings save are
        ' all skipped, and only the child forms are closed.
        If mh.接続稼働Chk Then GoTo Gf
        If MessageBox.Show(ml.pri, ml.kfm, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.OK Then
            ioj = True
            If mh.KOJIFOLDACount > 0 Then SaveYomikomiRirekiFile()
            DeleteUndoSnapshot()
            ' Reads both lines into iqf and iqg. A missing file is treated the same as a count of
            ' 1.
            If Dir(ipy & ml.µФ, FileAttribute.Normal) <> "" Then
                iqa = FreeFile()
                FileOpen(iqa, ipy & ml.µФ, OpenMode.Input,,, -1)
                iqf = LineInput(iqa)
                iqg = LineInput(iqa)
                FileClose(iqa)
            Else
                iqf = 1
            End If
            ' With a count of 1, the file is removed and ipz is set so settings get saved below.
            If iqf = 1 Then
                ipz = True
                If Dir(ipy & ml.µФ, FileAttribute.Normal) <> "" Then
                    If mh.FozonHenkoChk2 = True Then
                        IO.File.Delete(ipy & ml.µФ)
                    Else
                        Kill(ipy & ml.µФ)
                    End If
                End If
            Else
                ' For example, a stored 3 is rewritten as 2 with iqg as the second line. The jump
                ' to Gf then skips the settings write.
                iqf -= 1
                iqa = FreeFile()
                FileOpen(iqa, ipy & ml.µФ, OpenMode.Output,,, -1)
                PrintLine(iqa, iqf)
                PrintLine(iqa, iqg)
                FileClose(iqa)
                GoTo Gf
            End If
            ' The process kill only happens when the file under the startup folder exists. Only
            ' the first process whose name matches ml.prk is stopped.
            If Dir(Application.StartupPath & ml.prj, FileAttribute.Normal) <> "" Then
                For Each proc In System.Diagnostics.Process.GetProcesses
                    If proc.ProcessName = ml.prk Then
                        proc.Kill()
                        Exit For
                    End If
                Next
            End If
            ' A minimized state is never stored. Position and size are only overwritten when the
            ' state string matches ml.kfb, so bounds taken in another state don't replace the
            ' saved ones.
            If Me.WindowState <> FormWindowState.Minimized Then
                mh.KankyoSettei(4) = CStr(Me.WindowState)
                If mh.KankyoSettei(4) = ml.kfb Then
                    mh.KankyoSettei(0) = CStr(Me.Left)
                    mh.KankyoSettei(1) = CStr(Me.Top)
                    mh.KankyoSettei(2) = CStr(Me.Width)
                    mh.KankyoSettei(3) = CStr(Me.Height)
                End If
            End If
            ' Counter that climbs and then cycles. For example, 9 becomes 10, which resets to 4,
            ' so from 4 upward it stays within 4 to 9.
            img = 1 + img
            If img = 10 Then img = 4
            mh.KankyoSettei(5) = CStr(img)
            'ini
            mh.KankyoSettei(45) = mh.DATADRIVE
            mh.KankyoSettei(46) = mh.DXFDRIVE
            mh.KankyoSettei(47) = mh.TaihiDRIVE
            mh.KankyoSettei(48) = mh.K2DATADRIVE
            mh.KankyoSettei(49) = mh.WallstatDRIVE
            ' Row r, column c of mh.KoFormSettei goes into consecutive slot pairs from 420. Row 10
            ' is skipped, so row 11 starts at 440 and row 20 ends at 459.
            mh.KankyoSettei(420) = CStr(mh.KoFormSettei(0, 0))
            mh.KankyoSettei(421) = CStr(mh.KoFormSettei(0, 1))
            mh.KankyoSettei(422) = CStr(mh.KoFormSettei(1, 0))
            mh.KankyoSettei(423) = CStr(mh.KoFormSettei(1, 1))
            mh.KankyoSettei(424) = CStr(mh.KoFormSettei(2, 0))
            mh.KankyoSettei(425) = CStr(mh.KoFormSettei(2, 1))
            mh.KankyoSettei(426) = CStr(mh.KoFormSettei(3, 0))
            mh.KankyoSettei(427) = CStr(mh.KoFormSettei(3, 1))
            mh.KankyoSettei(428) = CStr(mh.KoFormSettei(4, 0))
            mh.KankyoSettei(429) = CStr(mh.KoFormSettei(4, 1))
            mh.KankyoSettei(430) = CStr(mh.KoFormSettei(5, 0))
            mh.KankyoSettei(431) = CStr(mh.KoFormSettei(5, 1))
            mh.KankyoSettei(432) = CStr(mh.KoFormSettei(6, 0))
            mh.KankyoSettei(433) = CStr(mh.KoFormSettei(6, 1))
            mh.KankyoSettei(434) = CStr(mh.KoFormSettei(7, 0))
            mh.KankyoSettei(435) = CStr(mh.KoFormSettei(7, 1))
            mh.KankyoSettei(436) = CStr(mh.KoFormSettei(8, 0))
            mh.KankyoSettei(437) = CStr(mh.KoFormSettei(8, 1))
            mh.KankyoSettei(438) = CStr(mh.KoFormSettei(9, 0))
            mh.KankyoSettei(439) = CStr(mh.KoFormSettei(9, 1))
            mh.KankyoSettei(440) = CStr(mh.KoFormSettei(11, 0))
            mh.KankyoSettei(441) = CStr(mh.KoFormSettei(11, 1))
            mh.KankyoSettei(442) = CStr(mh.KoFormSettei(12, 0))
            mh.KankyoSettei(443) = CStr(mh.KoFormSettei(12, 1))
            mh.KankyoSettei(444) = CStr(mh.KoFormSettei(13, 0))
            mh.KankyoSettei(445) = CStr(mh.KoFormSettei(13, 1))
            mh.KankyoSettei(446) = CStr(mh.KoFormSettei(14, 0))
            mh.KankyoSettei(447) = CStr(mh.KoFormSettei(14, 1))
            mh.KankyoSettei(448) = CStr(mh.KoFormSettei(15, 0))
            mh.KankyoSettei(449) = CStr(mh.KoFormSettei(15, 1))
            mh.KankyoSettei(450) = CStr(mh.KoFormSettei(16, 0))
            mh.KankyoSettei(451) = CStr(mh.KoFormSettei(16, 1))
            mh.KankyoSettei(452) = CStr(mh.KoFormSettei(17, 0))
            mh.KankyoSettei(453) = CStr(mh.KoFormSettei(17, 1))
            mh.KankyoSettei(454) = CStr(mh.KoFormSettei(18, 0))
            mh.KankyoSettei(455) = CStr(mh.KoFormSettei(18, 1))
            mh.KankyoSettei(456) = CStr(mh.KoFormSettei(19, 0))
            mh.KankyoSettei(457) = CStr(mh.KoFormSettei(19, 1))
            mh.KankyoSettei(458) = CStr(mh.KoFormSettei(20, 0))
            mh.KankyoSettei(459) = CStr(mh.KoFormSettei(20, 1))
            If ipz = True Then
                ' The old file is deleted first because a Binary-mode FilePut does not truncate an
                ' existing file. A shorter array would otherwise leave stale trailing bytes.
                filePath = mh.KihonFolder & ml.µЭ
                foundName = Dir(filePath, FileAttribute.Normal)
                If foundName <> "" Then
                    If mh.FozonHenkoChk2 = True Then
                        IO.File.Delete(filePath)
                    Else
                        Kill(filePath)
                    End If
                End If
                iqa = FreeFile()
                FileOpen(iqa, filePath, OpenMode.Binary, OpenAccess.Write,, -1)
                FilePut(iqa, mh.KankyoSettei)
                FileClose(iqa)
            End If
            filePath = mh.KihonFolder & ml.ooh
            foundName = Dir(filePath, FileAttribute.Normal)
            If foundName <> "" Then
                If mh.FozonHenkoChk2 Then
                    IO.File.Delete(filePath)
                Else
                    Kill(filePath)
                End If
            End If
        Else
            ' Cancel keeps the form open, and nothing has been saved or deleted by this point.
            e.Cancel = True
            Exit Sub
        End If
' Reached after confirmed saving, when the count was above 1, or when mh.接続稼働Chk is set. Each
' child form is closed only if its flag in mh says it is open.
Gf:
        If mh.SankoFormChk Then SankozuSansyo.Close()
        If mh.ZokuseiHensyuFormChk Then zokuseihensyu.Close()
        If mh.KeisanKekkaFormChk Then keisan_kekka.Close()
        If mh.KankyoFormChk Then kankyo.Close()
        If mh.InsatuFormChk Then insatu.Close()
        If mh.HeikoHukusyaChk Then OffsetBord.Close()
        If mh.SekeiFormChk Then sekeisya.Close()
        If mh.SetugoKekkaFormChk Then SetugoKekka.Close()
        If mh.ZokuseiHensyu1FormChk Then zokuseihensyu1.Close()

        If mh.HAYAIMONOGATI Then
            ' Dir with the Hidden attribute also finds hidden files. Attributes are reset to
            ' Normal before deleting so a read-only flag doesn't make IO.File.Delete fail.
            kanriName = Dir(mh.KanriPCname, FileAttribute.Hidden)
            If kanriName <> "" Then
                SetAttr(mh.KanriPCname, FileAttribute.Normal)
                IO.File.Delete(mh.KanriPCname)
            End If
        End If
    End Sub

End Class
